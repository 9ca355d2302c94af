' Builds a printable "salida de producto" Excel report for the date range picked on the form,
' using Excel automation and two SQL Server queries. The Aceptar handler first checks that the
' start date is not after the end date. It then opens a new workbook and writes the header block,
' a product-type row and the column titles. One row follows for each sample-piece record in the
' range, then a totals row, an observations area and signature lines. Finally it sets up
' letter-size printing and opens Excel's print dialog. The Load handler only titles and centres
' the form label, and Cancelar closes the form.
Imports System.Data.Sql
Imports System.Data.SqlClient
Public Class FrmReporteSalidaProducto
    Private Sub FrmReporteSalidaProducto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The text is set before the location is computed, so the centring below reads the label
        ' width for the new text.
        LblNombre.Text = "SALIDA DE PRODUCTO"
        ' Centres the label horizontally in Panel2 at a fixed top offset of 10 pixels; for
        ' example, a 600-wide panel and a 200-wide label give x = 200.
        LblNombre.Location = New Point((Panel2.Size.Width / 2) - (LblNombre.Size.Width / 2), 10)
    End Sub

    ''' <summary>
    ''' Builds and shows the whole report in one pass, moving down the sheet through the row counter
    ''' fila. Every block is placed relative to the row where the previous block ended, so inserting
    ''' rows in one block moves all later blocks.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim FechaInicial, FechaFinal As Date
        FechaInicial = DTHInicio.Value
        FechaFinal = DTHFin.Value
        ' Both dates are formatted as zero-padded year-month-day strings, so comparing the strings
        ' gives calendar order and ignores the time of day. A range where both ends fall on the
        ' same day is therefore accepted.
        If Not (Format(FechaInicial, "yyyy-MM-dd") > Format(FechaFinal, "yyyy-MM-dd")) Then
            ' Starts at 9 and is raised to 10 before anything is written, so the body below begins
            ' at row 10.
            Dim fila As Integer = 9
            Dim aplicacion_excel As New Microsoft.Office.Interop.Excel.Application
            ' Excel is shown at once but made non-interactive with a wait cursor while the cells
            ' are filled. Both settings are restored just before the print shortcut is sent.
            aplicacion_excel.Visible = True
            aplicacion_excel.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
            aplicacion_excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
            aplicacion_excel.Interactive = False
            Dim libro_trabajo As Microsoft.Office.Interop.Excel.Workbook = aplicacion_excel.Workbooks.Add
            ' The report is written only to this newly added worksheet; other sheets of the new
            ' workbook are left untouched.
            Dim hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet = DirectCast(libro_trabajo.Worksheets.Add, Microsoft.Office.Interop.Excel.Worksheet)
            ' Called before any body cell is written, with the new sheet and a fixed set of title,
            ' code and layout values.
            Encabezado_SGCI_V2(hoja_trabajo, "SALIDA DE REPROCESO", 3, "SALIDA DE PRODUCTO", "VFF-PRT-REG-011", "06/07/2019", "29/12/2025", "05", 1, 1, 125, 30)
            fila = fila + 1

            ' Row 10 holds two label/value pairs. The labels in A–B and G–H get a dark blue fill
            ' with white text, while C–F and I–Q are merged to receive the product type and the
            ' period.
            hoja_trabajo.Cells(fila, 1) = "Tipo de producto:"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 2)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 3), hoja_trabajo.Cells(fila, 6)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 2)).Interior.Color = RGB(31, 78, 121)
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 2)).Font.ColorIndex = 2
            hoja_trabajo.Cells(fila, 7) = "Fecha:"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 7), hoja_trabajo.Cells(fila, 8)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 9), hoja_trabajo.Cells(fila, 17)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 7), hoja_trabajo.Cells(fila, 8)).Interior.Color = RGB(31, 78, 121)
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 7), hoja_trabajo.Cells(fila, 8)).Font.ColorIndex = 2

            ' The border and centring calls cover A–Q of row 10, so the merged value cells are
            ' framed as well.
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

            '-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Dim organico As Integer = 0
            ' The first query only decides the product-type text for C10, so it uses its own
            ' connection, which is closed before the detail query opens another one.
            Dim conexionSQL As New SqlConnection
            conexionSQL.ConnectionString = conection
            conexionSQL.Open()
            ' Follows a salida's detail rows back through reproceso, production presentation and
            ' mixer lots to the reception lot, and takes the Organico value of at most one row. A
            ' null becomes '0'.
            Dim comando As New SqlCommand("select top 1 isnull(Organico,'0')  as 'organico' " &
                                                " from Detalle_SalidaPTReproceso DS" &
                                                " inner join SalidaPTReproceso S on DS.Id_SalidaPTReproceso = S.Id_SalidaPTReproceso" &
                                                " left Join Reproceso  Re on DS.id_piezasReproceso = Re.id_Reproceso" &
                                                " left join Detalle_PresentacionesProduccion DPP2 on dpp2.Id_DetallePresentacionProduccion = re.Id_PresentacionProduccion " &
                                                " left join LotesAguacateMezcladora LA on La.id_DetallePresentacionProduccion = DPP2.Id_DetallePresentacionProduccion" &
                                                " left join Reciba R on r.Lote_REC = la.LoteUsado" &
                                                " where  S.Fecha=@Fecha", conexionSQL)
            ' Only the start date is used here, so the type shown comes from salidas dated on the
            ' first day of the range, not the whole range.
            comando.Parameters.AddWithValue("@Fecha", Format(DTHInicio.Value, "yyyy-MM-dd"))
            Dim consulta As SqlDataReader = comando.ExecuteReader
            ' With TOP 1 this loop runs at most once. When no salida exists for that date,
            ' organico keeps 0 and C10 shows "Convencional".
            While consulta.Read
                organico = consulta.Item("Organico")
            End While
            conexionSQL.Close()
            '-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            If organico = "1" Then
                hoja_trabajo.Cells(fila, 3) = "Organico"
            Else
                hoja_trabajo.Cells(fila, 3) = "Convencional"
            End If

            ' The column titles take two rows (11 and 12). Most titles merge down across both
            ' rows, while Área spans K–M on row 11 and has its three sub-titles on row 12.
            fila = fila + 1

            hoja_trabajo.Cells(fila, 1) = "Producto"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 5)).Merge()

            hoja_trabajo.Cells(fila, 6) = "Lote"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 6), hoja_trabajo.Cells(fila + 1, 7)).Merge()

            hoja_trabajo.Cells(fila, 8) = "Presentación"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 8), hoja_trabajo.Cells(fila + 1, 8)).Merge()
            hoja_trabajo.Range("H:H").ColumnWidth = 13
            hoja_trabajo.Cells(fila, 9) = "Piezas"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 9), hoja_trabajo.Cells(fila + 1, 9)).Merge()

            hoja_trabajo.Cells(fila, 10) = "Libras"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 10), hoja_trabajo.Cells(fila + 1, 10)).Merge()

            hoja_trabajo.Cells(fila, 11) = "Área"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 11), hoja_trabajo.Cells(fila, 13)).Merge()
            hoja_trabajo.Cells(fila + 1, 11) = "I&D"

            hoja_trabajo.Cells(fila + 1, 12) = "Laboratorio"

            hoja_trabajo.Cells(fila + 1, 13) = "Otros"

            hoja_trabajo.Cells(fila, 14) = "Entregó"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 14), hoja_trabajo.Cells(fila + 1, 15)).Merge()

            hoja_trabajo.Cells(fila, 16) = "Recibió"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 16), hoja_trabajo.Cells(fila + 1, 17)).Merge()

            ' Fill, font colour, borders and centring are applied to the whole A–Q block of both
            ' title rows after all merges, so merged title cells are styled as one unit.
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).Interior.Color = RGB(31, 78, 121)
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).Font.ColorIndex = 2

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter


            ' Skips past both title rows, so the first data row is 13.
            fila = fila + 2

            ' Running totals for the totals row; pieces are summed as Integer and pounds as
            ' Decimal so fractional weights add without rounding.
            Dim piezas As Integer = 0
            Dim libras As Decimal = 0
            Dim recepcion As Integer = 0
            Dim RecepcionAnterior As String = ""
            Dim Index As Integer = 0


            Dim conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()

            ' Reads every sample-piece row dated within the range together with the Formula of its
            ' production presentation, reached through the packaging lot. BETWEEN makes both end
            ' dates inclusive, and the dates are passed as year-month-day strings.
            Dim comand As New SqlCommand("select pm.*, dpp.Formula from Piezas_Muestra PM " &
                                         " inner join Envazado_Lotes EL on Pm.Id_Envasado = EL.Id_Envasado " &
                                         " inner join Detalle_PresentacionesProduccion DPP on DPP.Id_DetallePresentacionProduccion = el.Id_PresentacionProduccion " &
                                                 " where Fecha between @FechaInicio and @FechaFin", conexion)
            comand.Parameters.AddWithValue("@FechaInicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            comand.Parameters.AddWithValue("@FechaFin", Format(DTHFin.Value, "yyyy-MM-dd"))

            ' The period is written to I10 once, whether or not any sample row is returned.
            hoja_trabajo.Cells(10, 9) = Format(FechaInicial, "dd/MM/yyyy") & " AL " & Format(FechaFinal, "dd/MM/yyyy")

            Dim consul As SqlDataReader = comand.ExecuteReader
            ' Each returned record fills exactly one sheet row from 13 downward, so three records
            ' land in rows 13, 14 and 15.
            While consul.Read
                ' The eighth column of the result (index 7, counted over PM's columns first) is
                ' read as the area name, and the check marks below depend on it.
                Dim Area As String = consul.Item(7)


                ' The formula text goes in the merged and wrapped A–E Producto cell.
                hoja_trabajo.Cells(fila, 1) = consul("Formula")
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 5)).Merge()
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 5)).WrapText = True
                If Presentacion.Length > 35 Then
                    hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 5)).RowHeight = 45
                Else
                    hoja_trabajo.Rows(fila).RowHeight = 30
                End If
                hoja_trabajo.Cells(fila, 6) = consul("Lote")
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 6), hoja_trabajo.Cells(fila, 7)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 6), hoja_trabajo.Cells(fila, 7)).Merge()

                hoja_trabajo.Cells(fila, 8) = consul("Presentacion")
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 8), hoja_trabajo.Cells(fila, 8)).Merge()

                hoja_trabajo.Cells(fila, 9) = consul("Piezas")
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 9), hoja_trabajo.Cells(fila, 9)).Merge()


                hoja_trabajo.Cells(fila, 10) = consul("Libras")
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 10), hoja_trabajo.Cells(fila, 10)).Merge()

                ' Exactly one of the I&D, Laboratorio and Otros columns gets a check mark and the
                ' other two get dashes. LABORATORIO, CONTROL CALIDAD and MICROBIOLOGIA all count
                ' as Laboratorio, and an area matching none of the listed names gets dashes in all
                ' three. Matching is exact, including case.
                If Area = "I+D" Then
                    hoja_trabajo.Cells(fila, 11) = "✓"
                    hoja_trabajo.Cells(fila, 12) = "---"
                    hoja_trabajo.Cells(fila, 13) = "---"
                ElseIf Area = "LABORATORIO" Or Area = "CONTROL CALIDAD" Or Area = "MICROBIOLOGIA" Then
                    hoja_trabajo.Cells(fila, 11) = "---"
                    hoja_trabajo.Cells(fila, 12) = "✓"
                    hoja_trabajo.Cells(fila, 13) = "---"
                ElseIf Area = "OTROS" Then
                    hoja_trabajo.Cells(fila, 11) = "---"
                    hoja_trabajo.Cells(fila, 12) = "---"
                    hoja_trabajo.Cells(fila, 13) = "✓"
                Else
                    hoja_trabajo.Cells(fila, 11) = "---"
                    hoja_trabajo.Cells(fila, 12) = "---"
                    hoja_trabajo.Cells(fila, 13) = "---"
                End If

                ' N–O and P–Q are merged per row here, and later re-merged into one tall block
                ' from row 13 down to the totals row.
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 14), hoja_trabajo.Cells(fila, 15)).Merge()
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 11), hoja_trabajo.Cells(fila, 13)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter

                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 16), hoja_trabajo.Cells(fila, 17)).Merge()

                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Cells.Font.Size = 14

                ' The row advances before the totals are added, so once the loop ends fila points
                ' at the first free row, which becomes the totals row.
                fila = fila + 1
                piezas = consul.Item("Piezas") + piezas
                libras = libras + consul.Item("Libras")
            End While
            conexion.Close()

            ' With no records in the range the totals row is row 13 and shows 0 pieces and 0
            ' pounds.
            hoja_trabajo.Cells(fila, 1) = "Total:"
            hoja_trabajo.Cells(fila, 9) = piezas
            hoja_trabajo.Cells(fila, 10) = libras

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            ' The totals-row cells that carry no total (B–E, F–G, H and K–M) are merged where
            ' needed and crossed with an up-diagonal line.
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 2), hoja_trabajo.Cells(fila, 5)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 2), hoja_trabajo.Cells(fila, 5)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 6), hoja_trabajo.Cells(fila, 7)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 6), hoja_trabajo.Cells(fila, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 8), hoja_trabajo.Cells(fila, 8)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous


            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 11), hoja_trabajo.Cells(fila, 13)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 11), hoja_trabajo.Cells(fila, 13)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous


            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 14), hoja_trabajo.Cells(fila, 15)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 16), hoja_trabajo.Cells(fila, 17)).Merge()


            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).WrapText = True

            ' Merges the Entregó (N–O) and Recibió (P–Q) columns from the first data row through
            ' the totals row into two tall cells. For data rows 13–15 and totals row 16 that is
            ' N13:O16 and P13:Q16.
            hoja_trabajo.Range(hoja_trabajo.Cells(13, 14), hoja_trabajo.Cells(fila, 15)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(13, 16), hoja_trabajo.Cells(fila, 17)).Merge()

            Dim rango As Microsoft.Office.Interop.Excel.Range

            ' The borders are redrawn over the new tall merged blocks so their outline stays
            ' continuous.
            rango = hoja_trabajo.Range(hoja_trabajo.Cells(13, 14), hoja_trabajo.Cells(fila, 17))
            rango.Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            rango.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Cells.Font.Size = 14

            '------------OBSERVACIONES-------------
            fila = fila + 3

            ' Three rows below the totals row; with totals in row 16 this label sits in row 19 and
            ' the two writing lines in rows 20 and 21.
            hoja_trabajo.Cells(fila, 1) = "Observaciones:"

            ' The two writing lines are merged across A–P and given 20-point height, with top,
            ' inner and bottom borders drawing the ruled lines.
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 1, 16)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 2, 1), hoja_trabajo.Cells(fila + 2, 16)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 2, 16)).RowHeight = 20
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 2, 16)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 2, 16)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 2, 16)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 1, 1), hoja_trabajo.Cells(fila + 2, 16)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 17)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 2, 1), hoja_trabajo.Cells(fila + 2, 17)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila + 2, 1), hoja_trabajo.Cells(fila + 2, 17)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila + 1, 17)).Cells.Font.Size = 14

            ' Six rows below the observations label, so 19 becomes 25. The lines in D–F and L–N
            ' are bottom borders that act as signature lines.
            fila = fila + 6

            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 4), hoja_trabajo.Cells(fila, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 12), hoja_trabajo.Cells(fila, 14)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            ' Two rows further down (27 in the running example) the Realizó and Revisó captions
            ' are merged under the same D–F and L–N spans as the signature lines.
            fila = fila + 2

            hoja_trabajo.Cells(fila, 5) = "Realizó"
            hoja_trabajo.Cells(fila, 13) = "Revisó"
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 4), hoja_trabajo.Cells(fila, 6)).Merge()
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 12), hoja_trabajo.Cells(fila, 14)).Merge()


            ' Centring and font size cover columns A–S of the caption row, beyond the Q width used
            ' by the rest of the report.
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 19)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            hoja_trabajo.Range(hoja_trabajo.Cells(fila, 1), hoja_trabajo.Cells(fila, 19)).Font.Size = 14

            '-------------------FIN FORMATO-------------------
            'Configuraciones para imprimir 
            hoja_trabajo.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
            ' With Zoom off, one page wide and no fixed page height, Excel scales the sheet to the
            ' page width and lets long lists run over as many pages as needed.
            hoja_trabajo.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
            hoja_trabajo.PageSetup.Zoom = False
            hoja_trabajo.PageSetup.FitToPagesTall = False 'Si se tiene mas de una hoja de impresión
            hoja_trabajo.PageSetup.FitToPagesWide = 1
            ' Interaction is restored before the keystrokes are sent, because Excel must accept
            ' input for Ctrl+P to open its print dialog.
            aplicacion_excel.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            aplicacion_excel.Interactive = True
            aplicacion_excel.SendKeys("^p")
            aplicacion_excel.SendKeys("{NUMLOCK}")
        Else
            ' On an inverted range only this error is shown; no Excel instance is started and no
            ' query runs.
            MessageBox.Show("La fecha de inicio no puede ser mayor a la fecha de fin. Favor de verificar los filtros.", "GalbeRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closes the form without building any report.
        Me.Close()
    End Sub
End Class
