' Builds a printable Excel sheet for one product exit and then opens Excel's print dialog on it.
' The click handler starts Excel, adds a workbook and a sheet, and copies the picker date into
' Fecha. It then picks one of four layouts by the exact text of TxtConcepto: waste, leftover
' pieces, reprocess or 100% pulp. Each layout writes its header block and looks up from SQL Server
' whether the exit is organic, by following joins back to the reception. It then lists the exit's
' detail rows, using referenciaInteger as the exit id, and ends with observation and signature
' rows. Row is the cursor that moves down the sheet, so each block sits where the previous one
' stopped, apart from a few fixed row numbers that depend on the header rows above keeping their
' count.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class SalidasPT
    Inherits Form


    ''' <summary>
    ''' Handles the print button by building the whole sheet in one pass. Every write goes to the
    ''' single worksheet added below, and cells are addressed as 1-based (row, column) pairs as
    ''' Excel uses them. Each branch declares its own running sums and connections inside its block,
    ''' so totals start from zero on every click and no database state carries over between prints.
    ''' </summary>
    Private Sub BtnImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnImprimir.Click
        ' Row starts at 6 here, but every branch sets it to 9 before writing, so this starting
        ' value never reaches a cell.
        Dim Row As Integer = 6
        Dim ContadorFilas As Integer = 0
        Dim Reng As Integer = 0
        Dim ColumA As Integer = 1
        Dim LibrasTotales As Decimal = 0.0
        Dim piezasTotales As Decimal = 0.0
        Dim PiezasTotales2 As Decimal = 0.0
        Dim LibrasTotales2 As Decimal = 0.0
        Dim objApp_Minimizado As Microsoft.Office.Interop.Excel.Application
        Dim objBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim ruta As String = ""
        Dim objHojas_de_trabajo As Microsoft.Office.Interop.Excel.Worksheet
        Dim c_Ruta As String = ""
        Dim contador As Integer = 0
        Dim piezas As Decimal = 0.0
        Dim Libras As Decimal = 0.0
        Dim Variable1 As Integer = 0
        Dim Piezas1 As Integer = 0
        Dim Piezas3 As Integer = 0
        Dim Libras22 As Decimal = 0.0
        Dim Variable2 As Integer = 0
        Dim Libras11 As Decimal = 0.0
        Dim Piezas11 As Integer = 0
        Dim Piezas41 As Integer = 0
        Dim Piezas31 As Integer = 0
        Dim Libras31 As Decimal = 0.0
        Dim Producto As String = ""

        Dim produccion As Decimal = 0.0
        Dim producción2 As Decimal = 0.0
        ' Excel is started and made visible before any data is read, so the user watches the sheet
        ' fill in. Nothing in this handler closes the workbook or quits Excel, so it stays open
        ' after the handler returns.
        objApp_Minimizado = New Microsoft.Office.Interop.Excel.Application
        objApp_Minimizado.Visible = True
        ' Workbooks.Add creates the workbook, and Worksheets.Add then inserts a new sheet into it
        ' and makes that sheet the active one. All later writes go through objHojas_de_trabajo, so
        ' this is the only sheet the layouts fill.
        objBooks = objApp_Minimizado.Workbooks.Add
        objHojas_de_trabajo = objBooks.Worksheets.Add
        'Completar todos los datos de todas los formularios
        Fecha = FechaSalida.Value


        ' The concept text must match one of the four strings exactly, including case and spacing.
        ' If none matches, no branch runs and the visible workbook stays empty. Fecha, just taken
        ' from FechaSalida, is the date every type lookup below filters on.
        If TxtConcepto.Text = "SALIDA DESECHOPT" Then
            ' Waste layout, 14 columns wide. The header call receives the sheet and this form's
            ' titles and layout numbers. Row is set to 9 right after it, so this layout's own rows
            ' begin at row 10 whatever the header wrote.
            Encabezado_SGCI_V2(objHojas_de_trabajo, "SALIDA DE DESECHO", 2, "SALIDA DE DESECHO", "VFF-PRT-REG-010", "08/10/2019", "29/12/2025", "05", 1, 1, 65, 25) 'ENCABEZADOS DE EXCEL

            Row = 9

            'Mensaje instructivo para el usuario
            Row = Row + 1
            ' Row 10 carries the instruction text, merged across columns 1 to 14, which is the
            ' width the whole waste table uses.
            objHojas_de_trabajo.Cells(Row, 1) = "Llenar los espacios con la información solicitada cada vez que se deseche alguna pieza y colocar la palabra orgánico o convencional según sea el tipo de producto que se va a desechar."
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            'DATOS ESPECIFICOS POR FORMULARIO 

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' Row 12 holds the folio: the label sits in column 13, right-aligned against the folio
            ' number from TxtFolio in column 14. Only the number cell gets a border.
            Row = Row + 2
            'LLamando  al folio de la salida pt desecho
            objHojas_de_trabajo.Cells(Row, 14) = TxtFolio.Text
            objHojas_de_trabajo.Cells(Row, 13) = "FOLIO:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 13)).HorizontalAlignment = Excel.Constants.xlRight
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous


            ' Row 14 is the first header. The label spans columns 1 to 6 on a blue fill with white
            ' text (ColorIndex 2), and columns 7 to 14 become one merged cell that later receives
            ' Organico or Convencional.
            Row = Row + 2

            'PRIMER ENCABEZADO
            objHojas_de_trabajo.Cells(Row, 2) = "Tipo de producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Font.ColorIndex = 2
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Generando mensaje automático
            Dim Organico As Integer = 0
            ' The type lookup uses a connection of its own. It is opened here and closed as soon
            ' as the reader is done, before the detail query opens another one.
            Dim Cn As New SqlConnection
            Cn.ConnectionString = conection
            Cn.Open()
            ' The type is looked up by the exit date and by referenciaInteger, so it comes from the
            ' exit being printed. TOP 1 without ORDER BY does not fix which detail row of that exit
            ' it is. The left joins keep detail rows that cannot
            ' be traced to a reception, and isnull turns their missing Organico into 0.
            Dim cm As New SqlCommand("select top 1 isnull(Organico,'0') as 'organico'   " & _
                                    "from Detalle_SalidaPTDesecho DS " & _
                                    "inner join SalidaPTDesecho S " & _
                                    "on DS.Id_SalidaPTDesecho = S.Id_SalidaPTDesecho " & _
                                   "left Join Piezas_Desecho  PD " & _
                                   "on DS.Id_PiezasDesecho = PD.Id_Desecho " & _
                                   "left join Envazado_Lotes EL " & _
                                   "on el.Id_Envasado = PD.Id_Envasado " & _
                                   "left join Detalle_PresentacionesPiezas DPP " & _
                                   "on dpp.Id_PresentacionProduccion = el.Id_PresentacionProduccion   " & _
                                   "left join Detalle_PresentacionesProduccion DPP2 " & _
                                   "on dpp2.Id_DetallePresentacionProduccion = dpp.Id_PresentacionProduccion  " & _
                                   "left join LotesAguacateMezcladora LA " & _
                                   "on La.id_DetallePresentacionProduccion = DPP2.Id_DetallePresentacionProduccion " & _
                                   "left join Reciba R " & _
                                   "on r.Lote_REC = la.LoteUsado " & _
                                   "where " & _
                                   " S.Fecha=@Fecha and S.Id_SalidaPTDesecho = @Id", Cn)
            ' The date goes in as a yyyy-MM-dd string and the id as referenciaInteger, so both
            ' must match the same SalidaPTDesecho row. If the picker date differs from the stored
            ' exit date, no row comes back and the type falls to its default.
            cm.Parameters.AddWithValue("@Fecha", Format(Fecha, "yyyy-MM-dd"))
            cm.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim dr As SqlDataReader
            dr = cm.ExecuteReader
            ' TOP 1 returns at most one row, so this loop assigns Organico at most once. With no
            ' row, Organico keeps its initial 0.
            While dr.Read
                Organico = dr!Organico
            End While
            ' Closing the connection also ends the reader opened on it, which is not closed on its
            ' own.
            Cn.Close()

            ' The Integer is compared with the string "1". A stored 1 prints Organico in the
            ' merged value cell of row 14. Any other value, including the 0 left when nothing
            ' matched, prints Convencional.
            If Organico = "1" Then
                objHojas_de_trabajo.Cells(Row, 7) = "Organico"

            Else
                objHojas_de_trabajo.Cells(Row, 7) = "Convencional"
            End If

            'SEGUNDO ENCABEZADO

            Row = Row + 1
            ' Row 15 is the column header. Producto spans columns 2 to 4, and Entregó, Recibió and
            ' Comentarios each span two columns. That gives the 14-column grid the detail and
            ' total rows below follow.
            objHojas_de_trabajo.Cells(Row, 1) = "Fecha de Salida"
            objHojas_de_trabajo.Cells(Row, 2) = "Producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
            objHojas_de_trabajo.Cells(Row, 5) = "Lote"
            objHojas_de_trabajo.Cells(Row, 6) = "Presentación"
            ' Column F is widened for Presentación. The WrapText and 30-point row height set below
            ' let the other headings break onto two lines inside their blue cells.
            objHojas_de_trabajo.Range("F:F").ColumnWidth = 13

            objHojas_de_trabajo.Cells(Row, 7) = "N° Piezas"
            objHojas_de_trabajo.Cells(Row, 8) = "Libras"
            objHojas_de_trabajo.Cells(Row, 9) = "Entregó"

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()

            objHojas_de_trabajo.Cells(Row, 11) = "Recibió"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
            objHojas_de_trabajo.Cells(Row, 13) = "Comentarios"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Font.ColorIndex = 2
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).RowHeight = 30

            'DATOS 

            Row = Row + 1
            ' Row is now 16, the first detail row. The merges after the loop start at row 16 on
            ' that basis. SumaRecorte collects pieces and SumaLibras pounds over every listed row.
            Dim SumaRecorte As Integer = 0
            Dim SumaLibras As Decimal = 0.0
            Dim con As Integer = 0
            Dim Dias As String = ""

            'Detalle Recorte
            Dim Cx As New SqlConnection
            ' The detail list opens a second connection, so the type lookup's connection is
            ' already closed by this point.
            Cx.ConnectionString = conection
            Cx.Open()

            ' SELECT * returns the detail table's columns in table order, and the loop reads them
            ' by position. A reordered or newly inserted column in Detalle_SalidaPTDesecho would
            ' shift every value on the sheet.
            Dim CmM As New SqlCommand("SELECT * FROM Detalle_SalidaPTDesecho where Id_SalidaPTDesecho = @Id", Cx)
            ' referenciaInteger picks the exit whose detail is listed, the same exit the type label
            ' above was chosen from.
            CmM.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim resultadoP As SqlDataReader = CmM.ExecuteReader
            ' Each result row becomes one sheet row. Result column 2 goes under Producto, 4 is the
            ' lot, 5 the pieces, 6 the pounds and 3 the presentation. lote and Presentacion are
            ' not declared in this handler, so they still hold the last row's values after the
            ' loop.
            While resultadoP.Read = True
                Dias = resultadoP.Item(2)
                lote = resultadoP.Item(4)
                Piezas1 = resultadoP.Item(5)
                Libras11 = resultadoP.Item(6)
                Presentacion = resultadoP.Item(3)

                ' Column A's width is set on every pass. With no detail rows it is never set.
                objHojas_de_trabajo.Columns("A").ColumnWidth = 17

                ' The date column repeats the picker date on every row rather than a stored one.
                ' It is spelled with the full month name of the current culture.
                objHojas_de_trabajo.Cells(Row, 1) = Format(FechaSalida.Value, "dd-MMMM-yy")
                objHojas_de_trabajo.Cells(Row, 2) = Dias
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
                ' The leading apostrophe makes Excel keep the lot as text, so it is not turned
                ' into a number or a date and any leading zeros survive. Excel does not display
                ' the apostrophe in the cell.
                objHojas_de_trabajo.Cells(Row, 5) = "'" & lote
                objHojas_de_trabajo.Cells(Row, 6) = Presentacion
                objHojas_de_trabajo.Cells(Row, 7) = Piezas1
                objHojas_de_trabajo.Cells(Row, 8) = Libras11
                ' Columns 9 to 14 are merged in pairs on each row. After the loop these pairs are
                ' merged again into tall blocks that cover the whole list.
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                'Incrementando fila para generar otra
                Row = Row + 1
                ' Row advances before the sums are taken, so after the loop Row is one past the
                ' last detail row, which is where the totals go. For example, rows with 3 and 5
                ' pieces and 10.5 and 12.25 pounds give totals of 8 and 22.75.
                SumaRecorte = Piezas1 + SumaRecorte
                SumaLibras = SumaLibras + Libras11
            End While
            Cx.Close()

            ' The totals row puts pieces under column 7 and pounds under column 8. Diagonal lines
            ' are drawn through the Producto, Lote and Presentación cells, which carry no total.
            objHojas_de_trabajo.Cells(Row, 1) = "Total:"
            objHojas_de_trabajo.Cells(Row, 7) = SumaRecorte
            objHojas_de_trabajo.Cells(Row, 8) = SumaLibras
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 5), objHojas_de_trabajo.Cells(Row, 5)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 6)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' These merges run from row 16, the first detail row, down to the totals row. Each of
            ' Entregó, Recibió and Comentarios becomes one tall cell for the whole list. With two
            ' detail rows (16 and 17), the totals sit on 18 and the blocks cover 16 to 18. With
            ' none, Row stays 16, the totals take that row and each block is a single row.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            ' The Comentarios block gets a diagonal over its whole height, and the part on the
            ' totals row is drawn a second time.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 13), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            ' The full table from row 16 through the totals row is bordered and wrapped in one
            ' call. This also reaches the newly merged blocks.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True

            ' Row + 2 leaves one blank row between the totals and the observations.
            Row = Row + 2

            ' Observaciones takes three full-width merged rows: the title row and two writing
            ' rows. Each gets a bottom line, and the two writing rows also get a diagonal.
            objHojas_de_trabajo.Cells(Row, 1) = "Observaciones:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' Row + 7 leaves space for handwritten signatures. The underlined spans at columns 2
            ' to 4, 6 to 9 and 11 to 13 are the signature lines, and their labels go two rows
            ' lower. Continuing the two-row example, the observations fill 20 to 22, the lines
            ' fall on 27 and the labels on 29.
            Row = Row + 7

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 9)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

            Row = Row + 2

            ' Realizó, Validó and Revisó sit under the three lines. Each is merged over the same
            ' columns as its line, so the label centres beneath it.
            objHojas_de_trabajo.Cells(Row, 2) = "Realizó"
            objHojas_de_trabajo.Cells(Row, 7) = "Validó"
            objHojas_de_trabajo.Cells(Row, 12) = "Revisó"

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 9)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Para que no sobre salga el excel a la hora de imprimir
            objHojas_de_trabajo.PageSetup.Zoom = False
            ' With Zoom set to False, the FitToPages settings take effect. FitToPagesWide 1
            ' squeezes the 14 columns onto one page across, and FitToPagesTall False lets the
            ' sheet run onto as many pages down as it needs.
            objHojas_de_trabajo.PageSetup.FitToPagesTall = False
            objHojas_de_trabajo.PageSetup.FitToPagesWide = 1

            ' Excel is left interactive with the normal cursor, so the user can work with the
            ' sheet. SendKeys then passes Ctrl+P, which opens the print dialog, followed by a Num
            ' Lock key press, both as if typed into Excel.
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
            objApp_Minimizado.SendKeys("^p")
            objApp_Minimizado.SendKeys("{NUMLOCK}")
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True


        ElseIf TxtConcepto.Text = "SALIDA PIEZAS SOBRANTES" Then
            ' Leftover pieces layout, 17 columns wide with a two-row column header. It has no
            ' instruction row, no folio and no totals row.
            Encabezado_SGCI_V2(objHojas_de_trabajo, "SALIDA DE PIEZAS SOBRANTES", 2, "SALIDA DE PRODUCTO", "VFF-PRT-REG-011", "06/07/2019", "29/12/2025", "05", 1, 1, 65, 25)

            Row = 9
            ' The body again starts at row 10, whatever the header call wrote above it.
            Row = Row + 1

            ' Row 10 holds two label-and-value pairs: Tipo de producto in columns 1 to 2 with its
            ' value area merged over 3 to 6, and Fecha in 7 to 8 with its value area merged over 9
            ' to 17.
            objHojas_de_trabajo.Cells(Row, 1) = "Tipo de producto:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 3), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Font.ColorIndex = 2

            objHojas_de_trabajo.Cells(Row, 7) = "Fecha:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Font.ColorIndex = 2


            ' This call paints columns 1 to 8 blue with white text in one go, the value area 3 to
            ' 6 included.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 8)).Interior.Color = RGB(31, 78, 121) 'Primer encabezado
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 8)).Font.ColorIndex = 2

            ' The border and centring cover all 17 columns of row 10, both value areas included.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Generando mensaje automático
            Dim Organico As Integer = 0
            ' As in the waste layout, the type lookup opens its own connection and closes it
            ' before the detail query runs.
            Dim Cx As New SqlConnection
            Cx.ConnectionString = conection
            Cx.Open()
            ' This is the same lookup by date and exit as in the waste layout, run over the
            ' leftover-pieces tables. isnull turns a missing Organico into 0.
            Dim Cm As New SqlCommand("select top 1 isnull(Organico,'0') as 'organico'   " & _
                                    "from Detalle_SalidaPT DS " & _
                                    "inner join SalidaPT S " & _
                                    "on DS.Id_SalidaPT = S.Id_SalidaPT " & _
                                   "left Join Piezas_Sobrantes  PD " & _
                                   "on DS.id_piezassobrantes = PD.id_piezassobrantes " & _
                                   "left join Envazado_Lotes EL " & _
                                   "on el.Id_Envasado = PD.Id_Envasado " & _
                                   "left join Detalle_PresentacionesPiezas DPP " & _
                                   "on dpp.Id_PresentacionProduccion = el.Id_PresentacionProduccion   " & _
                                   "left join Detalle_PresentacionesProduccion DPP2 " & _
                                   "on dpp2.Id_DetallePresentacionProduccion = dpp.Id_PresentacionProduccion  " & _
                                   "left join LotesAguacateMezcladora LA " & _
                                   "on La.id_DetallePresentacionProduccion = DPP2.Id_DetallePresentacionProduccion " & _
                                   "left join Reciba R " & _
                                   "on r.Lote_REC = la.LoteUsado " & _
                                   "where " & _
                                   " S.Fecha=@Fecha and S.Id_SalidaPT = @Id", Cx)
            ' The filters match the waste lookup: the yyyy-MM-dd date and referenciaInteger must
            ' both match one SalidaPT row, or Organico stays 0.
            Cm.Parameters.AddWithValue("@Fecha", Format(Fecha, "yyyy-MM-dd"))
            Cm.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim dr As SqlDataReader
            dr = Cm.ExecuteReader
            ' TOP 1 gives at most one row, so Organico is set once at most.
            While dr.Read
                Organico = dr!Organico
            End While
            Cx.Close()

            If Organico = "1" Then
                objHojas_de_trabajo.Cells(Row, 9) = "Organico"

            Else
                objHojas_de_trabajo.Cells(Row, 9) = "Convencional"
            End If

            ' Rows 11 and 12 form the column header. Single headings are merged down both rows.
            ' Área spans columns 11 to 13 on row 11 and splits into I&D, Laboratorio and Otros on
            ' row 12, one column per destination.
            Row = Row + 1

            objHojas_de_trabajo.Cells(Row, 1) = "Producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 5)).Merge()
            objHojas_de_trabajo.Cells(Row, 6) = "Lote"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row + 1, 7)).Merge()

            objHojas_de_trabajo.Cells(Row, 8) = "Presentación"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 8), objHojas_de_trabajo.Cells(Row + 1, 8)).Merge()

            objHojas_de_trabajo.Cells(Row, 9) = "Piezas"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row + 1, 9)).Merge()

            objHojas_de_trabajo.Cells(Row, 10) = "Libras"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 10), objHojas_de_trabajo.Cells(Row + 1, 10)).Merge()

            objHojas_de_trabajo.Cells(Row, 11) = "Área"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Merge()
            objHojas_de_trabajo.Cells(Row + 1, 11) = "I&D"
            objHojas_de_trabajo.Cells(Row + 1, 12) = "Laboratorio"
            objHojas_de_trabajo.Cells(Row + 1, 13) = "Otros"

            objHojas_de_trabajo.Cells(Row, 14) = "Entregó"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row + 1, 15)).Merge()

            objHojas_de_trabajo.Cells(Row, 16) = "Recibió"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 16), objHojas_de_trabajo.Cells(Row + 1, 17)).Merge()

            ' Both header rows get the same blue fill, white text, borders and centring, so the
            ' merged headings look like one band.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Interior.Color = RGB(31, 78, 121) 'Segundo encabezado
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Font.ColorIndex = 2

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter


            ' Row + 2 steps past both header rows, so the first detail row is 13, the row the
            ' merges after the loop start from.
            Row = Row + 2

            Dim sCx As New SqlConnection
            sCx.ConnectionString = conection
            sCx.Open()
            ' The exit header is joined to its detail rows, so each result row carries the exit's
            ' Fecha alongside the item's fields. They are read by name, except Destino.
            Dim Cz As New SqlCommand("SELECT * FROM salidapt S inner join Detalle_SalidaPT DS on S.Id_SalidaPT = DS.Id_SalidaPT  where DS.Id_SalidaPT =  @Id", sCx)
            Cz.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim rz As SqlDataReader
            rz = Cz.ExecuteReader
            While rz.Read
                ' Destino is read by position 3 of the joined column list, which starts with the
                ' SalidaPT columns because of SELECT *. Adding or moving a column in that table
                ' changes what lands here.
                Dim Destino As String = rz.Item(3)
                ' Row 10, column 9 is the date value cell. It is rewritten with the stored exit
                ' Fecha on every pass, and every row of one exit carries the same header date.
                objHojas_de_trabajo.Cells(10, 9) = Format(rz!Fecha, "yyyy-MM-dd")

                ' Producto fills columns 1 to 5 and Lote columns 6 to 7, matching the header
                ' merges. The one-cell merges on columns 8, 9 and 10 leave those cells as they
                ' are.
                objHojas_de_trabajo.Cells(Row, 1) = rz!Producto
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 5)).Merge()
                objHojas_de_trabajo.Cells(Row, 6) = rz!Lote
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 7)).Merge()

                objHojas_de_trabajo.Cells(Row, 8) = rz!Presentacion
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 8), objHojas_de_trabajo.Cells(Row, 8)).Merge()

                objHojas_de_trabajo.Cells(Row, 9) = rz!Piezas
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 9)).Merge()
                objHojas_de_trabajo.Cells(Row, 10) = rz!Libras
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 10), objHojas_de_trabajo.Cells(Row, 10)).Merge()

                ' Destino puts a check in one of the three area columns and dashes in the other
                ' two. A value other than I+D, LABORATORIO or OTROS leaves all three cells empty.
                ' The heading shows I&D, but the data is matched against I+D.
                If Destino = "I+D" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "✓"
                    objHojas_de_trabajo.Cells(Row, 12) = "---"
                    objHojas_de_trabajo.Cells(Row, 13) = "---"
                ElseIf Destino = "LABORATORIO" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "---"
                    objHojas_de_trabajo.Cells(Row, 12) = "✓"
                    objHojas_de_trabajo.Cells(Row, 13) = "---"
                ElseIf Destino = "OTROS" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "---"
                    objHojas_de_trabajo.Cells(Row, 12) = "---"
                    objHojas_de_trabajo.Cells(Row, 13) = "✓"
                End If
                ' Entregó and Recibió are merged in column pairs per row. After the loop they are
                ' merged again into one block each.
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row, 15)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 16), objHojas_de_trabajo.Cells(Row, 17)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' Row moves to the next sheet row, so after the loop it points one past the last
                ' detail row.
                Row = Row + 1
            End While
            sCx.Close()

            ' Row 13 is the first detail row here: 10 holds the type and date line, 11 and 12 the
            ' two-row header, then +2. After the loop Row points one past the last detail row, so
            ' Row - 1 is the last one. Three detail rows end with Row = 16 and merge rows 13 to
            ' 15. With no detail rows this block is skipped.
            If Row > 13 Then
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row - 1, 15)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 16), objHojas_de_trabajo.Cells(Row - 1, 17)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row - 1, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row - 1, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End If

            ' Row + 1 leaves one blank row before the observations, since this layout has no
            ' totals row. Three detail rows end with Row at 16, so the observations fill 17 to 19,
            ' the signature lines fall on 23 and the labels on 25.
            Row = Row + 1
            objHojas_de_trabajo.Cells(Row, 1) = "Observaciones:"
            ' The observation title and two writing rows are merged over all 17 columns. Bottom
            ' lines go under the title and the last writing row, and the last row also gets a
            ' diagonal.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' Row + 6 places the two signature lines under columns 4 to 6 and 13 to 15. Row + 2
            ' then holds their Realizó and Revisó labels, merged over the same spans.
            Row = Row + 6

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 4), objHojas_de_trabajo.Cells(Row, 6)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 15)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

            Row = Row + 2

            objHojas_de_trabajo.Cells(Row, 4) = "Realizó"
            objHojas_de_trabajo.Cells(Row, 13) = "Revisó"

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 4), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 15)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Para que no sobre salga el excel a la hora de imprimir
            objHojas_de_trabajo.PageSetup.Zoom = False
            ' The page fit matches the waste layout: the 17 columns go onto one page across, with
            ' no limit on pages down.
            objHojas_de_trabajo.PageSetup.FitToPagesTall = False
            objHojas_de_trabajo.PageSetup.FitToPagesWide = 1

            ' The hand-off to Excel's print dialog matches the waste layout: the cursor is reset,
            ' the sheet made interactive, then Ctrl+P and Num Lock are sent.
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
            objApp_Minimizado.SendKeys("^p")
            objApp_Minimizado.SendKeys("{NUMLOCK}")
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True

        ElseIf TxtConcepto.Text = "SALIDA REPROCESO" Then
            ' Reprocess layout. It follows the leftover pieces structure of 17 columns and a
            ' two-row header, reads from the reprocess tables and adds a totals row under the
            ' details.
            Encabezado_SGCI_V2(objHojas_de_trabajo, "SALIDA DE REPROCESO", 2, "SALIDA DE PRODUCTO", "VFF-PRT-REG-011", "06/07/2019", "29/12/2025", "05", 1, 1, 65, 25)

            Row = 9
            ' The body starts at row 10, leaving the header call's rows untouched.
            Row = Row + 1

            ' Row 10 repeats the two label-and-value pairs of the leftover pieces layout: type in
            ' 1 to 2 with its value in 3 to 6, and date in 7 to 8 with its value in 9 to 17.
            objHojas_de_trabajo.Cells(Row, 1) = "Tipo de producto:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 3), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 2)).Font.ColorIndex = 2

            objHojas_de_trabajo.Cells(Row, 7) = "Fecha:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 8)).Font.ColorIndex = 2

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Generando mensaje automático
            Dim Organico As Integer = 0
            ' The type lookup has its own connection, closed before the detail list opens another.
            Dim Cx As New SqlConnection
            Cx.ConnectionString = conection
            Cx.Open()
            ' This join chain is shorter: each detail row links to Reproceso, which points
            ' straight at Detalle_PresentacionesProduccion, then on through the mixer lots to the
            ' reception. Every join after the header is a left join, so detail rows that cannot be
            ' traced still match, and isnull turns their Organico into 0.
            Dim Cm As New SqlCommand("select top 1 isnull(Organico,'0')  as 'organico' " & _
                                         " from Detalle_SalidaPTReproceso DS" & _
                                         " inner join SalidaPTReproceso S" & _
                                         " on DS.Id_SalidaPTReproceso = S.Id_SalidaPTReproceso" & _
                                         " left Join Reproceso  Re" & _
                                         " on DS.id_piezasReproceso = Re.id_Reproceso  " & _
                                         " left join Detalle_PresentacionesProduccion DPP2" & _
                                         " on dpp2.Id_DetallePresentacionProduccion = re.Id_PresentacionProduccion " & _
                                         " left join LotesAguacateMezcladora LA" & _
                                         " on La.id_DetallePresentacionProduccion = DPP2.Id_DetallePresentacionProduccion" & _
                                         " left join Reciba R" & _
                                         " on r.Lote_REC = la.LoteUsado" & _
                                         " where  S.Fecha=@Fecha and S.Id_SalidaPTReproceso = @Id", Cx)
            ' The stored exit date and referenciaInteger must both match one SalidaPTReproceso
            ' row. Without a match, the label defaults to Convencional.
            Cm.Parameters.AddWithValue("@Fecha", Format(Fecha, "yyyy-MM-dd"))
            Cm.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim dr As SqlDataReader
            dr = Cm.ExecuteReader
            While dr.Read
                Organico = dr!Organico
            End While
            Cx.Close()

            ' Here the type label goes into column 3, the merged value area beside Tipo de
            ' producto. A stored 1 gives Organico and anything else gives Convencional.
            If Organico = "1" Then
                objHojas_de_trabajo.Cells(Row, 3) = "Organico"

            Else
                objHojas_de_trabajo.Cells(Row, 3) = "Convencional"
            End If

            ' Rows 11 and 12 repeat the two-row column header, with Área split into its three
            ' destination columns on row 12.
            Row = Row + 1

            objHojas_de_trabajo.Cells(Row, 1) = "Producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 5)).Merge()
            objHojas_de_trabajo.Cells(Row, 6) = "Lote"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row + 1, 7)).Merge()

            objHojas_de_trabajo.Cells(Row, 8) = "Presentación"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 8), objHojas_de_trabajo.Cells(Row + 1, 8)).Merge()
            ' Column H, which holds Presentación in this layout, is widened so its heading and
            ' values fit the cell.
            objHojas_de_trabajo.Range("H:H").ColumnWidth = 13

            objHojas_de_trabajo.Cells(Row, 9) = "Piezas"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row + 1, 9)).Merge()

            objHojas_de_trabajo.Cells(Row, 10) = "Libras"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 10), objHojas_de_trabajo.Cells(Row + 1, 10)).Merge()

            objHojas_de_trabajo.Cells(Row, 11) = "Área"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Merge()
            objHojas_de_trabajo.Cells(Row + 1, 11) = "I&D"
            objHojas_de_trabajo.Cells(Row + 1, 12) = "Laboratorio"
            objHojas_de_trabajo.Cells(Row + 1, 13) = "Otros"

            objHojas_de_trabajo.Cells(Row, 14) = "Entregó"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row + 1, 15)).Merge()

            objHojas_de_trabajo.Cells(Row, 16) = "Recibió"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 16), objHojas_de_trabajo.Cells(Row + 1, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Interior.Color = RGB(31, 78, 121) 'Segundo encabezado
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Font.ColorIndex = 2

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            ' The first detail row is 13 again, the start of the merges after the loop.
            Row = Row + 2

            ' Sumapiezas2 and SumaLibras2 start at zero on each print and add up every listed row.
            Dim Sumapiezas2 As Integer = 0
            Dim SumaLibras2 As Decimal = 0.0
            Dim sCx As New SqlConnection
            sCx.ConnectionString = conection
            sCx.Open()
            ' Header and detail are joined, so each result row has the exit Fecha and the item
            ' fields. SELECT * puts the SalidaPTReproceso columns first.
            Dim Cz As New SqlCommand("SELECT * FROM salidaptReproceso S inner join Detalle_SalidaPTReproceso DS on S.Id_SalidaPTReproceso = DS.Id_SalidaPTReproceso  where DS.Id_SalidaPTReproceso =  @Id", sCx)
            Cz.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim rz As SqlDataReader
            rz = Cz.ExecuteReader
            While rz.Read
                ' Destino again comes from position 3 of the joined column list, so the column
                ' order of SalidaPTReproceso decides what is read.
                Dim Destino As String = rz.Item(3)
                ' The date value cell in row 10 gets the stored exit date, rewritten with the same
                ' value on every pass.
                objHojas_de_trabajo.Cells(10, 9) = Format(rz!Fecha, "yyyy-MM-dd")

                objHojas_de_trabajo.Cells(Row, 1) = rz!Producto
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 5)).Merge()
                objHojas_de_trabajo.Cells(Row, 6) = rz!Lote
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 7)).Merge()

                objHojas_de_trabajo.Cells(Row, 8) = rz!Presentacion
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 8), objHojas_de_trabajo.Cells(Row, 8)).Merge()

                objHojas_de_trabajo.Cells(Row, 9) = rz!Piezas
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 9)).Merge()
                objHojas_de_trabajo.Cells(Row, 10) = rz!Libras
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 10), objHojas_de_trabajo.Cells(Row, 10)).Merge()

                ' One area column gets a check and the other two dashes. Any Destino outside the
                ' three matched values leaves all three blank.
                If Destino = "I+D" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "✓"
                    objHojas_de_trabajo.Cells(Row, 12) = "---"
                    objHojas_de_trabajo.Cells(Row, 13) = "---"
                ElseIf Destino = "LABORATORIO" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "---"
                    objHojas_de_trabajo.Cells(Row, 12) = "✓"
                    objHojas_de_trabajo.Cells(Row, 13) = "---"
                ElseIf Destino = "OTROS" Then
                    objHojas_de_trabajo.Cells(Row, 11) = "---"
                    objHojas_de_trabajo.Cells(Row, 12) = "---"
                    objHojas_de_trabajo.Cells(Row, 13) = "✓"
                End If
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row, 15)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 16), objHojas_de_trabajo.Cells(Row, 17)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter

                ' Row moves on before the sums are taken, so after the loop it is the totals row,
                ' right under the last detail.
                Row = Row + 1

                ' The sums add the row just written. For example, rows with 4 and 6 pieces and 8.5
                ' and 11 pounds give totals of 10 and 19.5.
                Sumapiezas2 = rz!Piezas + Sumapiezas2
                SumaLibras2 = SumaLibras2 + rz!Libras
            End While
            sCx.Close()

            ' The totals row puts pieces under column 9 and pounds under column 10. Diagonals mark
            ' the Producto, Lote, Presentación and area cells that carry no total.
            objHojas_de_trabajo.Cells(Row, 1) = "Total:"
            objHojas_de_trabajo.Cells(Row, 9) = Sumapiezas2
            objHojas_de_trabajo.Cells(Row, 10) = SumaLibras2
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 5)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 5)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 7)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 7)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 8), objHojas_de_trabajo.Cells(Row, 8)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row, 15)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 16), objHojas_de_trabajo.Cells(Row, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).WrapText = True

            ' These merges run from row 13 down to the totals row, so Entregó and Recibió each
            ' become one tall block covering the list and its totals. With two detail rows (13 and
            ' 14), the totals sit on 15 and the blocks cover 13 to 15. With none, the totals take
            ' row 13 and each block is a single row.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row, 15)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 16), objHojas_de_trabajo.Cells(Row, 17)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row, 17)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(13, 14), objHojas_de_trabajo.Cells(Row, 17)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

            ' Row + 2 leaves one blank row, and the observation title carries fixed text.
            ' Continuing the two-row example, the observations fill 17 to 19, the signature lines
            ' fall on 23 and the labels on 25.
            Row = Row + 2

            objHojas_de_trabajo.Cells(Row, 1) = "Observaciones: SALIDA POR DESECHO"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 17)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 2, 17)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' Row + 6 places the two signature lines under columns 4 to 6 and 13 to 15, and Row +
            ' 2 holds their labels below them.
            Row = Row + 6

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 4), objHojas_de_trabajo.Cells(Row, 6)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 15)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

            Row = Row + 2

            objHojas_de_trabajo.Cells(Row, 4) = "Realizó"
            objHojas_de_trabajo.Cells(Row, 13) = "Revisó"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 4), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 15)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 17)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter


            'Para que no sobre salga el excel a la hora de imprimir
            objHojas_de_trabajo.PageSetup.Zoom = False
            ' The page setup and print hand-off below match the other layouts: one page across,
            ' any number down, then Ctrl+P.
            objHojas_de_trabajo.PageSetup.FitToPagesTall = False
            objHojas_de_trabajo.PageSetup.FitToPagesWide = 1

            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
            objApp_Minimizado.SendKeys("^p")
            objApp_Minimizado.SendKeys("{NUMLOCK}")
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
        ElseIf TxtConcepto.Text = "SALIDA PULPA 100%" Then
            ' 100% pulp layout. It repeats the waste layout row for row: the header, folio, type
            ' row 14 and column header 15 all sit at the same rows. That keeps the first detail
            ' row at 16, which the fixed merges after the loop depend on.
            Encabezado_SGCI_V2(objHojas_de_trabajo, "SALIDA DE PULPA 100%", 2, "SALIDA DE DESECHO", "VFF-PRT-REG-010", "08/10/2019", "29/12/2025", "05", 1, 1, 65, 25) 'ENCABEZADOS DE EXCEL

            Row = 9

            'Mensaje instructivo para el usuario
            Row = Row + 1
            ' Row 10 holds the instruction text, merged across the 14 table columns.
            objHojas_de_trabajo.Cells(Row, 1) = "Llenar los espacios con la información solicitada cada vez que se deseche alguna pieza y coloar la palabra orgánico o convencional según sea el tipo de producto que se va a desechar."
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            'DATOS ESPECIFICOS POR FORMULARIO 

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' Row 12 holds the folio from TxtFolio in column 14, with its right-aligned label in
            ' column 13.
            Row = Row + 2
            'LLamando  al folio de la salida pt desecho
            objHojas_de_trabajo.Cells(Row, 14) = TxtFolio.Text
            objHojas_de_trabajo.Cells(Row, 13) = "FOLIO:"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 13)).HorizontalAlignment = Excel.Constants.xlRight
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 14), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous


            ' Row 14 is the type header: the label spans columns 1 to 6, and columns 7 to 14 are
            ' merged for the Organico or Convencional value.
            Row = Row + 2

            'PRIMER ENCABEZADO
            objHojas_de_trabajo.Cells(Row, 2) = "Tipo de producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 7), objHojas_de_trabajo.Cells(Row, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 6)).Font.ColorIndex = 2
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Generando mensaje automático
            Dim Organico As Integer = 0
            ' The type lookup opens its own connection and closes it before the detail query.
            Dim Cx As New SqlConnection
            Cx.ConnectionString = conection
            Cx.Open()
            ' Unlike the other lookups, every join here is inner, and Organico comes straight from
            ' the reception. A detail row counts only if it links through Reproceso_Pulpa and
            ' Produccion to a Reciba row. When nothing links, no row comes back and the label
            ' defaults to Convencional.
            Dim Cm As New SqlCommand("select TOP 1 R.Organico from Detalle_SalidaPTPulpa as DSPTP" & _
                        " INNER JOIN SalidaPTPulpa AS SPTP" & _
                        " ON DSPTP.Id_SalidaPTPulpa= SPTP.Id_SalidaPTPulpa" & _
                        " INNER JOIN  Reproceso_Pulpa AS RP" & _
                        " ON RP.Id_PulpaReproceso=DSPTP.Id_PulpaReproceso" & _
                        " INNER JOIN Produccion AS P" & _
                        " on RP.Id_Produccion=P.Folio_Produccion" & _
                        " inner join Reciba as R" & _
                        " on P.Id_Reciba=R.Id_Reciba" & _
                        " where SPTP.Fecha= @Fecha and SPTP.Id_SalidaPTPulpa = @Id", Cx)
            ' The stored exit date and referenciaInteger must both match the same SalidaPTPulpa
            ' row.
            Cm.Parameters.AddWithValue("@Fecha", Format(Fecha, "yyyy-MM-dd"))
            Cm.Parameters.AddWithValue("@Id", referenciaInteger)

            Dim dr As SqlDataReader
            dr = Cm.ExecuteReader
            ' TOP 1 means at most one assignment. With no row, Organico keeps 0.
            While dr.Read
                Organico = dr!Organico
            End While
            Cx.Close()

            ' A stored 1 prints Organico in the merged value cell, and any other value prints
            ' Convencional.
            If Organico = "1" Then
                objHojas_de_trabajo.Cells(Row, 7) = "Organico"

            Else
                objHojas_de_trabajo.Cells(Row, 7) = "Convencional"
            End If

            'SEGUNDO ENCABEZADO

            Row = Row + 1
            ' Row 15 is the column header, laid out exactly as in the waste layout so the detail
            ' and total rows share its 14-column grid.
            objHojas_de_trabajo.Cells(Row, 1) = "Fecha de Salida"
            objHojas_de_trabajo.Cells(Row, 2) = "Producto"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
            objHojas_de_trabajo.Cells(Row, 5) = "Lote"
            objHojas_de_trabajo.Cells(Row, 6) = "Presentación"
            objHojas_de_trabajo.Range("F:F").ColumnWidth = 13
            objHojas_de_trabajo.Cells(Row, 7) = "N° Piezas"
            objHojas_de_trabajo.Cells(Row, 8) = "Libras"
            objHojas_de_trabajo.Cells(Row, 9) = "Entregó"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()

            objHojas_de_trabajo.Cells(Row, 11) = "Recibió"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
            objHojas_de_trabajo.Cells(Row, 13) = "Comentarios"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Interior.Color = RGB(31, 78, 121)
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Font.ColorIndex = 2
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).RowHeight = 30


            'DATOS 

            Row = Row + 1
            ' Row is 16 here, the first detail row. SumaRecorte and SumaLibras gather the pieces
            ' and pounds of every listed row.
            Dim SumaRecorte As Integer = 0
            Dim SumaLibras As Decimal = 0.0
            Dim con As Integer = 0
            Dim Dias As String = ""

            'Detalle Recorte
            Dim Cx2 As New SqlConnection
            Cx2.ConnectionString = conection
            Cx2.Open()

            ' SELECT * is read by position 2 to 6, as in the waste layout. Detalle_SalidaPTPulpa
            ' must keep that column order for the right fields to reach each column.
            Dim Cm2 As New SqlCommand("SELECT * FROM Detalle_SalidaPTPulpa where Id_SalidaPTPulpa = @Id", Cx2)
            Cm2.Parameters.AddWithValue("@Id", referenciaInteger)
            Dim resultadoP As SqlDataReader = Cm2.ExecuteReader
            ' Each result row becomes one sheet row: result column 2 goes under Producto, 4 is the
            ' lot, 5 the pieces, 6 the pounds and 3 the presentation.
            While resultadoP.Read = True
                Dias = resultadoP.Item(2)
                lote = resultadoP.Item(4)
                Piezas1 = resultadoP.Item(5)
                Libras11 = resultadoP.Item(6)
                Presentacion = resultadoP.Item(3)

                objHojas_de_trabajo.Columns("A").ColumnWidth = 17


                ' The date column repeats the picker date with the full month name, not a date
                ' read from the table.
                objHojas_de_trabajo.Cells(Row, 1) = Format(FechaSalida.Value, "dd-MMMM-yy")
                objHojas_de_trabajo.Cells(Row, 2) = Dias
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
                ' The apostrophe makes Excel store the lot as text, so it is not converted to a
                ' number or a date.
                objHojas_de_trabajo.Cells(Row, 5) = "'" & lote
                objHojas_de_trabajo.Cells(Row, 6) = Presentacion
                objHojas_de_trabajo.Cells(Row, 7) = Piezas1
                objHojas_de_trabajo.Cells(Row, 8) = Libras11
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True
                objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                'Incrementando fila para generar otra
                Row = Row + 1
                ' The sums are taken after Row moves on, so after the loop Row is the totals row,
                ' right below the last detail row.
                SumaRecorte = Piezas1 + SumaRecorte
                SumaLibras = SumaLibras + Libras11
            End While


            Cx2.Close()

            ' Totals go under columns 7 and 8, with diagonals through the Producto, Lote and
            ' Presentación cells.
            objHojas_de_trabajo.Cells(Row, 1) = "Total:"
            objHojas_de_trabajo.Cells(Row, 7) = SumaRecorte
            objHojas_de_trabajo.Cells(Row, 8) = SumaLibras
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 5), objHojas_de_trabajo.Cells(Row, 5)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 6)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' These merges run from row 16 to the totals row, making Entregó, Recibió and
            ' Comentarios tall blocks over the whole list. With no detail rows, Row is 16 and each
            ' block is a single row.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 9), objHojas_de_trabajo.Cells(Row, 10)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 11), objHojas_de_trabajo.Cells(Row, 12)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 13), objHojas_de_trabajo.Cells(Row, 14)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 13), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 13), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous
            ' One call borders and wraps the whole table from row 16 through the totals, merged
            ' blocks included.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(16, 1), objHojas_de_trabajo.Cells(Row, 14)).WrapText = True


            ' Row + 2 leaves a blank row before the observations, whose title carries fixed text.
            ' Three merged full-width rows follow, with bottom lines and a diagonal across the two
            ' writing rows.
            Row = Row + 2

            objHojas_de_trabajo.Cells(Row, 1) = "Observaciones: SALIDA POR DESECHO"
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Merge()

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 1, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlContinuous 'Para generar linea horizontal
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 2, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row + 1, 1), objHojas_de_trabajo.Cells(Row + 2, 14)).Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlContinuous

            ' Row + 7 places the three signature lines at columns 2 to 4, 6 to 9 and 11 to 13. Row
            ' + 2 holds Realizó, Validó and Revisó, merged over the same spans.
            Row = Row + 7

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 9)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous

            Row = Row + 2

            objHojas_de_trabajo.Cells(Row, 2) = "Realizó"
            objHojas_de_trabajo.Cells(Row, 7) = "Validó"
            objHojas_de_trabajo.Cells(Row, 12) = "Revisó"

            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 2), objHojas_de_trabajo.Cells(Row, 4)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 6), objHojas_de_trabajo.Cells(Row, 9)).Merge()
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 11), objHojas_de_trabajo.Cells(Row, 13)).Merge()
            ' Centring here covers columns 1 to 13, the span of the three signature labels.
            objHojas_de_trabajo.Range(objHojas_de_trabajo.Cells(Row, 1), objHojas_de_trabajo.Cells(Row, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Para que no sobre salga el excel a la hora de imprimir
            objHojas_de_trabajo.PageSetup.Zoom = False
            ' One page across and any number down, as in the other layouts, before the print
            ' dialog is opened.
            objHojas_de_trabajo.PageSetup.FitToPagesTall = False
            objHojas_de_trabajo.PageSetup.FitToPagesWide = 1

            ' The cursor is reset and Excel made interactive, then Ctrl+P and Num Lock are sent to
            ' Excel to open the print dialog on the finished sheet.
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
            objApp_Minimizado.SendKeys("^p")
            objApp_Minimizado.SendKeys("{NUMLOCK}")
            objApp_Minimizado.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            objApp_Minimizado.Interactive = True
        End If
    End Sub
End Class
