' Builds a printable packed-product report in a new Excel workbook, then opens Excel's print
' dialog. The accept handler does all the work. It writes a fixed header block and reads the
' overall pack start and end times. It then finds the production run and writes three sheet rows
' per packed batch, with times, pieces, pounds, packaging lots and a conventional/organic mark.
' The queries read the variables folio and conection, which this class uses but never sets, and
' each nested lookup opens its own connection because the batch reader keeps the outer one busy.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' The lot text box only gates the report; every query is driven by folio, not by the text in the
''' box.
''' </summary>
Public Class FrmReporteProductoEnvasado
    Public Sub consulta_batch()

    End Sub

    ''' <summary>
    ''' Clearing the box on close means a form instance shown again fails the accept check until the
    ''' box is filled again.
    ''' </summary>
    Private Sub FrmReporteProductoEnvasado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TxtLote.Text = ""
    End Sub

    Private Sub BtnConsMaterial_Click(sender As Object, e As EventArgs) Handles BtnConsMaterial.Click
        ' Opens the daily production lookup modally, so this form waits until that dialog is
        ' closed.
        FrmConsultaProduccionDiaria.ShowDialog()


    End Sub
    Private Sub FrmReporteProductoEnvasado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form the same way the cancel button does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Requires a non-empty lot box. The sheet layout is fixed by row: header rows 9–10, legend row
    ''' 12, column titles rows 14–15, and three rows per batch from row 16, followed by observations
    ''' and signature lines.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If TxtLote.Text <> "" Then
            ' fila is the current sheet row; the code resets it to fixed positions (9, 12, 14)
            ' between sections instead of only incrementing it.
            Dim fila As Integer = 9
            Dim columna As Integer = 1
            Dim LibrasDisponibleTotal As Decimal = 0.0
            Dim LibrasDisponibleCorrida As Decimal = 0.0
            Dim LibrasUtilizarCorrida As Decimal = 0.0
            Dim LibrasInventarioCorridas As Decimal = 0.0
            Dim LibrasInventarioTotalCorridas As Decimal = 0.0
            Dim corrida As String = ""
            Dim idCorrida As Integer = 0
            Dim Num_corrida As String = ""
            Dim LibrasDisponibleTotalFondo As Decimal = 0.0
            Dim respuesta As Integer = 0
            Dim respuesta1 As Integer = 0

            Dim Lote As Integer = 0
            Dim IdPresentacionProduccion As Integer = 0
            Dim Libras As Decimal = 0.0
            Dim Conversiones As Decimal = 0.0
            Dim ConversionesT As Decimal = 0.0
            Dim Piezas As Integer = 0
            Dim NoPiezas As Integer = 0
            Dim PiezasEnviadas As Integer = 0
            Dim LibrasEnviadas As Decimal = 0.0
            Dim LibrasInventarioTotal As Decimal = 0.0
            Dim EntradasSalidasLotes As Decimal = 0.0
            Dim IdPresentacionPieza As Integer = 0
            Dim LoteOriginal As String = ""
            Dim LibrasEntradasSalidasLotes As Decimal = 0.0
            Dim FolioDetallePresentacion As Integer = 0
            Dim NoBatch As String = ""
            Dim BatchDetallePresentacion As String = ""
            Dim ObservacionDetallePresentacion As String = ""
            Dim BobinaDetallePresentacion As Integer = 0
            Dim HoraIniEnvasado As Date
            Dim HoraFinEnvasado As Date
            Dim IdProduccion As Integer = 0
            Dim minutos As Integer
            Dim minutostotales As String

            Dim ColOro As Color
            ' ColOro fills the header labels and ColSoftCream fills the column-title band;
            ' colorletra is Excel palette index 2, white in the default palette, used for text on
            ' the dark fill.
            ColOro = Color.FromArgb(0, 31, 78, 121)
            Dim ColSoftCream As Color
            ColSoftCream = Color.FromArgb(0, 217, 217, 217)
            Dim colorletra As Integer = 2


            Dim objetoExcel As New Excel.Application
            ' Minimizing and then maximizing brings Excel to the front. The wait cursor and
            ' Interactive = False keep the user from editing while the sheet is filled, and both
            ' are restored near the end, before the print keystrokes are sent.
            objetoExcel.Visible = True
            objetoExcel.WindowState = Excel.XlWindowState.xlMinimized
            objetoExcel.WindowState = Excel.XlWindowState.xlMaximized
            objetoExcel.Cursor = Excel.XlMousePointer.xlWait
            objetoExcel.Interactive = False
            Dim libro As Excel.Workbook
            libro = objetoExcel.Workbooks.Add
            Dim hoja As Excel.Worksheet
            ' Worksheets.Add inserts a new sheet and makes it active; every later write goes
            ' through this hoja reference.
            hoja = libro.Worksheets.Add

            Dim w As Excel.Window
            For Each w In objetoExcel.Windows
                w.Activate()
            Next

            ' The font sizes set right after this call adjust rows 2 to 7, above row 9, the first
            ' row this handler writes itself.
            Encabezado_SGCI_V2(hoja, "PRODUCTO ENVASADO", 2, "PRODUCTO ENVASADO", "VFF-PRO-REG-006", "19/11/2019", "29/12/2025", "05", 1, 1, 65, 30)
            hoja.Cells(2, 4).Font.Size = 22
            hoja.Cells(4, 4).font.size = 16
            hoja.Cells(4, 10).Font.Size = 11
            hoja.Range(hoja.Cells(6, 4), hoja.Cells(7, 13)).Font.Size = 11
            hoja.Columns(1).ColumnWidth = 17
            hoja.Columns(7).ColumnWidth = 12
            'Llenamos las cabeceras
            Dim Row As Integer = 1
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Font.Size = 14

            hoja.Cells(fila, 1) = "Fecha"
            hoja.Cells(fila, 1).interior.Color = ColOro
            hoja.Cells(fila, 1).Font.ColorIndex = colorletra
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
            ' The date is written as yyyy-MM-dd text so Excel reads it as a date and the number
            ' format shows the month by name.
            hoja.Cells(fila, 3).NumberFormat = "dd-mmmm-yyy"
            hoja.Cells(fila, 3) = Format(Modulo.Fecha, "yyyy-MM-dd")
            hoja.Range("C:D").ColumnWidth = 15
            hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 4)).Merge()
            hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 4)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            hoja.Cells(fila, 5) = "No. Personas en envasado"
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Merge()
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Interior.Color = ColOro
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Font.ColorIndex = colorletra

            ' Row 9 columns 8 to 17 are merged and left empty as the space for the headcount.
            hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila, 17)).Merge()
            fila += 1

            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 15)).Font.Size = 14
            hoja.Cells(fila, 1) = "Hora inicio envasado"
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Merge()
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Interior.Color = ColOro
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 2)).Font.ColorIndex = colorletra

            ' Row 10 column 3 and the merged columns 8–17 stay blank here and receive the start
            ' and end times from the query that follows.
            hoja.Cells(fila, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(fila, 3), hoja.Cells(fila, 4)).Merge()
            hoja.Cells(fila, 5) = "Hora término envasado"
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Merge()
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Interior.Color = ColOro
            hoja.Range(hoja.Cells(fila, 5), hoja.Cells(fila, 7)).Font.ColorIndex = colorletra

            hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila, 17)).Merge()
            hoja.Cells(fila, 8).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' fila - 1 reaches back to row 9, so the border and wrap cover both header rows 9 and
            ' 10.
            hoja.Range(hoja.Cells(fila - 1, 1), hoja.Cells(fila, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila - 1, 1), hoja.Cells(fila, 17)).WrapText = True


            ''Obtenemos el valor de la produccion 
            Dim cnx As New SqlConnection
            cnx.ConnectionString = conection
            cnx.Open()
            ' The stored times are 12-hour text ending in "a. m." or "p. m.", and the CASE
            ' rebuilds a 24-hour string before converting, so MIN and MAX compare clock times. For
            ' "03:15:00 p. m." the hour 03 is not 12, so 3+12 gives "15". SUBSTRING(…,3,6) adds
            ' ":15:00", LEFT 8 gives "15:15:00", and LEFT 5 of the time shows "15:15". Morning
            ' texts keep their own hour, and an afternoon "12" hour stays 12.
            Dim cmd3 As New SqlCommand("select LEFT(MIN(convert(time, LEFT((CASE WHEN RIGHT(HoraIniEnvasado,5)='a. m.' THEN HoraIniEnvasado when RIGHT(HoraIniEnvasado,5)='p. m.' and left(HoraIniEnvasado,2)<>12 then cast((cast(LEFT(HoraIniEnvasado,2)as int)+12) as varchar(50)) + SUBSTRING(horainienvasado, 3 ,6) else cast((12) as varchar(50)) + SUBSTRING(horainienvasado, 3 ,6) END ),8),114)),5)Hora_Inicio, LEFT(MAX(convert(time, LEFT(( CASE WHEN RIGHT(HoraFinEnvasado,5)='a. m.' THEN HoraFinEnvasado when RIGHT(HoraFinEnvasado,5)='p. m.' and left(HoraFinEnvasado,2)<>12 then cast((cast(LEFT(HoraFinEnvasado,2)as int)+12) as varchar(50)) + SUBSTRING(HoraFinEnvasado, 3 ,6) else cast((12) as varchar(50)) + SUBSTRING(HoraFinEnvasado, 3 ,6) END ),8),114)),5)Hora_Fin from Envazado_lotes where Envazado_lotes.id_lotificacion=@folio", cnx)
            cmd3.Parameters.AddWithValue("@folio", folio)

            Dim dr3 As SqlDataReader = cmd3.ExecuteReader()
            ' MIN and MAX without GROUP BY always return exactly one row; when nothing matches
            ' both are NULL and ToString writes empty cells.
            While dr3.Read
                hoja.Cells(fila, 3) = dr3("Hora_Inicio").ToString
                hoja.Cells(fila, 8) = dr3("Hora_Fin").ToString


            End While
            cnx.Close()

            Row += 1

            fila = 9

            Dim cnx2 As New SqlConnection
            cnx2.ConnectionString = conection
            cnx2.Open()

            ' Takes the run value from column 1 and a date from column 2 of the matching
            ' Produccion row; with several rows the last one read wins, and with none
            ' corridaproduccion stays 0.
            Dim cmd2 As New SqlCommand("SELECT * FROM Produccion WHERE Folio_Produccion = @folio", cnx2)
            cmd2.Parameters.AddWithValue("@folio", folio)
            Dim dr2 As SqlDataReader = cmd2.ExecuteReader()

            Dim corridaproduccion As Integer = 0

            While dr2.Read
                Fecha = dr2(2)
                corridaproduccion = dr2(1)
            End While
            cnx2.Close()

            fila = 12
            ' Legend for the C and O marks written in columns 16 and 17 of each batch.
            hoja.Cells(fila, 14) = "C = CONVENCIONAL"
            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
            hoja.Cells(fila, 16) = "O = ORGÁNICO"
            hoja.Range(hoja.Cells(fila, 16), hoja.Cells(fila, 17)).Merge()
            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 17)).HorizontalAlignment = Excel.Constants.xlCenter


            'Nombre de las columnas
            fila = 14
            ' Height 48 leaves room for the three-line titles built with vbLf below.
            hoja.Cells(fila, 1).RowHeight = 48


            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila, 17)).Font.Size = 12

            hoja.Cells(fila, 1) = "Lote"
            ' Each title is merged over rows 14 and 15 except the last, whose text spans columns
            ' 16–17 on row 14 with the C and O sub-headers on row 15.
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 1)).Merge()
            hoja.Cells(fila, 2) = "Producto"
            hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 1, 5)).Merge()
            hoja.Cells(fila, 6) = "Presentación"
            hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila + 1, 7)).Merge()
            hoja.Cells(fila, 8) = "Hora" & vbLf & "inicio" & vbLf & "envasado"
            hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila + 1, 8)).Merge()
            hoja.Cells(fila, 9) = "Hora" & vbLf & "término" & vbLf & "envasado"
            hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila + 1, 9)).Merge()
            hoja.Cells(fila, 10) = "Tiempo" & vbLf & "de" & vbLf & "envasado"
            hoja.Range(hoja.Cells(fila, 10), hoja.Cells(fila + 1, 10)).Merge()
            hoja.Cells(fila, 11) = "Nº" & vbLf & "Piezas"
            hoja.Range(hoja.Cells(fila, 11), hoja.Cells(fila + 1, 11)).Merge()
            hoja.Cells(fila, 12) = "Lb" & vbLf & "Envasadas"
            hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila + 1, 12)).Merge()
            hoja.Cells(fila, 13) = "Lote"
            hoja.Range(hoja.Cells(fila, 13), hoja.Cells(fila + 1, 15)).Merge()
            hoja.Cells(fila, 16) = "Marca con una X el tipo de producto procesado"
            hoja.Range(hoja.Cells(fila, 16), hoja.Cells(fila, 17)).Merge()
            hoja.Cells(fila + 1, 16) = "C"
            hoja.Cells(fila + 1, 17) = "O"


            '' PINTAR LOS BORDES
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 17)).WrapText = True
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 17)).HorizontalAlignment = Excel.Constants.xlCenter
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 1, 17)).Interior.Color = ColSoftCream
            ' Batch rows start at row 16, just below the two title rows.
            fila = fila + 2
            'FILAS DINAMICAMENTE, OBTENEMOS LOS VALORES DEL DETALLE_PRESENTACIONESPRODUCCION 
            Dim cnx3 As New SqlConnection
            cnx3.ConnectionString = conection
            cnx3.Open()

            ' Yields one row per presentation and batch. The 12-hour texts ("01:00:00 p. m.") are
            ' compared as times, not as text. When no pack times are recorded, both times fall
            ' back to midnight, so the duration shows 0 min.
            Dim cmd4 As New SqlCommand("SELECT DPP.Id_DetallePresentacionProduccion, dpp.No_Batch, dpp.formula, dp.presentacion, isnull(min(convert(datetime, replace(replace(dp.HoraIniEnvasado, 'a. m.', 'AM'), 'p. m.', 'PM'))),'12:00:00 AM'), isnull(max(convert(datetime, replace(replace(dp.horafinenvasado, 'a. m.', 'AM'), 'p. m.', 'PM'))),'12:00:00 AM'), sum(piezasenviadas),sum(librasenviadas)" _
            & "FROM Detalle_Presentacionespiezas DP inner join Detalle_Presentacionesproduccion DpP on DP.Id_presentacionproduccion =dpp.id_detallepresentacionproduccion " _
            & " inner join produccion P on dpp.Id_Produccion = p.Folio_Produccion where p.Folio_Produccion = @corridaproduccion and p.Tipo_Proceso = 'PRODUCCION' group by dp.presentacion, dpp.no_batch, dpp.Formula, dpp.Id_DetallePresentacionProduccion " _
            & "", cnx3)
            ' The run value read from column 1 of Produccion is matched here against
            ' p.Folio_Produccion, and only PRODUCCION-type processes are listed.
            cmd4.Parameters.AddWithValue("@corridaproduccion", corridaproduccion)

            Dim dr4 As SqlDataReader = cmd4.ExecuteReader()

            'CALCULAMOS EL BATCH
            Dim fechabatchinicio As Date
            Dim fechabatchfin As Date
            Dim minutosbatch As Integer

            ' Each batch occupies three sheet rows (fila to fila+2), one each for the Charola,
            ' Bobina and Bolsa lines, so the second batch starts at row 19.
            While dr4.Read

                'MANDAMOS A LLAMAR LAS FECHAS DEL ENVASADO Y DEL BATCH
                fechabatchinicio = dr4(4)
                fechabatchfin = dr4(5)
                idPresentacionProduccion = dr4(0)
                BatchDetallePresentacion = dr4(2).ToString
                ' The leading apostrophe stores the batch number as text, so Excel keeps leading
                ' zeros instead of turning it into a number.
                hoja.Cells(Fila, 1) = "'" & dr4(1)
                referencia = dr4(1)

                ' Minutes between the batch's earliest start and latest end; for example, 08:05 to
                ' 09:50 gives 105. The week arguments have no effect on a minute interval.
                minutosbatch = DateDiff(DateInterval.Minute, fechabatchinicio, fechabatchfin, VB.FirstDayOfWeek.Sunday, VB.FirstWeekOfYear.Jan1)
                minutostotales = minutosbatch
                'CONSULTA PARA TRAER LA MEZCLADORA QUE SON VARIAS
                Dim TipoFrutaMezcladoraE As String = ""
                ' A separate connection is needed because dr4 still holds cnx3 open for reading,
                ' and a SqlConnection serves one open reader at a time unless multiple active
                ' result sets are enabled.
                Dim cnxFE As New SqlConnection
                cnxFE.ConnectionString = conection
                cnxFE.Open()
                Dim cmdFE As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where DPP.Id_DetallePresentacionProduccion= @idPresentacionProduccion", cnxFE)
                cmdFE.Parameters.AddWithValue("@idPresentacionProduccion", idPresentacionProduccion)

                Dim drfrutaE As SqlDataReader = cmdFE.ExecuteReader()
                ' If the join yields several rows, the value from the last row read is kept; with
                ' none, the string stays empty and neither C nor O is marked.
                While drfrutaE.Read
                    TipoFrutaMezcladoraE = drfrutaE("Tipo_Fruta_Mezcladoras")
                End While
                cnxFE.Close()

                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(fila, 13), hoja.Cells(fila + 2, 15)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                hoja.Range(hoja.Cells(fila, 16), hoja.Cells(fila + 2, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 17)).Font.Size = 12
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 1)).Merge()
                hoja.Cells(fila, 2) = dr4("Formula")
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 2, 5)).Merge()
                hoja.Range(hoja.Cells(fila, 2), hoja.Cells(fila + 2, 5)).WrapText = True
                hoja.Cells(fila, 6) = dr4("presentacion")
                hoja.Range(hoja.Cells(fila, 6), hoja.Cells(fila + 2, 7)).Merge()
                Dim piezastotales As Integer = CInt(dr4(6))
                Dim LibrasTotales As Decimal = 0
                Dim PresentacionT As String = dr4("presentacion")
                ' The first two characters of the presentation must be a number, and the text must
                ' end in ONZAS or LIBRAS for pounds to be computed. "12 ONZAS" with 10 pieces
                ' gives 12 / 16 = 0.75 lb each, 7.5 lb in total, and "05 LIBRAS" with 10 pieces
                ' gives 50 lb. Any other ending leaves LibrasTotales at 0.
                PublicLibras = CDec(Microsoft.VisualBasic.Left(PresentacionT, 2))

                If Microsoft.VisualBasic.Right(PresentacionT, 5) = "ONZAS" Then
                    LibrasTotales = (PublicLibras / 16) * piezastotales

                ElseIf Microsoft.VisualBasic.Right(PresentacionT, 6) = "LIBRAS" Then
                    LibrasTotales = (PublicLibras) * piezastotales
                End If

                ' Times come from dr4's datetimes and are shown in 24-hour HH:mm form.
                hoja.Cells(fila, 8) = Format(fechabatchinicio, "HH:mm")
                hoja.Range(hoja.Cells(fila, 8), hoja.Cells(fila + 2, 8)).Merge()
                hoja.Cells(fila, 9) = Format(fechabatchfin, "HH:mm")
                hoja.Range(hoja.Cells(fila, 9), hoja.Cells(fila + 2, 9)).Merge()
                hoja.Cells(fila, 10) = minutostotales & " min"
                hoja.Range(hoja.Cells(fila, 10), hoja.Cells(fila + 2, 10)).Merge()
                hoja.Cells(fila, 11) = dr4(6)
                hoja.Range(hoja.Cells(fila, 11), hoja.Cells(fila + 2, 11)).Merge()
                hoja.Cells(fila, 12) = Format(LibrasTotales, "#.####")
                hoja.Range(hoja.Cells(fila, 12), hoja.Cells(fila + 2, 12)).Merge()
                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 12)).Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                hoja.Range(hoja.Cells(fila, 7), hoja.Cells(fila + 2, 12)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                hoja.Range(hoja.Cells(fila, 16), hoja.Cells(fila + 2, 17)).Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' Labels for the batch's three packaging lines; column 14 on each line receives
                ' the matching lots.
                hoja.Cells(fila, 13) = "Charola"
                hoja.Cells(fila + 1, 13) = "Bobina"
                hoja.Cells(fila + 2, 13) = "Bolsa"
                ' A lone apostrophe leaves these cells holding empty text rather than nothing, so
                ' the Value2.ToString checks after the lot loop always have a string to compare.
                hoja.Cells(fila, 14) = "'"
                hoja.Cells(fila + 1, 14) = "'"
                hoja.Cells(fila + 2, 14) = "'"
                hoja.Range(hoja.Cells(fila, 16), hoja.Cells(fila + 2, 16)).Merge()
                hoja.Range(hoja.Cells(fila, 17), hoja.Cells(fila + 2, 17)).Merge()

                ' "0" marks column 16 (C) and strikes column 17 with a diagonal, and "1" does the
                ' reverse; any other value leaves both columns empty.
                If TipoFrutaMezcladoraE = "0" Then
                    hoja.Cells(fila, 16) = "X"
                    hoja.Cells(fila, 16).Font.Bold = True
                    hoja.Cells(fila, 17).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                ElseIf TipoFrutaMezcladoraE = "1" Then
                    hoja.Cells(fila, 17) = "X"
                    hoja.Cells(fila, 17).Font.Bold = True
                    hoja.Cells(fila, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                ''' Seleccionamos los envasados secundarios de la tabla de detalle lotificacion material para que nos muestre que  producto o productos son, y llenarlos con su lote original 

                '' Variables 
                Dim TipoClasificacion As String = ""
                Dim CharolaC As String = ""
                Dim BobinaC As String = ""
                Dim BolsaC As String = ""
                'QUERY SELECCIONAR EL LOTE DE LOS PRODUCTOS QUE SE UTILIZARON
                Dim cnx6 As New SqlConnection
                cnx6.ConnectionString = conection
                cnx6.Open()


                ' Lists the materials recorded for every piece entry of this presentation, joined
                ' to the product catalog for its quality.
                Dim cmd6 As New SqlCommand(" SELECT dlm.*,cp.Calidad_Producto FROM Detalle_LotificacionMaterial  DLM inner join Lotificacion_Materiales LM on DLM.Id_LotificacionMaterial = lm.Id_LotificacionMateriales inner join detalle_presentacionespiezas DPP on LM.Id_PresentacionPiezas = DPP.Id_DetallePresentacionPiezas  inner join catalogo_productos CP on Cp.id_producto = DLM.Id_Producto  WHERE dpp.Id_PresentacionProduccion = @idPresentacionProduccion  ", cnx6)
                cmd6.Parameters.AddWithValue("@idPresentacionProduccion", idPresentacionProduccion)
                Dim dr6 As SqlDataReader = cmd6.ExecuteReader()

                While dr6.Read


                    ' Column 13 is read as the classification; only rows classed "M. ENVASADO",
                    ' compared in upper case, feed the packaging lines.
                    TipoClasificacion = dr6(13)


                    If TipoClasificacion.ToUpper() = "M. ENVASADO" Then

                        ' The product's first letter picks the line: C goes to the Charola row, F
                        ' to the Bobina row and B to the Bolsa row, and any other letter is
                        ' ignored.
                        Producto = dr6(5)


                        If Mid(Producto, 1, 1) = "C" Then
                            ' Lots accumulate with " ' " between them, so lots L1 then L2 give " '
                            ' L1 ' L2"; past 19 characters the row is made taller and the text
                            ' wraps.
                            CharolaC = CharolaC & " ' " & dr6(3)
                            hoja.Cells(fila, 14) = CharolaC
                            If Len(hoja.Cells(fila, 14).Value2) > 19 Then
                                hoja.Cells(fila, 14).RowHeight = 30
                                hoja.Cells(fila, 14).WrapText = True
                            End If
                            hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()

                        ElseIf Mid(Producto, 1, 1) = "F" Then
                            BobinaC = BobinaC & " ' " & dr6(3)
                            hoja.Cells(fila + 1, 14) = BobinaC
                            If Len(hoja.Cells(fila + 1, 14).Value2) > 19 Then
                                hoja.Cells(fila + 1, 14).RowHeight = 30
                                hoja.Cells(fila + 1, 14).WrapText = True
                            End If
                            hoja.Range(hoja.Cells(fila + 1, 14), hoja.Cells(fila + 1, 15)).Merge()
                        ElseIf Mid(Producto, 1, 1) = "B" Then
                            BolsaC = BolsaC & " ' " & dr6(3)
                            hoja.Cells(fila + 2, 14) = BolsaC
                            If Len(hoja.Cells(fila + 2, 14).Value2) > 19 Then
                                hoja.Cells(fila + 2, 14).RowHeight = 30
                                hoja.Cells(fila + 2, 14).WrapText = True
                            End If
                            hoja.Range(hoja.Cells(fila + 2, 14), hoja.Cells(fila + 2, 15)).Merge()
                        End If
                    End If


                End While

                cnx6.Close()

                ' Merging again after the loop also covers lines that received no lot, whose cells
                ' were never merged inside it.
                hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Merge()
                hoja.Range(hoja.Cells(fila + 1, 14), hoja.Cells(fila + 1, 15)).Merge()
                hoja.Range(hoja.Cells(fila + 2, 14), hoja.Cells(fila + 2, 15)).Merge()

                hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous


                ' A line left empty gets a diagonal across columns 14–15 to show it was not used.
                If hoja.Cells(fila, 14).Value2.ToString = "" Then
                    hoja.Range(hoja.Cells(fila, 14), hoja.Cells(fila, 15)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                End If

                If hoja.Cells(fila + 1, 14).Value2.ToString = "" Then
                    hoja.Range(hoja.Cells(fila + 1, 14), hoja.Cells(fila + 1, 15)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                End If

                If hoja.Cells(fila + 2, 14).Value2.ToString = "" Then
                    hoja.Range(hoja.Cells(fila + 2, 14), hoja.Cells(fila + 2, 15)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                End If

                ' Fila and fila are the same variable, since VB names ignore case.
                Fila += 3


            End While

            ' The batch connection is closed only after the last batch, because every nested query
            ' ran while its reader was still open.
            cnx3.Close()
            ' Observations take three merged rows after the last batch, or start at row 16 when
            ' there were no batches.
            hoja.Cells(Fila, 1).Font.Size = 12
            hoja.Cells(Fila, 1) = "Observaciones:"
            hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila + 2, 17)).Merge()
            hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila + 2, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(fila, 1), hoja.Cells(fila + 2, 17)).Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            ' Skipping six rows leaves three blank rows between the observations box and the
            ' signature lines.
            fila = fila + 6
            hoja.Cells(Fila, 4).Font.Size = 14
            hoja.Cells(Fila, 4) = "Realizó: _____________________________"
            hoja.Cells(Fila, 10).Font.Size = 14
            hoja.Cells(Fila, 10) = "Revisó: _____________________________"
            fila = fila + 3

            'pie de pagina listo para imprimir
            hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
            hoja.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
            hoja.PageSetup.LeftMargin = objetoExcel.CentimetersToPoints(0.9)
            hoja.PageSetup.RightMargin = objetoExcel.CentimetersToPoints(0.9)
            hoja.PageSetup.TopMargin = objetoExcel.CentimetersToPoints(1.4)
            hoja.PageSetup.BottomMargin = objetoExcel.CentimetersToPoints(1.5)
            hoja.PageSetup.CenterHorizontally = True
            ' Zoom must be False for FitToPagesWide to apply, which scales the sheet to one page
            ' in width.
            hoja.PageSetup.Zoom = False
            hoja.PageSetup.FitToPagesWide = 1

            ' Input is given back to the user before the keystrokes, so Ctrl+P opens Excel's print
            ' dialog for the new sheet.
            objetoExcel.Cursor = Excel.XlMousePointer.xlDefault
            objetoExcel.Interactive = True

            objetoExcel.SendKeys("^p")
            objetoExcel.SendKeys("{NUMLOCK}")
        Else
            ' Shown when the lot box is empty; nothing is created in Excel in that case.
            MessageBox.Show("Selecciona primero una fecha de producción", "Falta información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub FrmReporteProductoEnvasado_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

End Class
