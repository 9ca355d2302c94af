' Builds a capture-status report in a new Excel workbook for a chosen date range. On load the form
' pre-fills the date pickers. The accept button opens Excel, writes and formats a header, then
' runs one SQL batch that scores each production detail on seven checks. It writes one row per
' returned record and finally applies borders, fitting and alignment. While rows are written,
' Excel shows a wait cursor and ignores input, and both are restored in the outer Finally.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Public Class FrmReporteEstatusCaptura
    Private radioButtonSeleccionado As RadioButton

    Private Sub FrmReporteReproceso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The range starts on the first day of the previous month. In January, Month - 1 would be
        ' 0, which the Date constructor rejects, so January 1 is used. On 15 March the range is
        ' 01/02 to 15/03.
        If Date.Now.Month > 1 Then
            Dim fechainicio As New Date(Date.Now.Year, Date.Now.Month - 1, 1)
            DTHInicio.Text = Format(fechainicio, "dd/MM/yyyy")
        Else
            Dim fechainicio As New Date(Date.Now.Year, Date.Now.Month, 1)
            DTHInicio.Text = Format(fechainicio, "dd/MM/yyyy")
        End If

        ' Built from year, month and day so the end date carries no time of day.
        Dim fechafin As New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)
        DTHFin.Text = Format(fechafin, "dd/MM/yyyy")

        ' Centers the label horizontally in Panel2; the Double that / produces is narrowed to
        ' Integer for Point.
        LblNombre.Location = New Point(Panel2.Size.Width / 2 - LblNombre.Size.Width / 2, 9)
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim fila As Integer = 1
        Dim fechainicio As Date = DTHInicio.Value
        Dim fechafin As Date = DTHFin.Value

        '---------------------------------------------------------------------------------------------------------------------------------------------------
        Dim objAppExcel As Excel.Application
        Dim objLibro As Excel.Workbook
        Dim objHoja As Excel.Worksheet
        objAppExcel = New Microsoft.Office.Interop.Excel.Application
        ' The window is made visible and left maximized, so the sheet fills in while the user
        ' watches.
        objAppExcel.Visible = True
        objAppExcel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        objAppExcel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        ' Wait cursor and Interactive = False keep the user from editing the sheet mid-write; the
        ' outer Finally undoes both.
        objAppExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        objAppExcel.Interactive = False
        Try
        objLibro = objAppExcel.Workbooks.Add
        objHoja = objLibro.Worksheets.Add()
        Dim regla1 As Excel.FormatCondition
        Dim regla2 As Excel.FormatCondition
        For Each ventana As Excel.Window In objAppExcel.Windows
            ventana.Activate()
        Next

        ' Row 1 is the header. Columns 6 to 12 hold the "Ok"/"X" flags, and column 5 holds the
        ' internal detail id, which is hidden below.
        objHoja.Cells(fila, 1) = "Folio"
        objHoja.Cells(fila, 2) = "Fecha"
        objHoja.Cells(fila, 3) = "Código Presentación"
        objHoja.Cells(fila, 4) = "Lote"
        objHoja.Cells(fila, 5) = "Id_DetallePresentacionProduccion"
        objHoja.Cells(fila, 6) = "Tiempos Adición"
        objHoja.Cells(fila, 7) = "Envasado"
        objHoja.Cells(fila, 8) = "Lotes Aguacate"
        objHoja.Cells(fila, 9) = "Ingredientes"
        objHoja.Cells(fila, 10) = "Materiales"
        objHoja.Cells(fila, 11) = "Reproceso 1"
        objHoja.Cells(fila, 12) = "Reproceso 2"


        objHoja.Range(objHoja.Cells(fila, 1), objHoja.Cells(fila, 12)).Font.Bold = True
        objHoja.Columns(5).Hidden = True
        objHoja.Columns(1).ColumnWidth = 8
        objHoja.Columns(2).ColumnWidth = 12
        objHoja.Range(objHoja.Cells(fila, 6), objHoja.Cells(fila, 12)).Columns.ColumnWidth = 11.57
        objHoja.Range(objHoja.Cells(fila, 6), objHoja.Cells(fila, 12)).WrapText = True
        objHoja.Columns(4).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        objHoja.Range(objHoja.Cells(fila, 1), objHoja.Cells(fila, 12)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        objHoja.Range(objHoja.Cells(fila, 1), objHoja.Cells(fila, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

        ' These rules cover whole columns F:L, so data rows added later are colored too: "X" turns
        ' red and "Ok" green. The header texts never equal either value.
        regla1 = objHoja.Range("F:L").FormatConditions.Add(Microsoft.Office.Interop.Excel.XlFormatConditionType.xlCellValue,
Microsoft.Office.Interop.Excel.XlFormatConditionOperator.xlEqual, "X")
        regla1.Font.Color = RGB(156, 0, 6)
        regla1.Interior.Color = RGB(255, 199, 206)

        regla2 = objHoja.Range("F:L").FormatConditions.Add(Microsoft.Office.Interop.Excel.XlFormatConditionType.xlCellValue,
Microsoft.Office.Interop.Excel.XlFormatConditionOperator.xlEqual, "Ok")
        regla2.Font.Color = RGB(0, 97, 0)
        regla2.Interior.Color = RGB(198, 239, 206)
        ' Data rows start at row 2. From here on, fila is always one past the last written row.
        fila = fila + 1
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        Dim cn As New SqlConnection
        cn.ConnectionString = Modulo.conection
        cn.Open()
        ' Step one inserts into @Estatus by position, so the SELECT column order must match the
        ' table's declared order. The left joins repeat rows, hence the SUMs grouped per detail.
        ' With no lotification rows, the SUMs are NULL: Ingredientes then falls to its ELSE and
        ' gives 1, and Materiales gives 0. TiemposAdicion is 0 if A1lbs or A1Rev is empty or NULL.
        ' Step two maps 1 to 'Ok' and anything else to 'X'. Its filter on P.Tipo_Proceso drops
        ' rows with no matching Produccion. It keeps only details failing at least one check.
        Dim comando As New SqlCommand("declare @Estatus table(id_DPP int, TiemposAdicion int, Envasado int, LotesAguacate int, Ingredientes int, Materiales int, Repro1 int, Repro2 int) insert into @Estatus " +
                               "select DPP.id_DetallePresentacionProduccion,CASE WHEN A1lbs <>'' and A1Rev<>'' then 1 else 0 end as TiemposAdicion , " +
                               "CASE WHEN SUM(DPPza.PiezasEnviadas)>0 THEN 1 ELSE 0 END AS Envasado,  " +
                               "CASE WHEN SUM(LAM.id_DetallePresentacionProduccion)>0 THEN 1 ELSE 0 END AS LotesAguacate,  " +
                               "CASE WHEN SUM(LP.Libras_Necesarias)>0 and SUM(LP.Libras_Faltantes)>0 THEN 0 ELSE 1 END AS Ingredientes,  " +
                               "CASE WHEN SUM(LM.Cantidad_Necesaria)>0 and SUM(LM.Cantidad_Faltante)<1 THEN 1 ELSE 0 END AS Materiales, " +
                               "CASE WHEN (select SUM(librasFaltantes)librasRepro from Detalle_TraspasosPT DT inner join TraspasosPT T on T.Folio=DT.id_traspaso where T.Fecha=DPP.Fecha_Produccion )>0 THEN 0 ELSE 1 END AS AdicionRepro1,  " +
                               "CASE WHEN (select SUM(LibrasRestantes)librasRepro from Reproceso where Tipo_Reproceso='REPROCESO 2'  and Reproceso.Fecha=DPP.Fecha_Produccion ) >0  THEN 0 ELSE 1 END AS AdicionRepro2 " +
                               "from  Detalle_PresentacionesProduccion DPP  " +
                               "left join Detalle_PresentacionesPiezas DPPza on DPPza.Id_PresentacionProduccion=DPP.Id_DetallePresentacionProduccion " +
                               "left join LotesAguacateMezcladora LAM on DPP.Id_DetallePresentacionProduccion=LAM.id_DetallePresentacionProduccion " +
                               " left join Lotificacion_Productos LP on LP.Id_detallepresentacionesproduccion =DPP.Id_DetallePresentacionProduccion " +
                               "left join Lotificacion_Materiales LM on LM.Id_presentacionpiezas=DPPza.Id_DetallePresentacionPiezas " +
                               "where /*DPP.id_produccion = @folio*/ DPP.Fecha_Produccion BETWEEN @fechainicio and @fechafin group by DPP.Id_DetallePresentacionProduccion, DPP.A1lbs, DPP.A1Rev,dpp.Fecha_Produccion " +
                               "select P.Folio_Produccion, P.Fecha_Produccion, DPP.Codigo_Presentacion, DPP.No_Batch, Estatus.id_DPP, case when Estatus.TiemposAdicion=1 then 'Ok' else 'X' end as TiemposAdicion, case when Estatus.Envasado=1 then 'Ok' else 'X' end as Envasado, case when Estatus.LotesAguacate=1 then 'Ok' else 'X' end as LotesAguacate, case when Estatus.Ingredientes=1 then 'Ok' else 'X' end as Ingredientes, case when Estatus.Materiales=1 then 'Ok' else 'X' end as Materiales, case when Estatus.Repro1=1 then 'Ok' else 'X' end as Repro1, case when Estatus.Repro2=1 then 'Ok' else 'X' end as Repro2 from @Estatus Estatus left join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion= Estatus.id_DPP left join Produccion P on P.Folio_Produccion=DPP.Id_Produccion where P.Tipo_Proceso='PRODUCCION' AND (TiemposAdicion=0 or Envasado=0 or LotesAguacate=0 or Ingredientes=0 or Materiales=0 or Repro1=0 or Repro2=0) order by P.Fecha_Produccion,P.Folio_Produccion,DPP.Codigo_Presentacion, DPP.No_Batch", cn)
        ' .Date strips the time, and BETWEEN includes both ends, so every day in the range counts.
        comando.Parameters.Add("@fechainicio", SqlDbType.Date).Value = fechainicio.Date
        comando.Parameters.Add("@fechafin", SqlDbType.Date).Value = fechafin.Date
        Dim registros As SqlDataReader = Nothing
        Try
        registros = comando.ExecuteReader

        ' Reader ordinals 0 to 11 line up with sheet columns 1 to 12 in the batch's final SELECT
        ' order.
        While registros.Read()
            objHoja.Cells(fila, 1) = registros.Item(0)
            objHoja.Cells(fila, 2) = registros.Item(1)
            objHoja.Cells(fila, 3) = registros.Item(2)
            ' The leading apostrophe makes Excel keep the batch number as text instead of turning
            ' it into a number.
            objHoja.Cells(fila, 4) = "'" & registros.Item(3)
            objHoja.Cells(fila, 5) = registros.Item(4)
            objHoja.Cells(fila, 6) = registros.Item(5)
            objHoja.Cells(fila, 7) = registros.Item(6)
            objHoja.Cells(fila, 8) = registros.Item(7)
            objHoja.Cells(fila, 9) = registros.Item(8)
            objHoja.Cells(fila, 10) = registros.Item(9)
            objHoja.Cells(fila, 11) = registros.Item(10)
            objHoja.Cells(fila, 12) = registros.Item(11)
            fila = fila + 1
        End While
        Finally
            ' Reader and connection close even when reading throws, and before any formatting
            ' work, so no formatting error can leave them open.
            If registros IsNot Nothing Then registros.Close()
            cn.Close()
        End Try

        ' fila - 1 is the last written row. With no data rows it is 1, so these ranges cover only
        ' the header.
        objHoja.Range(objHoja.Cells(1, 3), objHoja.Cells(fila - 1, 4)).Columns.AutoFit()

        objHoja.Range(objHoja.Cells(1, 1), objHoja.Cells(fila - 1, 12)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        ' With no data rows this range runs from row 2 back to row 1, and Excel treats it as rows
        ' 1 to 2.
        objHoja.Range(objHoja.Cells(2, 1), objHoja.Cells(fila - 1, 2)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        objHoja.Range(objHoja.Cells(2, 6), objHoja.Cells(fila - 1, 12)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

        Finally
            ' Runs on success or failure, so Excel is never left locked with a wait cursor. An
            ' exception still propagates, and the workbook stays open for the user.
            objAppExcel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objAppExcel.Interactive = True
        End Try
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes the form from this handler only when the form receives the key itself, either
    ''' directly or through KeyPreview.
    ''' </summary>
    Private Sub FrmReporteReproceso_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


End Class
