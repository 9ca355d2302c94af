' Builds a one-page waste annex for the lot selected in the form's lot grid and leaves it open in
' a new, visible Excel workbook. The code first draws a fixed header in rows 2 to 7. It then reads
' the lot code from Reciba and three waste weights from Detalle_CorridaLote, each query keyed by
' the same Id_Reciba value. Finally it writes four three-row blocks starting at row 11: the lot
' code and date, destupado and production waste, quality and total waste, and the two signature
' boxes. The sheet is never saved or closed here, so the user decides what to do with it.
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing

Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

#Region "IMPRESIONES"
    ''' <summary>
    ''' Requires a current row in DatosLotes and a numeric LblFolio text; otherwise the id lookup or
    ''' CInt throws before any data is written, leaving only the header in Excel.
    ''' </summary>
    Private Sub imprimir_desecho()
        ' fila is the running worksheet row, and each block below advances it by exactly the three
        ' rows it merges.
        Dim fila As Integer = 9
        Dim col As Integer = 1
        Dim area As Integer = 0
        Dim reg As Integer = 0

        Dim total_procesado As Decimal = 0.0
        Dim total_rechazo As Decimal = 0.0
        Dim total_frutas As Decimal = 0.0

        Dim xlApp As Excel.Application
        Dim xlLibro As Excel.Workbook
        Dim xlHoja As Excel.Worksheet
        Dim cadena As String = ""
        Dim cont As Integer = 0
        Dim jaje_mitad As Decimal = 0.0
        Dim preciof5 As String = 0
        Dim preciof9 As String = 0
        Dim stot_precio5 As Decimal = 0.0
        Dim stot_precio9 As Decimal = 0.0
        Dim totalXdia_precio5 As Integer = 0
        Dim totalXdia_precio9 As Integer = 0
        Dim totalXdia_precio6 As Integer = 0
        Dim stot_precio6 As Decimal = 0.0


        Dim vacios_precio7 As String
        Dim TipoCaja As String = ""
        Dim color As String = ""
        Dim var_vacios_precio7 As String = ""
        Dim precio_vacios As Decimal = 0.0
        Dim countcajasT As Integer = 0
        Dim totaldolvimienbins As Integer = 0
        Dim Libras_bins_totales As Integer = 1
        Dim ClientesF6 As String = ""
        Dim BinF8 As Decimal = 0.0
        Dim BinF6 As Decimal = 0.0
        Dim BinF9 As Decimal = 0.0
        Dim ProductoDV As String = ""
        Dim ClientesF9 As String = ""
        Dim ClientesF8 As String = ""

        ' Producto and lote are not declared in this method, so they are form members, and
        ' assigning them here changes state other code on the form can see.
        Producto = ""
        ' Making Excel visible before writing lets the user watch the sheet fill, and the workbook
        ' stays open after the method returns.
        xlApp = New Excel.Application()
        xlApp.Visible = True
        xlLibro = xlApp.Workbooks.Add
        xlHoja = xlLibro.Worksheets.Add


        xlHoja.Name = "ANEXO DE DESECHO DE FRUTA"
        ' The header is a 2-by-6 logo area in A2:B7, a title band in C2:K3 and a subtitle area in
        ' C4:K7, all bordered together over columns 1 to 11.
        xlHoja.Range("A2:B7").Merge()
        xlHoja.Range("C2:K3").Merge()
        xlHoja.Range("C4:H5").Merge()
        xlHoja.Range("I4:K5").Merge()
        xlHoja.Range("C4:K7").Merge()
        xlHoja.Range(xlHoja.Cells(2, 1), xlHoja.Cells(7, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(2, 1), xlHoja.Cells(7, 11)).WrapText = True
        xlHoja.Range("C2:K7").Font.Name = "Arial"
        xlHoja.Range("C2:K3").Value = "BRAROTRA FRESH FOOD SAPI DE CV"
        xlHoja.Range("C2:K3").Interior.ColorIndex = 14
        xlHoja.Range("C2:K3").Font.ColorIndex = 2
        xlHoja.Range("C2:K3").Font.Bold = True
        xlHoja.Range("C2:K3").Font.Italic = True
        xlHoja.Range("C2:K3").Font.Size = 20
        xlHoja.Range("C2:K3").Cells.HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range("C4:K7").Value = "'ANEXO DE DESECHO DE FRUTA'"
        xlHoja.Range("C4:K7").Font.Size = 16
        xlHoja.Range("C4:K7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

        ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true) at
        ' 10 points left and 25 down, sized 100 by 80 points, so it sits over the A2:B7 logo cell;
        ' a missing file makes this call throw.
        xlHoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
        MsoTriState.msoFalse,
        MsoTriState.msoCTrue,
        10, 25, 100.0, 80.0)
        ' Row 9 is the base, and the first data block starts two rows later, at row 11.
        fila = 9

        ' The arrival id comes from the first column of the grid's current row and is reused as
        ' the key for all three queries below.
        Dim id_llegada As Integer = Me.DatosLotes.Item(0, Me.DatosLotes.CurrentRow.Index).Value

        Dim conexion_add_frutas As New SqlConnection
        conexion_add_frutas.ConnectionString = Modulo.conection
        conexion_add_frutas.Open()
        ' Only rows with Camara = 'NA' are read; when several rows match, each one overwrites
        ' jaje_mitad and the last one read wins.
        Dim query_sql_add_fruta As New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @Id_Reciba AND Camara = 'NA' ", conexion_add_frutas)
        query_sql_add_fruta.Parameters.AddWithValue("@Id_Reciba", CStr(id_llegada))
        Dim lee_sql_add_fruta As SqlDataReader = query_sql_add_fruta.ExecuteReader

        While lee_sql_add_fruta.Read

            jaje_mitad = lee_sql_add_fruta.Item(3)
            If Mid(jaje_mitad, 10, 2) = "DV" Then
                ProductoDV = jaje_mitad
            End If
        End While
        conexion_add_frutas.Close()

        Dim parte1 As New SqlConnection
        parte1.ConnectionString = Modulo.conection
        parte1.Open()
        Dim con As String = "SELECT * FROM Reciba WHERE Id_Reciba = @Id_Reciba"
        Dim cmd As New SqlCommand(con, parte1)
        cmd.Parameters.AddWithValue("@Id_Reciba", id_llegada)
        Dim dr As SqlDataReader = cmd.ExecuteReader()
        ' If several Reciba rows matched, lote would end up holding the third column of the last
        ' one; with no match it keeps whatever value the form already had.
        While dr.Read
            lote = dr(2)
        End While
        parte1.Close()


        Dim varprctDestupe As Decimal = 0.0
        Dim varprcProduccion As Decimal = 0.0
        Dim varprctCalidad As Decimal = 0.0

        Dim conexionMuestrasCorrida As New SqlConnection
        conexionMuestrasCorrida.ConnectionString = Modulo.conection
        ' The command is created before the connection is opened, which is fine because
        ' ExecuteReader below runs only after Open.
        Dim querysqlMuestrasCorrida As New SqlCommand("SELECT * FROM Detalle_CorridaLote WHERE Id_Lote  = @Id_Lote AND Folio_corrida = @Folio_corrida", conexionMuestrasCorrida)
        querysqlMuestrasCorrida.Parameters.AddWithValue("@Id_Lote", id_llegada)
        querysqlMuestrasCorrida.Parameters.AddWithValue("@Folio_corrida", CInt(LblFolio.Text))
        conexionMuestrasCorrida.Open()
        Dim readerMuestrasCorrida As SqlDataReader = querysqlMuestrasCorrida.ExecuteReader
        ' Columns are read by position (9, 10 and 12), so reordering the table's columns would
        ' silently change which weights are printed. With no matching row all three stay 0, and
        ' with several rows the last one read wins.
        While readerMuestrasCorrida.Read
            varprctDestupe = readerMuestrasCorrida.Item(9)
            varprcProduccion = readerMuestrasCorrida.Item(10)
            varprctCalidad = readerMuestrasCorrida.Item(12)
        End While
        conexionMuestrasCorrida.Close()

        ' The total is a plain sum of the three weights; for example, 120.5 + 300 + 79.5 gives
        ' 500.
        Dim TotalesPorcenataje As Decimal = varprctDestupe + varprcProduccion + varprctCalidad

        ' 9 + 2 = 11, so the lot/date block fills rows 11 to 13, the next two blocks fill 14 to 16
        ' and 17 to 19, and the signature block fills 20 to 22.
        fila = fila + 2

        ' Every block uses the same grid: a colored label merged over columns A to C, its value
        ' over D to F, a second label over G to I, and its value over J to K, each merged three
        ' rows tall.
        xlHoja.Cells(fila, 1) = "LOTE"
        xlHoja.Cells(fila, 1).interior.ColorIndex = 43
        ' Merging keeps only the top-left cell's content, so values are always written to the
        ' first row of each merged range before or after the merge.
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 3)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila, 3)).Font.Size = 16
        xlHoja.Cells(fila, 4) = lote
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Bold = True
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila + 2, 6)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).WrapText = True
        xlHoja.Cells(fila, 7) = "FECHA INGRESO DESTUPADO"
        xlHoja.Cells(fila, 7).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 7), xlHoja.Cells(fila + 2, 9)).Merge()
        ' The date comes from the FechaProceso control on the form, not from the database, so it
        ' reflects whatever the user has chosen at print time.
        xlHoja.Cells(fila, 10) = FechaProceso.Value
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Bold = True
        xlHoja.Range(xlHoja.Cells(fila, 11), xlHoja.Cells(fila, 11)).HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).WrapText = True
        ' This final alignment over the whole three-row band centers both labels and values,
        ' including cells not centered individually above.
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter

        fila = fila + 3

        xlHoja.Cells(fila, 1) = "DESECHO DESTUPADO (LB)"
        xlHoja.Cells(fila, 1).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 3)).Merge()
        ' The header says pounds, and the value is written exactly as read, with no rounding or
        ' unit conversion.
        xlHoja.Cells(fila, 4) = varprctDestupe
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Bold = True
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila + 2, 6)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).WrapText = True
        xlHoja.Cells(fila, 7) = "DESECHO PRODUCCION (LB)"
        xlHoja.Cells(fila, 7).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 7), xlHoja.Cells(fila + 2, 9)).Merge()
        xlHoja.Cells(fila, 10) = varprcProduccion
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Bold = True
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).WrapText = True
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter

        fila = fila + 3

        xlHoja.Cells(fila, 1) = "DESECHO CALIDAD (LB)"
        xlHoja.Cells(fila, 1).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 3)).Merge()
        xlHoja.Cells(fila, 4) = varprctCalidad
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila, 6)).Font.Bold = True
        ' Here alignment is applied from column A through F in one call, covering both the label
        ' and its value.
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila, 6)).HorizontalAlignment = Excel.Constants.xlCenter
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila + 2, 6)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).WrapText = True
        xlHoja.Cells(fila, 7) = "TOTAL DESECHOS (LB)"
        xlHoja.Cells(fila, 7).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 7), xlHoja.Cells(fila + 2, 9)).Merge()
        ' The total cell is not formatted centered by itself; centering comes from the band-wide
        ' alignment at the end of this block.
        xlHoja.Cells(fila, 10) = TotalesPorcenataje
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Size = 20
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila, 11)).Font.Bold = True
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).WrapText = True
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter

        fila = fila + 3

        ' The value cells D to F and J to K in this block are merged and bordered but left empty,
        ' so names can be written by hand on the printout.
        xlHoja.Cells(fila, 1) = "ENTREGO:"
        xlHoja.Cells(fila, 1).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 3)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 4), xlHoja.Cells(fila + 2, 6)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 6)).WrapText = True
        xlHoja.Cells(fila, 7) = "RECIBIO:"
        xlHoja.Cells(fila, 7).interior.ColorIndex = 43
        xlHoja.Range(xlHoja.Cells(fila, 7), xlHoja.Cells(fila + 2, 9)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Merge()
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlHoja.Range(xlHoja.Cells(fila, 10), xlHoja.Cells(fila + 2, 11)).WrapText = True
        ' No row advance follows this block, so row 22 is the last one the method writes.
        xlHoja.Range(xlHoja.Cells(fila, 1), xlHoja.Cells(fila + 2, 11)).HorizontalAlignment = Excel.Constants.xlCenter


    End Sub


#End Region

End Class
