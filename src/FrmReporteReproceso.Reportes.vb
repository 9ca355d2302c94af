' Builds one of four printable Excel reports on a button click, choosing the report by the text of
' LblNombre: reprocess sent to cold rooms, reprocess addition 1, reprocess addition 2, and
' ingredients used. Each branch starts a new visible Excel instance and adds a worksheet. It
' writes a heading block, then walks SQL Server readers and writes one worksheet row per record,
' with the integer letra tracking the next free row. Per-record lookups open their own
' SqlConnection because the outer reader still holds its connection. The three reprocess reports
' need a selected radio button, which sets the process type PRODUCCION or I+D used by every query,
' and they end by sending Ctrl+P so Excel opens its print dialog.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Partial Public Class FrmReporteReproceso
    Inherits Form

    ''' <summary>
    ''' Only one branch runs per click, and only for the four exact label texts; any other text does
    ''' nothing. Because a single branch runs, letra still holds its starting value 9 when a branch
    ''' begins, and the third report relies on that when it sets column widths through Cells(letra,
    ''' n). Every branch reads DTHFin, but only the cold-room report and the ingredients report
    ''' filter on it. The two addition reports cover the single day in DTHInicio.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Despite its name, letra is the worksheet row cursor in every branch. Each branch resets
        ' it to the row where its body starts and adds one after each written data row.
        Dim letra As Integer = 9
        Dim numero As Integer = 1 ' El renglón 1
        ' Used by both addition reports to hold the presentation id from the outer reader. The
        ' inner queries and the organic/conventional lookup for that presentation all receive it
        ' as their parameter.
        Dim IdPresentacion As Integer = 0

        'Aquí va el código del reporte de reproceso que se le envian a camaras
        If LblNombre.Text = "Reproceso enviado a camaras" Then
            ' When no radio button is selected, only the warning is shown and no Excel instance is
            ' started; the same check opens the other two reprocess branches.
            If radioButtonSeleccionado Is Nothing Then
                MessageBox.Show("Selecciona el tipo de reproceso que deseas consultar.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Fill colour for the three heading rows of this report (rows 12 to 14 once letra
                ' has been advanced).
                Dim ColorCeladillaClara As Color = Color.FromArgb(0, 217, 217, 217)
                Dim IndexCeldillaClara = 2

                Dim Conatdor As Integer = 0
                Dim Contador1 As Integer = 0

                Dim jarrat As Decimal = 0

                Dim Piezas As Decimal = 0
                Dim acopio As Decimal = 0
                Dim Origen = ""

                Dim Libras As Decimal = 0
                Dim Libras2 As Decimal = 0
                Dim Producto As String = ""
                Dim renglones As Integer = 0
                Dim renglones2 As Integer = 0

                Dim xlApp As Excel.Application
                Dim wb As Excel.Workbook
                Dim sql As String = ""

                ' Crear instancia del libro
                xlApp = New Excel.Application()
                ' Excel is shown before any content is written, so the user watches the sheet
                ' fill. Minimizing and then maximizing leaves the window maximized.
                xlApp.Visible = True
                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized

                ' Obtener el libro y la hoja activa
                xlApp.Cursor = Excel.XlMousePointer.xlWait
                ' With Interactive set to False, Excel ignores keyboard and mouse input while rows
                ' are written. The end of the Try block and the Finally block both set it back to
                ' True, and the print shortcut is sent only after that.
                xlApp.Interactive = False
                ' Each click creates a new workbook in a new Excel instance. Nothing here saves or
                ' closes it, so it stays open for the user to print or save.
                wb = xlApp.Workbooks.Add()

                'Empieza a integrar la hoja de excel
                'Tipo de reproceso
                Dim sheetx As Excel.Worksheet = Nothing

                ' Worksheets.Add inserts a new sheet before the active one and makes it active.
                ' Every later write goes to sheetx, the sheet the user sees.
                sheetx = wb.Worksheets.Add()

                Dim win As Excel.Window
                ' Activates each Excel window in turn, so the last window in the collection ends
                ' up active.
                For Each win In xlApp.Windows
                    win.Activate()
                Next

                ' Anchos de columna
                sheetx.Cells(1, 1).ColumnWidth = 7
                ' Column A is set to 7 here, but the Range("A:B") line further down widens A and B
                ' to 12, so A ends at 12.
                sheetx.Cells(1, 9).ColumnWidth = 12

                ' The heading call receives sheetx first, so its output lands on the same sheet;
                ' this report's own content starts at row 10 once the call returns.
                modulo.Encabezado_SGCI_V2(sheetx, "REPROCESO ENV. A CÁMARAS", 2, "REPROCESO ENVIADO A CÁMARAS", "VALREVIA-PRO-REG-016", "19/11/2019", "29/12/2025", "04", 1, 1, 45, 29)

                ' Row 10 carries the C/O legend across columns 13 to 16, explaining the marks
                ' written in the last two columns of each data row.
                letra = 10

                sheetx.Cells(letra, 13) = "C = CONVENCIONAL"
                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 14)).Merge()

                sheetx.Cells(letra, 15) = "O = ORGÁNICO"
                sheetx.Range(sheetx.Cells(letra, 15), sheetx.Cells(letra, 16)).Merge()

                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter

                ' letra becomes 12. Most headings merge three rows (letra to letra+2, so rows 12
                ' to 14). The marking heading takes only row 12, leaving rows 13 and 14 for the
                ' separate C and O labels in columns 15 and 16.
                letra += 2

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 14)).Font.Size = 12
                sheetx.Cells(letra, 1).RowHeight = 31

                sheetx.Cells(letra, 1) = "Fecha"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 2)).Merge()

                sheetx.Cells(letra, 3) = "Producto"
                sheetx.Range(sheetx.Cells(letra, 3), sheetx.Cells(letra + 2, 7)).Merge()

                sheetx.Cells(letra, 8) = "Presentación"
                sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra + 2, 9)).Merge()

                sheetx.Cells(letra, 10) = "Lote"
                sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra + 2, 11)).Merge()

                sheetx.Cells(letra, 12) = "N° Piezas"
                ' N° Piezas occupies a single column, 12. The headings around it span two or five
                ' columns, and the data rows use the same merges.
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra + 2, 12)).Merge() 'Sin format

                sheetx.Cells(letra, 13) = "Libras"
                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra + 2, 14)).Merge() 'Sin format

                sheetx.Cells(letra, 15) = "Marca con una X el tipo de producto procesado"
                sheetx.Range(sheetx.Cells(letra, 15), sheetx.Cells(letra, 16)).Merge()
                sheetx.Cells(letra + 1, 15) = "C"
                sheetx.Range(sheetx.Cells(letra + 1, 15), sheetx.Cells(letra + 2, 15)).Merge()
                sheetx.Cells(letra + 1, 16) = "O"
                sheetx.Range(sheetx.Cells(letra + 1, 16), sheetx.Cells(letra + 2, 16)).Merge()

                sheetx.Range("A:B").EntireColumn.ColumnWidth = 12

                ' Fill, borders, wrapping and both alignments are applied to the whole block
                ' A12:P14 at once, after all heading texts and merges are in place.
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 16)).Interior.Color = ColorCeladillaClara
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 16)).WrapText = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 2, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' Both dates are passed to the queries as yyyy-MM-dd strings, and BETWEEN includes
                ' both the start day and the end day.
                Dim FechaInicio As Date = Me.DTHInicio.Value
                Dim FechaFin As Date = Me.DTHFin.Value

                '***********************DATOS PRODUCCION*****************************
                Dim re As String = ""
                Dim TipoProceso As String = ""
                ' letra becomes 15, the first data row under the three heading rows.
                letra = letra + 3

                ' The radio button is told apart by its Name. A selected button with any other
                ' name leaves TipoProceso empty, and every query then filters Tipo_Proceso on that
                ' empty value.
                If radioButtonSeleccionado.Name = "radioBtnProduccion" Then
                    TipoProceso = "PRODUCCION"
                ElseIf radioButtonSeleccionado.Name = "radioBtnImd" Then
                    TipoProceso = "I+D"
                End If
                Dim cone As New SqlConnection
                ' cone is created before the Try, so the Finally block can always close it. If
                ' Open or a query throws, Finally still closes the connection and gives Excel back
                ' its default cursor and input, and the exception then leaves the method.
                Try
                cone.ConnectionString = conection
                cone.Open()
                ' The first half of the UNION treats R.Id_PresentacionProduccion as a presentation
                ' id and reaches Produccion through Detalle_PresentacionesProduccion. The second
                ' half treats the same column as a Produccion folio. The WHERE filter on
                ' P.Tipo_Proceso discards any left-join row with no Produccion match. UNION drops
                ' rows that are identical in both halves, and the result is sorted by date and
                ' then lot.
                Dim cmd As New SqlCommand("SELECT R.*,P.Tipo_Proceso FROM Reproceso R inner join Detalle_PresentacionesProduccion DPP on DPP.id_DetallePresentacionProduccion=R.Id_PresentacionProduccion left join Produccion P on DPP.Id_Produccion=P.Folio_Produccion WHERE R.fecha between @FechaInicio and @FechaFin AND R.OrigenReproceso = 'PRODUCCION' AND R.Tipo_Reproceso = 'REPROCESO ENV. A CAMARAS' /*AND R.Codigo_Presentacion<>'NA'Reprocesos de Mezcladoras*/ AND P.Tipo_Proceso=@TipoProceso UNION SELECT R.*,P.Tipo_Proceso FROM Reproceso R inner join Produccion P on P.Folio_Produccion=R.Id_PresentacionProduccion WHERE R.fecha between @FechaInicio and @FechaFin AND R.OrigenReproceso = 'PRODUCCION' AND R.Tipo_Reproceso = 'REPROCESO ENV. A CAMARAS' /*AND R.Codigo_Presentacion='NA'Reprocesos de Pulpa*/ AND P.Tipo_Proceso=@TipoProceso ORDER BY R.Fecha, R.Lote", cone)
                ' Only the date part is sent for both ends of the range; SQL Server converts the
                ' strings when it compares them with R.fecha.
                cmd.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@FechaFin", Format(FechaFin, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@TipoProceso", TipoProceso)

                Dim dr As SqlDataReader
                ' dr keeps cone busy until cone is closed after the loop, which is why every
                ' lookup inside the loop opens its own connection.
                dr = cmd.ExecuteReader()

                Dim formula As String = ""
                Dim Tipofruta As String = ""

                ' Writes one worksheet row per Reproceso row. Columns come from R.* by position,
                ' so adding, removing or reordering columns of Reproceso moves dr(1), dr(3),
                ' dr(4), dr(7) and dr(12) onto other data.
                While dr.Read = True
                    re = CStr(dr(3))
                    ' The value at position 7 goes to column 12, under N° Piezas, and the value at
                    ' position 4 goes to the merged columns 13 and 14, under Libras. The variable
                    ' names do not follow the headings they fill.
                    Libras = CDec(dr(7))
                    Libras2 = CDec(dr(4))

                    ' Fecha and lote are not declared in this branch. VB ignores case, so lote
                    ' here and Lote in the last branch are the same variable.
                    Fecha = CDate(dr(12))
                    lote = dr("Lote")

                    ' A SqlConnection allows only one open reader unless multiple active result
                    ' sets are enabled in its connection string. While dr is open on cone, each
                    ' lookup therefore opens, uses and closes its own connection.
                    Dim cone3 As New SqlConnection
                    cone3.ConnectionString = conection
                    cone3.Open()
                    ' The value at position 1 of R.* is used as the presentation id for both
                    ' lookups of this record, the product name here and the fruit type below.
                    Dim cmd3 As New SqlCommand("SELECT formula FROM detalle_presentacionesproduccion  WHERE id_detallepresentacionproduccion = @Id", cone3)
                    cmd3.Parameters.AddWithValue("@Id", dr(1))
                    Dim dr3 As SqlDataReader
                    dr3 = cmd3.ExecuteReader()
                    ' The last row returned wins. formula is declared outside the record loop,
                    ' so it is cleared first and stays empty when no row matches.
                    formula = ""
                    While dr3.Read = True
                        formula = dr3("formula")

                    End While

                    cone3.Close()

                    ' Declared inside the loop, so each record starts empty. If the lookup returns
                    ' no row it stays empty, which the marking rule below treats as conventional.
                    Dim Tipo_Fruta_Mezcladoras As String = ""
                    Dim cone2 As New SqlConnection
                    cone2.ConnectionString = conection
                    cone2.Open()
                    ' The chain goes from presentation to production, to the production's
                    ' receiving run, to the received lots. A run with several lots returns one row
                    ' per lot, but Tipo_Fruta_Mezcladoras comes from the presentation, so every
                    ' row carries the same value.
                    Dim cmd2 As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Id_DetallePresentacionProduccion= @Id", cone2)
                    cmd2.Parameters.AddWithValue("@Id", dr(1))

                    Dim dr2 As SqlDataReader
                    dr2 = cmd2.ExecuteReader()
                    While dr2.Read = True
                        Tipo_Fruta_Mezcladoras = dr2("Tipo_Fruta_Mezcladoras")
                    End While

                    cone2.Close()

                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 14)).Font.Size = 12
                    ' Excel parses the yyyy-MM-dd text written next into a date, and this format
                    ' then displays it with the full month name.
                    sheetx.Cells(letra, 1).NumberFormat = "dd-mmmm-yyy"
                    sheetx.Cells(letra, 1) = Format(Fecha, "yyyy-MM-dd")

                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 2)).Merge()
                    sheetx.Cells(letra, 3) = formula

                    ' A product name longer than 38 characters gets a 32-point row so it can wrap
                    ' inside the merged C:G cell. For example, a 45-character name sets the row to
                    ' 32, while a 30-character name keeps the default height.
                    If Len(formula) > 38 Then
                        sheetx.Cells(letra, 3).RowHeight = 32
                    End If

                    sheetx.Range(sheetx.Cells(letra, 3), sheetx.Cells(letra, 7)).Merge()
                    sheetx.Cells(letra, 8) = re
                    sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 9)).Merge()
                    ' The leading apostrophe makes Excel store the lot as text, so a lot such as
                    ' 00123 keeps its leading zeros and is not converted to a number.
                    sheetx.Cells(letra, 10) = "'" & lote
                    sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()
                    sheetx.Cells(letra, 12) = Libras
                    sheetx.Cells(letra, 13) = Libras2
                    sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 14)).Merge()

                    ' An empty value or "0" puts a bold X in column 15 (C) and strikes column 16
                    ' (O) with a diagonal line. "1" does the reverse. Any other value leaves both
                    ' boxes untouched.
                    If Tipo_Fruta_Mezcladoras = "0" Or Tipo_Fruta_Mezcladoras = "" Then
                        sheetx.Cells(letra, 15) = "X"
                        sheetx.Cells(letra, 15).Font.Bold = True
                        sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    ElseIf Tipo_Fruta_Mezcladoras = "1" Then
                        sheetx.Cells(letra, 16) = "X"
                        sheetx.Cells(letra, 16).Font.Bold = True
                        sheetx.Cells(letra, 15).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    ' Borders and alignment are set row by row because the number of rows is only
                    ' known once the reader is exhausted. The pulp loop below writes its rows the
                    ' same way.
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    letra += 1

                End While
                ' cone is closed here and again in Finally; closing an already closed
                ' SqlConnection has no effect.
                cone.Close()

                '*******************Pulpa
                Dim cone4 As New SqlConnection
                cone4.ConnectionString = conection
                ' Pulp reprocess uses its own connection because cone was closed above, and letra
                ' continues from the last production row, so pulp rows follow with no gap.
                cone4.Open()
                ' Pulp reprocess is written on the same sheet right after the production rows.
                ' The inner-join half only repeats rows the left-join half already returns, so
                ' the UNION gives the left-join rows without duplicates. Rows are filtered
                ' by the selected process type, as in the production query.
                Dim cmd5 As New SqlCommand(" SELECT R.*,P.Tipo_Proceso FROM Reproceso_Pulpa R  left join Produccion P on r.Id_Produccion=P.Folio_Produccion WHERE R.fecha between @FechaInicio and @FechaFin AND R.Origen = 'PRODUCCION' AND P.Tipo_Proceso=@TipoProceso UNION SELECT R.*,P.Tipo_Proceso FROM Reproceso_Pulpa R  inner join Produccion P on P.Folio_Produccion=R.Id_Produccion  WHERE R.fecha between @FechaInicio and @FechaFin AND R.Origen = 'PRODUCCION' AND P.Tipo_Proceso=@TipoProceso ORDER BY R.Fecha, R.Lote", cone4)
                cmd5.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                cmd5.Parameters.AddWithValue("@FechaFin", Format(FechaFin, "yyyy-MM-dd"))
                cmd5.Parameters.AddWithValue("@TipoProceso", TipoProceso)

                Dim dr4 As SqlDataReader
                dr4 = cmd5.ExecuteReader()

                ' Pulp rows are also read by position. Position 2 goes to column 12, position 1 to
                ' columns 13 and 14, position 9 is the date, and position 3 is the production
                ' folio used for the organic lookup.
                While dr4.Read = True
                    Libras = CDec(dr4(2))

                    Libras2 = CDec(dr4(1))
                    Fecha = CDate(dr4(9))
                    lote = dr4("Lote")
                    ' Every pulp row shows the same fixed product name and NA as its presentation,
                    ' because neither value is taken from the reader.
                    formula = "AVOCADO PULP 100%"
                    re = "NA"

                    ' Reset for each record, so a folio with no receiving lot stays empty and is
                    ' marked C, the same rule as in the production loop.
                    Dim Organico As String = ""
                    Dim cone5 As New SqlConnection
                    cone5.ConnectionString = conection
                    cone5.Open()
                    ' This lookup goes by Folio_Produccion, so it returns one row for each
                    ' presentation and lot of that production. When those rows disagree, the last
                    ' Organico read decides the mark.
                    Dim cmd5x As New SqlCommand("select R.Organico from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Folio_Produccion= @Id", cone5)
                    cmd5x.Parameters.AddWithValue("@Id", dr4(3))
                    Dim dr5 As SqlDataReader
                    dr5 = cmd5x.ExecuteReader()
                    While dr5.Read = True
                        Organico = dr5("Organico")
                    End While

                    cone5.Close()

                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 14)).Font.Size = 12
                    sheetx.Cells(letra, 1).NumberFormat = "dd-mmmm-yyy"
                    sheetx.Cells(letra, 1) = Format(Fecha, "yyyy-MM-dd")

                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 2)).Merge()
                    sheetx.Cells(letra, 3) = formula

                    If Len(formula) > 38 Then
                        sheetx.Cells(letra, 3).RowHeight = 32
                    End If

                    sheetx.Range(sheetx.Cells(letra, 3), sheetx.Cells(letra, 7)).Merge()
                    sheetx.Cells(letra, 8) = re
                    sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 9)).Merge()
                    sheetx.Cells(letra, 10) = "'" & lote
                    sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()
                    sheetx.Cells(letra, 12) = Libras
                    sheetx.Cells(letra, 13) = Libras2
                    sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 14)).Merge()

                    If Organico = "0" Or Organico = "" Then
                        sheetx.Cells(letra, 15) = "X"
                        sheetx.Cells(letra, 15).Font.Bold = True
                        sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    ElseIf Organico = "1" Then
                        sheetx.Cells(letra, 16) = "X"
                        sheetx.Cells(letra, 16).Font.Bold = True
                        sheetx.Cells(letra, 15).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    letra += 1

                End While
                cone4.Close()

                ' Leaves two blank rows after the last data row and puts the two signature lines
                ' on the third.
                letra = letra + 3

                sheetx.Cells(letra, 3).Font.Size = 12
                sheetx.Cells(letra, 10).Font.Size = 12
                sheetx.Cells(letra, 3) = "Realizó: _____________________________"
                sheetx.Cells(letra, 10) = "Revisó: _____________________________"
                letra = letra + 4

                'Definir el area de impresion
                sheetx.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
                ' Letter-size portrait page. FitToPagesWide = 1 together with Zoom = False lets
                ' Excel scale the sheet down to a single page across.
                sheetx.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
                sheetx.PageSetup.LeftMargin = xlApp.CentimetersToPoints(0.6)
                sheetx.PageSetup.RightMargin = xlApp.CentimetersToPoints(0.6)
                sheetx.PageSetup.TopMargin = xlApp.CentimetersToPoints(1)
                sheetx.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                sheetx.PageSetup.CenterHorizontally = True
                sheetx.PageSetup.Zoom = False
                sheetx.PageSetup.FitToPagesWide = 1

                ' Excel input and cursor are restored first. SendKeys then sends Ctrl+P to Excel,
                ' which opens its print dialog, followed by the Num Lock key.
                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                xlApp.Interactive = True
                'mostrar la hoja y permitir impresión
                xlApp.SendKeys("^p")
                xlApp.SendKeys("{NUMLOCK}")
                Finally
                    ' Runs on success as well as on failure. On success it repeats the close and
                    ' the restore already done, which changes nothing.
                    cone.Close()
                    xlApp.Cursor = Excel.XlMousePointer.xlDefault
                    xlApp.Interactive = True
                End Try
            End If
        ElseIf LblNombre.Text = "Adicion de Reproceso" Then
            ' This report covers one day: only DTHInicio reaches the queries and the printed Fecha
            ' row.
            If radioButtonSeleccionado Is Nothing Then
                MessageBox.Show("Selecciona el tipo de reproceso que deseas consultar.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim FechaInicio As Date = Me.DTHInicio.Value
                Dim FechaFin As Date = Me.DTHFin.Value

                ' Fill for the Fecha label and the two column-heading rows; the text on them gets
                ' colour index 2.
                Dim ColorCelda As Color = Color.FromArgb(0, 31, 78, 121)
                Dim IndexCelda = 2

                Dim xlApp As Excel.Application
                Dim wb As Excel.Workbook
                Dim sql As String = ""

                ' Crear instancia del libro
                xlApp = New Excel.Application()
                ' The Excel start-up here matches the first report: visible, maximized, with a
                ' wait cursor and input locked until the end.
                xlApp.Visible = True

                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized

                xlApp.Cursor = Excel.XlMousePointer.xlWait
                xlApp.Interactive = False
                wb = xlApp.Workbooks.Add()
                Dim sheetx As Excel.Worksheet = Nothing
                sheetx = wb.Worksheets.Add()

                Dim win As Excel.Window
                For Each win In xlApp.Windows
                    win.Activate()
                Next
                ' The heading call writes to sheetx, and the body starts at row 10. Rows 2 to 15
                ' of this sheet, which include the heading, are later copied to start each new
                ' page.
                Encabezado_SGCI_V2(sheetx, "ADICIÓN DE REPROCESO 1", 2, "ADICIÓN DE REPROCESO 1", "VALREVIA-PRO-REG-003", "19/11/2019", "29/12/2025", "05", 1, 1, 62, 27)

                ' Column widths are set once for the whole sheet; the heading blocks copied at
                ' each page break sit in the same columns and share them.
                sheetx.Cells(1, 6).ColumnWidth = 10
                sheetx.Cells(1, 7).ColumnWidth = 12.71
                sheetx.Cells(1, 8).ColumnWidth = 8.71
                sheetx.Cells(1, 15).ColumnWidth = 12.71
                sheetx.Cells(1, 16).ColumnWidth = 8.71

                ' Rows of this layout: 10 instructions, 11 C/O legend, 12 date, 13 section band,
                ' 14 and 15 column headings, 16 first data row.
                letra = 9

                letra += 1
                sheetx.Cells(letra, 1).Font.Name = "Arial"
                sheetx.Cells(letra, 1) = "Llenar las casillas con la información requerida; la frecuencia de llenado es cada que se adicione un reproceso a un producto en proceso."
                sheetx.Cells(letra, 1).RowHeight = 30
                sheetx.Cells(letra, 1).IndentLevel = 2
                ' The instruction is merged over columns 1 to 12 with wrapping, so the long text
                ' flows inside the 30-point row.
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 12)).Merge()
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 12)).WrapText = True
                letra += 1

                sheetx.Cells(letra, 13) = "C = CONVENCIONAL"
                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 14)).Merge()

                sheetx.Cells(letra, 15) = "O = ORGÁNICO"
                sheetx.Range(sheetx.Cells(letra, 15), sheetx.Cells(letra, 16)).Merge()

                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter

                letra += 1
                sheetx.Cells(letra, 1) = "Fecha:"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Interior.Color = ColorCelda
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Font.ColorIndex = IndexCelda 'Cambia el color de la letra a blanco
                sheetx.Cells(letra, 2).NumberFormat = "dd-mmmm-yyy"
                ' Only the start date is printed, since every query below filters on that single
                ' production date.
                sheetx.Cells(letra, 2) = Format(FechaInicio, "yyyy-MM-dd")
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 7)).Merge()
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 7)).WrapText = True

                letra += 1
                sheetx.Cells(letra, 1) = "REPROCESO"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 7)).Merge()
                sheetx.Cells(letra, 8) = "PRODUCTO EN PROCESO"
                sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 16)).Merge()
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Cells.Font.Size = 12
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Cells.Font.Bold = True

                letra += 1
                sheetx.Cells(letra, 1) = "Producto"
                ' Columns 1 to 7 describe the reprocess that was added, and columns 8 to 14
                ' describe the product it went into. Each heading merges two rows, except the
                ' marking heading over columns 15 and 16, which takes the first row and leaves the
                ' second for C and O.
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 3)).Merge()
                sheetx.Cells(letra, 4) = "Presen" & vbLf & "tación"
                sheetx.Range(sheetx.Cells(letra, 4), sheetx.Cells(letra + 1, 4)).Merge()
                sheetx.Cells(letra, 5) = "Lote"
                sheetx.Range(sheetx.Cells(letra, 5), sheetx.Cells(letra + 1, 5)).Merge()
                sheetx.Cells(letra, 6) = "Nº de" & vbLf & "pz"
                sheetx.Range(sheetx.Cells(letra, 6), sheetx.Cells(letra + 1, 6)).Merge()
                sheetx.Cells(letra, 7) = "Total" & vbLf & "de Lb"
                sheetx.Range(sheetx.Cells(letra, 7), sheetx.Cells(letra + 1, 7)).Merge()
                sheetx.Cells(letra, 8) = "Producto"
                sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra + 1, 10)).Merge()
                sheetx.Cells(letra, 11) = "Lote"
                sheetx.Range(sheetx.Cells(letra, 11), sheetx.Cells(letra + 1, 11)).Merge()
                sheetx.Cells(letra, 12) = "% de" & vbLf & "adición"
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra + 1, 12)).Merge()
                sheetx.Cells(letra, 13) = "Total" & vbLf & "de Lb"
                sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra + 1, 13)).Merge()
                sheetx.Cells(letra, 14) = "Liberó"
                sheetx.Range(sheetx.Cells(letra, 14), sheetx.Cells(letra + 1, 14)).Merge()

                sheetx.Cells(letra, 15) = "Marca con una X el tipo de producto procesado"
                sheetx.Range(sheetx.Cells(letra, 15), sheetx.Cells(letra, 16)).Merge()
                sheetx.Cells(letra + 1, 15) = "C"
                sheetx.Cells(letra + 1, 16) = "O"

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).Interior.Color = ColorCelda
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).Font.ColorIndex = IndexCelda 'Cambia el color de la letra a blanco

                ' Rows 14 and 15 are set to 30 points, and Autofit then resizes row 15 to its
                ' contents. The fixed row number 15 is the second heading row only because letra
                ' is 14 at this point.
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 15)).RowHeight = 30
                sheetx.Rows("15:15").Autofit()

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).WrapText = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' letra becomes 16, the first data row.
                letra += 2

                Dim Fila As Integer = 0
                Dim FilaTerminada As Integer = 0
                Dim Fecha = ""
                Dim lote2 = ""
                Dim Piezas As Decimal = 0
                Dim acopio As Decimal = 0
                Dim Libras As Decimal = 0
                Dim Libras2 As Decimal = 0
                Dim Formulame As String = ""
                Dim Producto As String = ""
                Dim renglones As Integer = 0
                Dim renglones2 As Integer = 0
                Dim re As String = ""

                Dim Presentacion2 As String = ""
                Dim Tipo_Fruta_Mezcladoras As String = ""

                Dim cons1 As String = "fecha_produccion"

                Dim TipoProceso As String = ""

                ' Same mapping as the first report; any other radio button name leaves TipoProceso
                ' empty.
                If radioButtonSeleccionado.Name = "radioBtnProduccion" Then
                    TipoProceso = "PRODUCCION"
                ElseIf radioButtonSeleccionado.Name = "radioBtnImd" Then
                    TipoProceso = "I+D"
                End If
                '********************************************OBTIENE DATOS DE LA TABLA REPROCESOAGREGADOREPROCESO ************************************************************************************

                Dim codigopresentacion As String = ""
                Dim Formula As String = ""
                Dim Formula2 As String = ""
                Dim Motivo As String = ""
                Dim Peso_Mezcladora As Double = 0
                Dim Contador_Renglones As Integer = 0
                Dim Presentacio As String = ""
                Dim cone1 As New SqlConnection
                Dim PorcentajeAd As Double = 0
                Dim LbsAded As Decimal = 0
                cone1.ConnectionString = conection
                cone1.Open()
                ' Lists the presentations made on the start date that used reprocess
                ' (ReprocesoUtilizadoLB > 0). It returns Peso_Mezcladora as Libras_Batch plus
                ' AjusteAguacate, the base for every percentage below.
                Dim cmd1 As New SqlCommand("SELECT Detalle_PresentacionesProduccion.Id_DetallePresentacionProduccion, produccion.Fecha_Produccion, Detalle_PresentacionesProduccion.Formula, /*(100 * Detalle_PresentacionesProduccion.ReprocesoUtilizadoLB) / (Detalle_PresentacionesProduccion.Libras_Batch + Detalle_PresentacionesProduccion.AjusteAguacate) as Porcentaje  */ (Detalle_PresentacionesProduccion.Libras_Batch + Detalle_PresentacionesProduccion.AjusteAguacate) as Peso_Mezcladora" _
                                          + " FROM Produccion " _
                                          + " inner join Detalle_PresentacionesProduccion on Produccion.Folio_Produccion   = Detalle_PresentacionesProduccion.Id_Produccion " _
                                          + " WHERE ReprocesoUtilizadoLB>0 AND Produccion.Fecha_Produccion = @FechaInicio AND Produccion.Tipo_Proceso=@TipoProceso", cone1)
                cmd1.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                cmd1.Parameters.AddWithValue("@TipoProceso", TipoProceso)

                Dim dr1 As SqlDataReader
                dr1 = cmd1.ExecuteReader()
                ' For each presentation, three sources of added reprocess are read in turn, all
                ' written under the same in-process columns: Reproceso_AgregadodeCamaras,
                ' Reproceso_AgregadoPzasSobrantes and Reproceso_AgregadodePulpa, each joined to
                ' its own transfer detail table.
                While dr1.Read = True
                    IdPresentacion = CInt(dr1(0))
                    ' VB ignores case, so formula2 and Formula2 are one variable. It holds the
                    ' in-process product name for every row written under this presentation.
                    formula2 = CStr(dr1(2))
                    Peso_Mezcladora = CDbl(dr1("Peso_Mezcladora"))

                    Dim cone2 As New SqlConnection
                    cone2.ConnectionString = conection
                    cone2.Open()
                    ' Porcentaje is computed in SQL as 100 × ra.Libras / Peso_Mezcladora; for
                    ' example, 150 lb added to a 2000 lb batch gives 7.5. A Peso_Mezcladora of 0
                    ' makes SQL Server raise a divide-by-zero error, and the exception leaves the
                    ' method.
                    Dim cmd2 As New SqlCommand("SELECT DT.lote, dt.Formula,ra.Piezas, ra.Libras, (100 * ra.Libras)  / @PesoMezcladora as  Porcentaje, dpp.Id_DetallePresentacionProduccion, dpp.No_Batch, dpp.Formula, dt.presentacion" _
                                               + "   FROM Reproceso_AgregadodeCamaras  RA" _
                                               + " inner join Detalle_TraspasosPT  DT" _
                                               + " on DT.Id_DetalleTraspaso    = ra.Id_Detalletraspaso" _
                                               + " inner join Detalle_PresentacionesProduccion dpp" _
                                               + " on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion" _
                                               + " WHERE dpp.Id_DetallePresentacionProduccion = @IdPresentacion", cone2)
                    cmd2.Parameters.AddWithValue("@PesoMezcladora", Peso_Mezcladora)
                    cmd2.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)
                    Dim dr2 As SqlDataReader
                    dr2 = cmd2.ExecuteReader
                    While dr2.Read = True
                        ' lote takes the in-process batch number for column 11, and lote2 takes
                        ' the reprocess lot for column 5. The result has two columns named
                        ' Formula; reading by name returns the first one, dt.Formula, the
                        ' reprocessed product for column 1.
                        lote = dr2("no_batch")
                        lote2 = dr2("lote")
                        Piezas = CDec(dr2("Piezas"))
                        Libras = CDec(dr2("libras"))
                        PorcentajeAd = CDbl(dr2("Porcentaje"))
                        formulame = CStr(dr2("Formula"))
                        Presentacio = CStr(dr2("presentacion"))
                        ' LbsAded turns the percentage back into pounds: 2000 × 7.5 / 100 = 150,
                        ' which equals ra.Libras apart from floating-point rounding. It is written
                        ' under the in-process Total de Lb.
                        LbsAded = CDec(Peso_Mezcladora * PorcentajeAd / 100)

                        Dim cone4 As New SqlConnection
                        cone4.ConnectionString = conection
                        cone4.Open()
                        ' The lookup uses the outer IdPresentacion rather than anything from the
                        ' inner row, so every added row under one presentation gets the same C or
                        ' O mark.
                        Dim cmd4 As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Id_DetallePresentacionProduccion= @IdPresentacion", cone4)
                        cmd4.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)

                        Dim dr4 As SqlDataReader
                        dr4 = cmd4.ExecuteReader()
                        Tipo_Fruta_Mezcladoras = ""
                        While dr4.Read = True
                            ' Tipo_Fruta_Mezcladoras is declared outside the loops, so it is
                            ' cleared before each lookup and stays empty when no row is
                            ' returned.
                            Tipo_Fruta_Mezcladoras = dr4("Tipo_Fruta_Mezcladoras")
                        End While

                        cone4.Close()

                        ' Page break by row count: once more than 30 rows have been counted, the
                        ' page is closed with an Observaciones line and signatures, and the
                        ' heading block A2:R15 is copied below. Traced from the next free row L:
                        ' Observaciones at L+1, signatures at L+4, heading copy on rows L+8 to
                        ' L+21, next data row at L+22.
                        If Contador_Renglones > 30 Then
                            letra += 1
                            sheetx.Cells(letra, 1) = "Observaciones:"
                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Merge()
                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            letra += 3
                            sheetx.Cells(letra, 2) = "Realizó: _____________________________"
                            sheetx.Cells(letra, 9) = "Revisó: _____________________________"

                            letra += 2
                            letra += 1
                            letra += 1
                            ' Copying cells does not carry row heights, so the two 30-point rows
                            ' of the original heading, rows 10 and 14 (offsets 8 and 12 from row
                            ' 2), are set again on the copy.
                            sheetx.Range("A2:R15").Copy(sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 13, 14)))
                            sheetx.Cells(letra + 8, 1).RowHeight = 30
                            sheetx.Cells(letra + 12, 1).RowHeight = 30
                            letra += 14

                            ' The check comes before the increment, so 31 single-height rows fit
                            ' on a page: the 32nd row finds the counter at 31 and starts a new
                            ' page.
                            Contador_Renglones = 0
                        End If
                        Contador_Renglones += 1

                        sheetx.Cells(letra, 1) = formulame
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                        sheetx.Cells(letra, 4) = Presentacio
                        sheetx.Cells(letra, 5) = "'" & lote2
                        sheetx.Cells(letra, 6) = Piezas
                        sheetx.Cells(letra, 7) = Libras
                        sheetx.Cells(letra, 8) = formula2
                        ' A product name over 32 characters gets a 32-point row in the merged H:J
                        ' cell and counts as two rows toward the page limit.
                        If Len(formula2) > 32 Then 'Pon aquí los caracteres de tu celda
                            sheetx.Cells(letra, 8).RowHeight = 32
                            Contador_Renglones += 1
                        End If

                        sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 10)).Merge()
                        sheetx.Cells(letra, 11) = "'" & lote
                        ' The #.## format gives at most two decimals and no leading zero: 7.5
                        ' shows as 7.5, 0.456 as .46, and 0 as an empty string. The cell receives
                        ' the formatted text.
                        sheetx.Cells(letra, 12) = Format(PorcentajeAd, "#.##")
                        sheetx.Cells(letra, 13) = Format(LbsAded, "#.##")
                        sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 13)).Merge()

                        ' Only "0" and "1" mark a box here. An empty value, from a presentation
                        ' with no receiving lot, leaves both C and O blank, unlike the cold-room
                        ' report.
                        If Tipo_Fruta_Mezcladoras = "0" Then
                            sheetx.Cells(letra, 15) = "X"
                            sheetx.Cells(letra, 15).Font.Bold = True
                            sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ElseIf Tipo_Fruta_Mezcladoras = "1" Then
                            sheetx.Cells(letra, 16) = "X"
                            sheetx.Cells(letra, 16).Font.Bold = True
                            sheetx.Cells(letra, 15).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If

                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        letra += 1
                    End While
                    cone2.Close()
                    '********************************************OBTIENE DATOS DE LA TABLA REPROCESOAGREGADOssobrantesREPROCESO ************************************************************************************
                    Dim cone3 As New SqlConnection
                    cone3.ConnectionString = conection
                    cone3.Open()
                    ' Same shape as the cold-room query, but it reads leftover-piece additions
                    ' from Reproceso_AgregadoPzasSobrantes and Detalle_TraspasosSobrantesPT. The
                    ' row-writing code below repeats the block above, so a change to the columns
                    ' has to be made in all three blocks.
                    Dim cmd3 As New SqlCommand("SELECT DT.lote, dt.Formula,ra.Piezas, ra.Libras, (100 * ra.Libras)  / @PesoMezcladora as  Porcentaje, dpp.Id_DetallePresentacionProduccion, dpp.No_Batch, dpp.Formula, dt.presentacion" _
                                               + "   FROM Reproceso_AgregadoPzasSobrantes  RA" _
                                               + "  inner join Detalle_TraspasosSobrantesPT  DT" _
                                               + " on DT.Id_DetalleTraspasoSobrantes = ra.Id_Detalletraspaso" _
                                               + " inner join Detalle_PresentacionesProduccion dpp" _
                                               + " on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion" _
                                               + " WHERE dpp.Id_DetallePresentacionProduccion = @IdPresentacion", cone3)
                    cmd3.Parameters.AddWithValue("@PesoMezcladora", Peso_Mezcladora)
                    cmd3.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)
                    Dim dr3 As SqlDataReader
                    dr3 = cmd3.ExecuteReader
                    While dr3.Read = True
                        lote = dr3("no_batch")
                        lote2 = dr3("lote")
                        Piezas = CDec(dr3("Piezas"))
                        Libras = CDec(dr3("libras"))
                        PorcentajeAd = CDbl(dr3("Porcentaje"))
                        formulame = CStr(dr3("Formula"))
                        Presentacio = CStr(dr3("presentacion"))
                        LbsAded = CDec(Peso_Mezcladora * PorcentajeAd / 100)

                        Dim cone4 As New SqlConnection
                        cone4.ConnectionString = conection
                        cone4.Open()
                        Dim cmd4 As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Id_DetallePresentacionProduccion= @IdPresentacion", cone4)
                        cmd4.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)

                        Dim dr4 As SqlDataReader
                        dr4 = cmd4.ExecuteReader()
                        Tipo_Fruta_Mezcladoras = ""
                        While dr4.Read = True
                            Tipo_Fruta_Mezcladoras = dr4("Tipo_Fruta_Mezcladoras")
                        End While

                        cone4.Close()

                        ' Same page-break rule and offsets as the first block. Contador_Renglones
                        ' carries over between the three blocks and across presentations, so one
                        ' page can mix rows from all sources.
                        If Contador_Renglones > 30 Then
                            letra += 1
                            sheetx.Cells(letra, 1) = "Observaciones:"
                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Merge()
                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            letra += 3
                            sheetx.Cells(letra, 2) = "Realizó: _____________________________"
                            sheetx.Cells(letra, 9) = "Revisó: _____________________________"

                            letra += 2
                            letra += 1
                            letra += 1
                            sheetx.Range("A2:R15").Copy(sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 13, 14)))
                            sheetx.Cells(letra + 8, 1).RowHeight = 30
                            sheetx.Cells(letra + 12, 1).RowHeight = 30
                            letra += 14

                            Contador_Renglones = 0
                        End If
                        Contador_Renglones += 1

                        sheetx.Cells(letra, 1) = formulame
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                        sheetx.Cells(letra, 4) = Presentacio
                        sheetx.Cells(letra, 5) = "'" & lote2
                        sheetx.Cells(letra, 6) = Piezas
                        sheetx.Cells(letra, 7) = Libras
                        sheetx.Cells(letra, 8) = formula2
                        If Len(formula2) > 32 Then 'Pon aquí los caracteres de tu celda
                            sheetx.Cells(letra, 8).RowHeight = 32
                            Contador_Renglones += 1
                        End If

                        sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 10)).Merge()
                        sheetx.Cells(letra, 11) = "'" & lote
                        sheetx.Cells(letra, 12) = Format(PorcentajeAd, "#.##")
                        sheetx.Cells(letra, 13) = Format(LbsAded, "#.##")
                        sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 13)).Merge()

                        If Tipo_Fruta_Mezcladoras = "0" Then
                            sheetx.Cells(letra, 15) = "X"
                            sheetx.Cells(letra, 15).Font.Bold = True
                            sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ElseIf Tipo_Fruta_Mezcladoras = "1" Then
                            sheetx.Cells(letra, 16) = "X"
                            sheetx.Cells(letra, 16).Font.Bold = True
                            sheetx.Cells(letra, 15).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If

                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        letra += 1
                    End While
                    cone3.Close()
                    '********************************************OBTIENE DATOS DE LA TABLA REPROCESOAGREGADOPULPAREPROCESO ************************************************************************************
                    Dim cone5 As New SqlConnection
                    cone5.ConnectionString = conection
                    cone5.Open()
                    ' Pulp additions, from Reproceso_AgregadodePulpa and Detalle_TraspasosPTPulpa,
                    ' use the same Peso_Mezcladora for their percentage, so the three blocks'
                    ' percentages share one base.
                    Dim cmd5 As New SqlCommand("SELECT DT.lote, dt.Formula,ra.Piezas, ra.Libras, (100 * ra.Libras)  / @PesoMezcladora as  Porcentaje, dpp.Id_DetallePresentacionProduccion, dpp.No_Batch, dpp.Formula, dt.presentacion" _
                                               + "   FROM Reproceso_AgregadodePulpa  RA" _
                                               + " inner join Detalle_TraspasosPTPulpa  DT" _
                                               + " on DT.Id_DetalleTraspasoPulpa  = ra.Id_Detalletraspaso" _
                                               + " inner join Detalle_PresentacionesProduccion dpp" _
                                               + " on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion" _
                                               + " WHERE dpp.Id_DetallePresentacionProduccion = @IdPresentacion", cone5)
                    cmd5.Parameters.AddWithValue("@PesoMezcladora", Peso_Mezcladora)
                    cmd5.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)
                    Dim dr5 As SqlDataReader
                    dr5 = cmd5.ExecuteReader
                    While dr5.Read = True
                        lote = dr5("no_batch")
                        lote2 = dr5("lote")
                        Piezas = CDec(dr5("Piezas"))
                        Libras = CDec(dr5("libras"))
                        PorcentajeAd = CDbl(dr5("Porcentaje"))
                        formulame = CStr(dr5("Formula"))
                        Presentacio = CStr(dr5("presentacion"))
                        LbsAded = CDec(Peso_Mezcladora * PorcentajeAd / 100)

                        Dim cone4 As New SqlConnection
                        cone4.ConnectionString = conection
                        cone4.Open()
                        Dim cmd4 As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Id_DetallePresentacionProduccion= @IdPresentacion", cone4)
                        cmd4.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)

                        Dim dr4 As SqlDataReader
                        dr4 = cmd4.ExecuteReader()
                        Tipo_Fruta_Mezcladoras = ""
                        While dr4.Read = True
                            Tipo_Fruta_Mezcladoras = dr4("Tipo_Fruta_Mezcladoras")
                        End While

                        cone4.Close()

                        ' Third copy of the page-break block; its offsets must stay equal to the
                        ' other two so copied headings line up the same way on every page.
                        If Contador_Renglones > 30 Then
                            letra += 1

                            sheetx.Cells(letra, 1) = "Observaciones:"

                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Merge()

                            sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

                            letra += 3

                            sheetx.Cells(letra, 2) = "Realizó: _____________________________"
                            sheetx.Cells(letra, 9) = "Revisó: _____________________________"

                            letra += 2
                            letra += 1
                            letra += 1
                            sheetx.Range("A2:R15").Copy(sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 13, 14)))
                            sheetx.Cells(letra + 8, 1).RowHeight = 30
                            sheetx.Cells(letra + 12, 1).RowHeight = 30
                            letra += 14
                            Contador_Renglones = 0
                        End If
                        Contador_Renglones += 1

                        sheetx.Cells(letra, 1) = formulame
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                        sheetx.Cells(letra, 4) = Presentacio
                        sheetx.Cells(letra, 5) = "'" & lote2
                        sheetx.Cells(letra, 6) = Piezas
                        sheetx.Cells(letra, 7) = Libras
                        sheetx.Cells(letra, 8) = formula2
                        If Len(formula2) > 32 Then 'Pon aquí los caracteres de tu celda
                            sheetx.Cells(letra, 8).RowHeight = 32
                            Contador_Renglones += 1
                        End If

                        sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 10)).Merge()
                        sheetx.Cells(letra, 11) = "'" & lote
                        sheetx.Cells(letra, 12) = Format(PorcentajeAd, "#.##")
                        sheetx.Cells(letra, 13) = Format(LbsAded, "#.##")
                        sheetx.Range(sheetx.Cells(letra, 13), sheetx.Cells(letra, 13)).Merge()

                        If Tipo_Fruta_Mezcladoras = "0" Then
                            sheetx.Cells(letra, 15) = "X"
                            sheetx.Cells(letra, 15).Font.Bold = True
                            sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ElseIf Tipo_Fruta_Mezcladoras = "1" Then
                            sheetx.Cells(letra, 16) = "X"
                            sheetx.Cells(letra, 16).Font.Bold = True
                            sheetx.Cells(letra, 15).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If

                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).WrapText = True
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).HorizontalAlignment = Excel.Constants.xlCenter
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        letra += 1

                    End While
                    cone5.Close()

                End While
                ' letra + 2 leaves one blank row after the last data row for the closing
                ' Observaciones line, and the signatures go three rows below it.
                cone1.Close()
                letra = letra + 2

                sheetx.Cells(letra, 1) = "Observaciones:"

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Merge()

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 16)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

                letra = letra + 3

                sheetx.Cells(letra, 2) = "Realizó: _____________________________"
                sheetx.Cells(letra, 9) = "Revisó: _____________________________"

                letra += 2

                'Define el area de impresion
                sheetx.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                ' Landscape letter page. Fitting to one page wide with FitToPagesTall = False
                ' makes Excel scale by width only, so rows run over as many pages as needed, and
                ' the copied heading blocks mark where each one starts.
                sheetx.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
                sheetx.PageSetup.LeftMargin = xlApp.CentimetersToPoints(2.2)
                sheetx.PageSetup.RightMargin = xlApp.CentimetersToPoints(1.4)
                sheetx.PageSetup.TopMargin = xlApp.CentimetersToPoints(1.2)
                sheetx.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                sheetx.PageSetup.Zoom = False
                sheetx.PageSetup.FitToPagesTall = False
                sheetx.PageSetup.FitToPagesWide = 1

                ' This branch has no Try/Finally, so the cursor and input are restored only here,
                ' after every query has finished.
                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                xlApp.Interactive = True
                'mostrar la hoja y permitir impresión
                xlApp.SendKeys("^p")
                xlApp.SendKeys("{NUMLOCK}")

            End If
        ElseIf LblNombre.Text = "Adicion de Reproceso 2" Then

            ' Same report family as the one above, but it reads Reproceso_Agregado and
            ' Reproceso_AgregadoReproceso2 and also shows where each reprocess came from.
            If radioButtonSeleccionado Is Nothing Then
                MessageBox.Show("Selecciona el tipo de reproceso que deseas consultar.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim FechaInicio As Date = Me.DTHInicio.Value
                Dim FechaFin As Date = Me.DTHFin.Value

                Dim registro = ""

                Dim ColorCelda As Color = Color.FromArgb(0, 31, 78, 121)
                Dim ColorCeldillaClara As Color = Color.FromArgb(0, 217, 217, 217)
                Dim Indexcelda = 2

                Dim xlApp As Excel.Application
                Dim wb As Excel.Workbook
                Dim sql As String = ""

                ' Crear instancia del libro
                xlApp = New Excel.Application()
                xlApp.Visible = True

                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
                xlApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized

                xlApp.Cursor = Excel.XlMousePointer.xlWait
                xlApp.Interactive = False
                wb = xlApp.Workbooks.Add()
                Dim sheetx As Excel.Worksheet = Nothing
                sheetx = wb.Worksheets.Add()

                Dim win As Excel.Window
                For Each win In xlApp.Windows
                    win.Activate()
                Next

                ' letra is still 9 here. ColumnWidth set through any cell applies to the whole
                ' column, so the row number has no effect.
                sheetx.Cells(letra, 6).ColumnWidth = 12
                sheetx.Cells(letra, 7).ColumnWidth = 15
                sheetx.Cells(letra, 8).ColumnWidth = 8
                sheetx.Cells(letra, 9).ColumnWidth = 12.14
                sheetx.Cells(letra, 10).ColumnWidth = 9
                sheetx.Cells(letra, 11).ColumnWidth = 10
                sheetx.Cells(letra, 12).ColumnWidth = 8
                sheetx.Cells(letra, 13).ColumnWidth = 8
                sheetx.Cells(letra, 19).ColumnWidth = 18

                'Crear encabezado de los reportes
                modulo.Encabezado_SGCI_V2(sheetx, "ADICIÓN DE REPROCESO 2", 2, "ADICIÓN DE REPROCESO 2", "VALREVIA-PRO-REG-004", "19/11/2019", "29/12/2025", "06", 1, 1, 62, 28)

                ' Rows of this layout: 10 instructions (36 points, merged over columns 1 to 13),
                ' 11 C/O legend in columns 14 to 17, 12 date, 13 section band, 14 and 15 column
                ' headings, 16 first data row.
                letra = 9

                letra += 1

                sheetx.Cells(letra, 1).RowHeight = 36
                sheetx.Cells(letra, 1).Font.Size = 12
                ' vbLf starts a second line inside the cell. The ✔ it mentions is the mark written
                ' under Envasado or Producto Terminado in each data row.
                sheetx.Cells(letra, 1) = "Llenar las casillas con la información solicitada. La frecuencia de llenado será cada que se genere y adicione reproceso a un producto en proceso." & vbLf & "Marque con ✔ el área donde se generó el reproceso."
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 13)).Merge()
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 13)).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                letra += 1

                sheetx.Cells(letra, 14) = "C = CONVENCIONAL"
                sheetx.Range(sheetx.Cells(letra, 14), sheetx.Cells(letra, 15)).Merge()

                sheetx.Cells(letra, 16) = "O = ORGÁNICO"
                sheetx.Range(sheetx.Cells(letra, 16), sheetx.Cells(letra, 17)).Merge()

                sheetx.Range(sheetx.Cells(letra, 14), sheetx.Cells(letra, 17)).HorizontalAlignment = Excel.Constants.xlCenter

                letra += 1

                sheetx.Cells(letra, 1) = "Fecha"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Font.Size = 13
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Font.Bold = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Interior.Color = ColorCelda
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 1)).Font.ColorIndex = Indexcelda 'Cambia el color de la letra a blanco

                sheetx.Cells(letra, 2).NumberFormat = "dd-mmmm-yyy"
                sheetx.Cells(letra, 2).Font.Size = 13
                sheetx.Cells(letra, 2) = Format(FechaInicio, "yyyy-MM-dd")
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 7)).Merge()
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 7)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 7)).WrapText = True
                letra += 1

                ' Columns 1 to 11 describe the reprocess that was added, and columns 12 to 15
                ' describe the product in process.
                sheetx.Cells(letra, 1) = "Reproceso"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 11)).Merge()
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 11)).Cells.Font.Bold = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 11)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 11)).Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 11)).Cells.Borders.LineStyle = Excel.XlLineStyle.xlContinuous

                sheetx.Cells(letra, 12) = "En proceso"
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 15)).Merge()
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 15)).Cells.Font.Bold = True
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 15)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 15)).Cells.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 15)).Cells.Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 15)).Cells.Font.Size = 13
                letra += 1

                sheetx.Cells(letra, 1).RowHeight = 45
                sheetx.Cells(letra, 1) = "Producto"
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 3)).Merge()
                sheetx.Cells(letra, 4) = "Presenta" & vbNewLine & "ción"
                sheetx.Range(sheetx.Cells(letra, 4), sheetx.Cells(letra + 1, 4)).Merge()
                sheetx.Cells(letra, 5) = "Lote"
                sheetx.Range(sheetx.Cells(letra, 5), sheetx.Cells(letra + 1, 5)).Merge()
                sheetx.Cells(letra, 6) = "N° Pz"
                sheetx.Range(sheetx.Cells(letra, 6), sheetx.Cells(letra + 1, 6)).Merge()
                sheetx.Cells(letra, 7) = "Lb" & vbLf & "Reprocesadas"
                sheetx.Range(sheetx.Cells(letra, 7), sheetx.Cells(letra + 1, 7)).Merge()

                ' Envasado (column 8) and Producto Terminado (column 9) receive ✔ or --- in each
                ' data row, chosen by OrigenReproceso.
                sheetx.Cells(letra, 8) = "Envasado"
                sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra + 1, 8)).Merge()
                sheetx.Cells(letra, 9) = "Producto" & vbLf & "Terminado"
                sheetx.Range(sheetx.Cells(letra, 9), sheetx.Cells(letra + 1, 9)).Merge()

                sheetx.Range(sheetx.Cells(letra, 6), sheetx.Cells(letra, 9)).Cells.Font.Size = 10

                sheetx.Cells(letra, 10) = "Motivo del" & vbLf & "reproceso"
                sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra + 1, 11)).Merge()
                sheetx.Cells(letra, 12) = "Nombre del producto"
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra + 1, 14)).Merge()
                sheetx.Cells(letra, 15) = "N° Lote"
                sheetx.Range(sheetx.Cells(letra, 15), sheetx.Cells(letra + 1, 15)).Merge()

                ' The marking heading sits one row higher than the others, on rows 13 and 14. That
                ' leaves row 15 for the C and O labels in columns 16 and 17, while the other
                ' headings span rows 14 and 15.
                sheetx.Cells(letra - 1, 16) = "Marca con una X el tipo de producto procesado"
                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).Merge()

                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).Interior.Color = ColorCeldillaClara
                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).WrapText = True
                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range(sheetx.Cells(letra - 1, 16), sheetx.Cells(letra, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                sheetx.Cells(letra + 1, 16) = "C"
                sheetx.Cells(letra + 1, 17) = "O"

                ' The light fill covers rows 14 and 15 across columns 1 to 17, so it also repaints
                ' the C/O labels. Rows 13 to 15 of columns 16 and 17 end up with the same fill.
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 17)).Interior.Color = ColorCeldillaClara
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 17)).WrapText = True
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 17)).HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra + 1, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' letra becomes 16, the first data row. Both parts below write from here without
                ' any page-break counting, so the sheet simply grows.
                letra += 2

                Dim Contador_Renglones As Integer = 0
                Dim Producto As String = ""
                Dim Fila As Integer = 0
                Dim FilaTerminada As Integer = 0
                Dim Fecha = ""
                Dim LoteReprocesado As String = ""
                Dim Formula As String = ""
                Dim Formula2 As String = ""
                Dim Tipo_Fruta_Mezcladoras As String = ""

                Dim cons1 As String = "fecha_produccion"
                Dim re As String = ""
                Dim Presetacio As String = ""

                Dim TipoProceso As String = ""

                If radioButtonSeleccionado.Name = "radioBtnImd" Then
                    TipoProceso = "I+D"
                ElseIf radioButtonSeleccionado.Name = "radioBtnProduccion" Then
                    TipoProceso = "PRODUCCION"
                End If

                Dim Contador_renglones2 As Integer = 0

                Dim lote2 As String = ""
                Dim Presentacion2 As String = ""
                Dim Piezas As Decimal = 0
                Dim Contper As Integer = 0
                Dim acopio As Decimal = 0
                Dim Libras As Decimal = 0
                Dim Libras2 As Decimal = 0
                Dim Libras3 As Decimal = 0
                Dim Libras4 As Decimal = 0

                Dim Origen As String = ""
                Dim Idposproceso As Int64 = 0
                Dim Fecha2 As String = ""

                '*******************************Obtiene los datos de tabla reproceso agregado************************************************************************
                Dim cone1 As New SqlConnection
                cone1.ConnectionString = conection
                cone1.Open()
                ' Lists every presentation produced on the start date for the process type,
                ' without requiring any reprocess use; a presentation with no additions produces
                ' no rows below.
                Dim cmd1 As New SqlCommand("SELECT Detalle_PresentacionesProduccion.Id_DetallePresentacionProduccion, produccion.Fecha_Produccion FROM Produccion " _
                                         + " inner join Detalle_PresentacionesProduccion on Produccion.Folio_Produccion   = Detalle_PresentacionesProduccion.Id_Produccion" _
                                         + " WHERE Produccion.Fecha_Produccion = @FechaInicio AND Produccion.Tipo_Proceso=@TipoProceso", cone1)
                cmd1.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                cmd1.Parameters.AddWithValue("@TipoProceso", TipoProceso)
                Dim dr1 As SqlDataReader
                dr1 = cmd1.ExecuteReader()
                While dr1.Read = True
                    IdPresentacion = CInt(dr1(0))
                    Dim Motivo As String = ""
                    Dim cone3 As New SqlConnection
                    cone3.ConnectionString = conection
                    cone3.Open()
                    ' The right join keeps every dpp row, but the inner join on R.Id_Reproceso =
                    ' ra.Id_Reproceso that follows drops dpp rows with no Reproceso_Agregado
                    ' match, so each returned row is one added reprocess. dpp2 is the presentation
                    ' the reprocess came from, joined left so a reprocess not tied to a
                    ' presentation still appears.
                    Dim cmd3 As New SqlCommand("SELECT r.Id_PresentacionProduccion as 'IdReprocesado',  r.lote as 'loteReprocesado', dpp2.Formula  as 'fomulaReprocesada', ra.Piezas, ra.Libras, ra.Id_PresentacionProduccion as 'IdEnProceso', dpp.No_Batch as 'LoteEnProceso', dpp.Formula as 'FormulaEnProceso', r.OrigenReproceso, r.observaciones, r.presentacion  " _
                                               + " FROM Reproceso_Agregado  RA right join Detalle_PresentacionesProduccion dpp" _
                                               + " on  ra.Id_PresentacionProduccion = dpp.id_detallepresentacionproduccion inner join Reproceso   R on R.Id_Reproceso = ra.Id_Reproceso left join Detalle_PresentacionesProduccion dpp2" _
                                               + " on  r.Id_PresentacionProduccion = dpp2.id_detallepresentacionproduccion" _
                                               + " WHERE dpp.Id_DetallePresentacionProduccion = @IdPresentacion", cone3)
                    cmd3.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)
                    Dim dr3 As SqlDataReader
                    dr3 = cmd3.ExecuteReader

                    ' Each row read is written at once, in reader order, directly under the
                    ' previous one.
                    While dr3.Read = True
                        lote2 = dr3(5)
                        codigopresentacion = CStr(dr3(3))

                        ' Lote is the in-process batch (dpp.No_Batch) for column 15;
                        ' LoteReprocesado is the lot of the added reprocess for column 5.
                        Lote = dr3("LoteEnProceso")
                        LoteReprocesado = dr3("loteReprocesado")

                        Piezas = CDec(dr3("Piezas"))
                        Libras = CDec(dr3("Libras"))

                        ' CStr on a NULL column raises InvalidCastException, so observaciones,
                        ' presentacion and OrigenReproceso must all be filled for the report
                        ' to finish.
                        Motivo = CStr(dr3("Observaciones"))

                        ' Read by position because the alias is spelled fomulaReprocesada.
                        ' This is the reprocessed product from dpp2, which is left joined and
                        ' can be NULL, giving an empty name.
                        Formula2 = dr3(2).ToString()
                        Formula = CStr(dr3("FormulaEnProceso"))
                        Presetacio = CStr(dr3("Presentacion"))
                        Origen = CStr(dr3("OrigenReproceso"))

                        Dim tipofruta As String = ""
                        Dim cone2 As New SqlConnection
                        cone2.ConnectionString = conection
                        cone2.Open()
                        ' The fruit type comes from the in-process presentation (IdPresentacion),
                        ' so every row under one presentation shares its C or O mark.
                        Dim cmd2 As New SqlCommand("select R.Organico,DPP.Tipo_Fruta_Mezcladoras from Produccion as P inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba inner join reciba as R on R.Id_Reciba = DCL.Id_Lote  where Id_DetallePresentacionProduccion= @IdPresentacion", cone2)
                        cmd2.Parameters.AddWithValue("@IdPresentacion", IdPresentacion)
                        Dim dr2 As SqlDataReader
                        dr2 = cmd2.ExecuteReader()
                        While dr2.Read = True
                            tipofruta = dr2("Tipo_Fruta_Mezcladoras")

                        End While

                        cone2.Close()

                        sheetx.Cells(letra, 1) = Formula2
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                        sheetx.Cells(letra, 4) = Presetacio
                        sheetx.Cells(letra, 5) = "'" & LoteReprocesado
                        sheetx.Cells(letra, 6) = Piezas
                        sheetx.Cells(letra, 7) = Libras
                        ' PRODUCCION ticks Envasado and puts --- under Producto Terminado, and PT
                        ' does the reverse. Any other origin leaves both cells blank.
                        If Origen = "PRODUCCION" Then
                            sheetx.Cells(letra, 8) = "✔"
                            sheetx.Cells(letra, 9) = "---"
                        ElseIf Origen = "PT" Then
                            sheetx.Cells(letra, 8) = "---"
                            sheetx.Cells(letra, 9) = "✔"
                        End If
                        sheetx.Cells(letra, 10) = Motivo

                        sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()

                        ' A reason longer than 31 characters gets a 61-point row so it can wrap in
                        ' the merged J:K cell; shorter reasons use 31 points. For example, a
                        ' 40-character reason sets 61.
                        If Len(Motivo) > 31 Then 'Pon aquí los caracteres de tu celda
                            sheetx.Cells(letra, 1).RowHeight = 61
                        Else
                            sheetx.Cells(letra, 1).RowHeight = 31
                        End If

                        sheetx.Cells(letra, 12) = Formula
                        sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 14)).Merge()
                        sheetx.Cells(letra, 15) = "'" & lote

                        If tipofruta = "0" Then
                            sheetx.Cells(letra, 16) = "X"
                            sheetx.Cells(letra, 16).Font.Bold = True
                            sheetx.Cells(letra, 17).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        ElseIf tipofruta = "1" Then
                            sheetx.Cells(letra, 17) = "X"
                            sheetx.Cells(letra, 17).Font.Bold = True
                            sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If

                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).WrapText = True
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).HorizontalAlignment = Excel.Constants.xlCenter
                        sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        letra += 1

                    End While
                    cone3.Close()
                End While
                cone1.Close()

                Dim coneReproceso2 As New SqlConnection
                ' A second set of rows comes from Reproceso_AgregadoReproceso2. These rows are
                ' linked to the production by folio rather than by presentation and cover every
                ' production on the start date and process type. They follow directly under the
                ' first part's rows, with the same column layout.
                coneReproceso2.ConnectionString = conection
                coneReproceso2.Open()
                ' Columns are read by position below, so the order of this SELECT list decides
                ' which value lands in which cell.
                Dim cmdReproceso2 As New SqlCommand(" select DT.Formula,R.Presentacion,R.Lote,RA.Libras,RA.Piezas,R.OrigenReproceso,R.Observaciones,Formula,RA.No_Lote,R.Id_PresentacionProduccion " _
                                                 + " from Produccion P inner join Reproceso_AgregadoReproceso2 RA on P.Folio_Produccion=RA.Id_FolioProduccion " _
                                                 + " INNER JOIN Detalle_TraspasosPTReproceso2 DT on DT.Id_DetalleTraspaso=RA.Id_Detalletraspaso " _
                                                 + " inner join Reproceso R ON R.Id_Reproceso=DT.Id_Reproceso2 " _
                                                 + " WHERE P.Fecha_Produccion = @FechaInicio AND P.Tipo_Proceso=@TipoProceso", coneReproceso2)
                cmdReproceso2.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                cmdReproceso2.Parameters.AddWithValue("@TipoProceso", TipoProceso)
                Dim drReproceso2 As SqlDataReader
                Dim FormulaTraspaso As String = ""
                Dim ID_formula As String = ""
                Dim ID_Lote As String = ""
                drReproceso2 = cmdReproceso2.ExecuteReader
                While drReproceso2.Read = True

                    Dim MotivoReproceso As String = ""
                    Dim Lote2x As String = ""
                    Dim TipoFruta As String = ""

                    ' FormulaTraspaso holds DT.Formula and fills the Producto column. The reason for
                    ' the reprocess comes from column 6 into MotivoReproceso.
                    FormulaTraspaso = CStr(drReproceso2(0))
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                    Presentacion2 = CStr(drReproceso2(1))
                    LoteReprocesado = CStr(drReproceso2(2))
                    ' Position 4 is RA.Piezas and position 3 is RA.Libras, the reverse of their
                    ' order in the SELECT list.
                    Piezas = CDec(drReproceso2(4))
                    Libras = CDec(drReproceso2(3))
                    Origen = CStr(drReproceso2(5))
                    MotivoReproceso = CStr(drReproceso2(6))
                    ' Position 7 is the unqualified Formula column. VB treats formula and Formula
                    ' as the same variable, so this value fills the in-process product in column
                    ' 12.
                    Formula2 = CStr(drReproceso2(7))
                    formula = CStr(drReproceso2(7))

                    ' lote takes RA.No_Lote for column 15. ID_Lote takes
                    ' R.Id_PresentacionProduccion, the presentation the reprocess came from, as a
                    ' string passed to the lookup below.
                    lote = CStr(drReproceso2(8))
                    ID_Lote = CStr(drReproceso2(9))

                    sheetx.Cells(letra, 1) = FormulaTraspaso
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 3)).Merge()
                    sheetx.Cells(letra, 4) = Presentacion2
                    sheetx.Cells(letra, 5) = "'" & LoteReprocesado
                    sheetx.Cells(letra, 6) = Piezas
                    sheetx.Cells(letra, 7) = Libras
                    If Origen = "PRODUCCION" Then
                        sheetx.Cells(letra, 8) = "✔"
                        sheetx.Cells(letra, 9) = "---"
                    ElseIf Origen = "PT" Then
                        sheetx.Cells(letra, 8) = "---"
                        sheetx.Cells(letra, 9) = "✔"
                    End If
                    sheetx.Cells(letra, 10) = MotivoReproceso
                    sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()

                    If Len(MotivoReproceso) > 31 Then 'Pon aquí los caracteres de tu celda
                        sheetx.Cells(letra, 1).RowHeight = 61
                    Else
                        sheetx.Cells(letra, 1).RowHeight = 31
                    End If

                    sheetx.Cells(letra, 12) = formula
                    sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 14)).Merge()
                    sheetx.Cells(letra, 15) = "'" & lote

                    Dim cone4 As New SqlConnection
                    cone4.ConnectionString = conection
                    cone4.Open()
                    ' Unlike the first part, this lookup goes by the reprocess's own presentation
                    ' (ID_Lote), not the in-process one. DISTINCT folds identical rows from runs
                    ' with several lots; if values still differ, the last row read decides the
                    ' mark.
                    Dim cmd4 As New SqlCommand(" select distinct R.Organico,dpp.Tipo_Fruta_Mezcladoras from Produccion as P " _
                                               + " inner join Detalle_PresentacionesProduccion as DPP on DPP.Id_Produccion=P.Folio_Produccion  " _
                                               + " inner join Detalle_CorridaLote as DCL on DCL.Folio_Corrida  = P.Id_Reciba " _
                                               + " inner join reciba as R on R.Id_Reciba = DCL.Id_Lote " _
                                               + " where Id_DetallePresentacionProduccion =  @IdLote ", cone4)
                    cmd4.Parameters.AddWithValue("@IdLote", ID_Lote)
                    Dim dr4 As SqlDataReader
                    dr4 = cmd4.ExecuteReader

                    While dr4.Read = True
                        TipoFruta = (dr4("Tipo_Fruta_Mezcladoras"))
                    End While
                    cone4.Close()

                    ' Only "0" and "1" mark a box here, as in the other loops of this method.
                    ' An empty TipoFruta, when the lookup finds no row, leaves both blank.
                    If TipoFruta = "0" Then
                        sheetx.Cells(letra, 16) = "X"
                        sheetx.Cells(letra, 16).Font.Bold = True
                        sheetx.Cells(letra, 17).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
                    ElseIf TipoFruta = "1" Then
                        sheetx.Cells(letra, 17) = "X"
                        sheetx.Cells(letra, 17).Font.Bold = True
                        sheetx.Cells(letra, 16).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

                    End If

                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).WrapText = True
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).HorizontalAlignment = Excel.Constants.xlCenter
                    sheetx.Range(sheetx.Cells(letra, 1), sheetx.Cells(letra, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                    letra += 1

                End While
                coneReproceso2.Close()

                ' Two blank rows after the last data row, then the signature lines in columns 2
                ' and 9.
                letra += 3

                sheetx.Cells(letra, 2).Font.Size = 12
                sheetx.Cells(letra, 9).Font.Size = 12
                sheetx.Cells(letra, 2) = "Realizó: _____________________________"
                sheetx.Cells(letra, 9) = "Revisó: _____________________________"

                letra += 3

                'Define el area de impresion
                sheetx.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                ' Same page fitting as the first addition report: one page wide, any number of
                ' pages tall, landscape letter.
                sheetx.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
                sheetx.PageSetup.LeftMargin = xlApp.CentimetersToPoints(1.7)
                sheetx.PageSetup.RightMargin = xlApp.CentimetersToPoints(0.9)
                sheetx.PageSetup.TopMargin = xlApp.CentimetersToPoints(1.2)
                sheetx.PageSetup.BottomMargin = xlApp.CentimetersToPoints(1.5)
                sheetx.PageSetup.Zoom = False
                sheetx.PageSetup.FitToPagesTall = False
                sheetx.PageSetup.FitToPagesWide = 1

                xlApp.Cursor = Excel.XlMousePointer.xlDefault
                xlApp.Interactive = True
                'mostrar la hoja y permitir impresión
                xlApp.SendKeys("^p")
                xlApp.SendKeys("{NUMLOCK}")
            End If
        ElseIf LblNombre.Text = "Reporte de Ingredientes Utilizados" Then
            ' This report does not lock Excel input, change the cursor, set up the page or open
            ' the print dialog; the sheet is left on screen as it is.
            If radioButtonSeleccionado Is Nothing Then
                MessageBox.Show("Selecciona el tipo de ingredientes que deseas consultar.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Dim FechaInicio As Date = Me.DTHInicio.Value
                Dim FechaFin As Date = Me.DTHFin.Value

                Dim xlApp As Excel.Application
                Dim wb As Excel.Workbook
                Dim sql As String = ""

                ' Crear instancia del libro
                xlApp = New Excel.Application()
                ' Only the visible flag is set; the window keeps whatever state Excel opens with.
                xlApp.Visible = True

                wb = xlApp.Workbooks.Add()
                Dim sheetx As Excel.Worksheet = Nothing
                sheetx = wb.Worksheets.Add()
                ' Naming the sheet REPORTE works in a fresh workbook, which has no sheet of that
                ' name; a duplicate name would make Excel raise an error.
                sheetx.Name = "REPORTE"

                ' The title block spans rows 2 to 7. A2:B7 is kept for the logo, C2:L3 holds the
                ' company line, and C4:L7 holds the date range.
                sheetx.Range("A2:B7").Merge()
                sheetx.Range("C2:L3").Merge()
                sheetx.Range("C2:L3").Interior.ColorIndex = 14
                sheetx.Range("C2:L3").Font.ColorIndex = 2
                sheetx.Range("C4:L7").Merge()
                sheetx.Range(sheetx.Cells(2, 1), sheetx.Cells(7, 12)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(2, 1), sheetx.Cells(7, 12)).WrapText = True
                sheetx.Range("C2:L7").Font.Name = "Arial"
                sheetx.Range("C2:L3").Value = "ALIMENTOS DEMO SAPI DE CV"
                sheetx.Range("C2:L3").Font.Bold = True
                sheetx.Range("C2:L3").Font.Italic = True
                sheetx.Range("C2:L3").Font.Size = 20
                sheetx.Range("C2:L3").Cells.HorizontalAlignment = Excel.Constants.xlCenter

                ' The heading shows both dates as dd-MM-yyyy, while the query receives them as
                ' yyyy-MM-dd.
                sheetx.Range("C4:I5").Value = "Ingredientes utilizados de " & Format(FechaInicio, "dd-MM-yyyy") & " al " & Format(FechaFin, "dd-MM-yyyy")
                sheetx.Range("C4:I5").Font.Size = 16
                sheetx.Range("C4:I5").Cells.HorizontalAlignment = Excel.Constants.xlCenter
                sheetx.Range("K7:L7").Cells.HorizontalAlignment = Excel.Constants.xlCenter

                ' The picture is embedded rather than linked (msoFalse, then msoCTrue), at 20, 25
                ' points with a 120 by 80 size. The file has to exist at that path when the report
                ' runs, or AddPicture fails.
                sheetx.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 20, 25, 120, 80)

                Dim cont2 As Integer = 1

                ' Column headings go on row 9 and data starts at row 10. Column 1 gets only a
                ' fill; borders begin at column 2 in both the heading and the data rows.
                letra = 9
                sheetx.Cells(letra, 1) = " CODIGO INTERNO"
                sheetx.Cells(letra, 1).Interior.ColorIndex = 15
                sheetx.Cells(letra, 2) = " INV. INICIAL"
                sheetx.Cells(letra, 2).Interior.ColorIndex = 15
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 4)).Merge()
                sheetx.Cells(letra, 5) = "PRODUCTO"
                sheetx.Cells(letra, 5).Interior.ColorIndex = 15
                sheetx.Range(sheetx.Cells(letra, 5), sheetx.Cells(letra, 7)).Merge()
                sheetx.Cells(letra, 8) = "LOTE"
                sheetx.Cells(letra, 8).Interior.ColorIndex = 15
                sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 9)).Merge()
                sheetx.Cells(letra, 10) = "SALIDAS"
                sheetx.Cells(letra, 10).Interior.ColorIndex = 15
                sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()
                sheetx.Cells(letra, 12) = "DIFERENCIA"
                sheetx.Cells(letra, 12).Interior.ColorIndex = 15
                sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 13)).Merge()
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 13)).WrapText = True

                letra += 1

                Dim TipoProceso As String = ""

                If radioButtonSeleccionado.Name = "radioBtnImd" Then
                    TipoProceso = "I+D"
                ElseIf radioButtonSeleccionado.Name = "radioBtnProduccion" Then
                    TipoProceso = "PRODUCCION"
                End If

                Dim Cone2 As New SqlConnection
                Cone2.ConnectionString = conection
                Cone2.Open()
                ' Sums libras_Descargadas for each product id, product name and lot over
                ' productions between the two dates for the process type, ordered by product name.
                ' Each result row is one lot of one ingredient.
                Dim Cmd2 As New SqlCommand("select Detalle_LotificacionProductos.id_producto ,Detalle_LotificacionProductos.producto, Detalle_LotificacionProductos.Id_Lote, sum(Detalle_LotificacionProductos.libras_Descargadas) from Detalle_LotificacionProductos inner join produccion on Detalle_LotificacionProductos.Id_Lotificacion = produccion.Folio_Produccion where Produccion.Fecha_Produccion between @FechaInicio and @FechaFin and Produccion.Tipo_Proceso=@TipoProceso group by Detalle_LotificacionProductos.Id_Producto, Detalle_LotificacionProductos.Producto, Detalle_LotificacionProductos.Id_Lote order by Detalle_LotificacionProductos.Producto ", Cone2)
                Cmd2.Parameters.AddWithValue("@FechaInicio", Format(FechaInicio, "yyyy-MM-dd"))
                Cmd2.Parameters.AddWithValue("@FechaFin", Format(FechaFin, "yyyy-MM-dd"))
                Cmd2.Parameters.AddWithValue("@TipoProceso", TipoProceso)
                Dim Dr2 As SqlDataReader
                Dr2 = Cmd2.ExecuteReader()
                While Dr2.Read = True
                    Dim IdProducto As Int32 = CInt(Dr2(0))
                    Producto = CStr(Dr2(1))
                    ' VB ignores case, so Librassalidas here and LibrasSalidas below are the same
                    ' variable.
                    Dim Librassalidas As Decimal = CDec(Dr2(3))
                    Lote = CStr(Dr2(2))
                    ' Rows for AGUA are skipped entirely and take no worksheet row.
                    If Producto <> "AGUA" Then

                        Dim TotalEntrada As Decimal = 0.0
                        Dim Cone1 As New SqlConnection
                        Cone1.ConnectionString = conection
                        Cone1.Open()

                        ' Entries are summed for the product and lot with no date filter, so
                        ' INV. INICIAL counts every entry ever recorded for that lot. When no
                        ' entry exists, SUM returns NULL and TotalEntrada stays 0.
                        Dim Cmd1 As New SqlCommand("SELECT sum(cantidadLbs) FROM Detalle_Entradas where  Id_Producto = @IdProducto and Lote = @Lote", Cone1)
                        Cmd1.Parameters.AddWithValue("@IdProducto", IdProducto)
                        Cmd1.Parameters.AddWithValue("@Lote", Lote)
                        Dim Dr1 As SqlDataReader
                        Dr1 = Cmd1.ExecuteReader()
                        While Dr1.Read = True
                            If Not IsDBNull(Dr1(0)) Then TotalEntrada = CDec(Dr1(0))
                        End While
                        Cone1.Close()

                        'CODIGO INTERNO , SE BUSCA EN LA TABLA PRODUCTOS, LA COLUMNA PRESENTACION QUE CORRESPONDE AL CÓDIGO (CampoCodigo7)
                        Dim codigo2 As String = ""
                        Dim Cone4 As New SqlConnection
                        Cone4.ConnectionString = conection
                        Cone4.Open()
                        ' The code is read from the eighth column of Catalogo_productos by
                        ' position, so a change to that table's column order changes what appears
                        ' here. With no matching product, codigo2 stays empty.
                        Dim Cmd4 As New SqlCommand("SELECT * FROM Catalogo_productos  where id_Producto = @IdProducto", Cone4)
                        Cmd4.Parameters.AddWithValue("@IdProducto", IdProducto)
                        Dim Dr4 As SqlDataReader
                        Dr4 = Cmd4.ExecuteReader()
                        While Dr4.Read = True
                            codigo2 = CStr(Dr4(7))
                        End While
                        Cone4.Close()

                        ' dif is entries minus outputs; for example, 500 lb entered and 320 lb
                        ' used gives 180, and outputs above entries give a negative difference.
                        Dim dif As Decimal = Decimal.Subtract(TotalEntrada, LibrasSalidas)

                        ' The apostrophe keeps the internal code as text, so leading zeros
                        ' survive.
                        sheetx.Cells.Item(letra, 1) = "'" & codigo2
                        sheetx.Cells.Item(letra, 2) = TotalEntrada
                        sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 4)).Merge()
                        sheetx.Cells.Item(letra, 5) = Producto
                        sheetx.Range(sheetx.Cells(letra, 5), sheetx.Cells(letra, 7)).Merge()
                        sheetx.Cells.Item(letra, 8) = "'" & lote
                        sheetx.Range(sheetx.Cells(letra, 8), sheetx.Cells(letra, 9)).Merge()
                        sheetx.Cells.Item(letra, 10) = LibrasSalidas
                        sheetx.Range(sheetx.Cells(letra, 10), sheetx.Cells(letra, 11)).Merge()
                        sheetx.Cells.Item(letra, 12) = dif
                        sheetx.Range(sheetx.Cells(letra, 12), sheetx.Cells(letra, 13)).Merge()
                        sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 13)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                        sheetx.Range(sheetx.Cells(letra, 2), sheetx.Cells(letra, 13)).WrapText = True

                        letra += 1

                    End If

                End While
                Cone2.Close()
                ' One blank row after the last ingredient, then the two signature lines in columns
                ' 2 and 10.
                letra += 2

                sheetx.Cells(letra, 2) = "Solicito:___________________________"
                sheetx.Cells(letra, 10) = "Reviso:___________________________"
            End If

        End If
    End Sub

End Class
