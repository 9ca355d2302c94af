' Builds a printable transfer report in a new, visible Excel workbook when the print button is
' clicked, then sends the print shortcut to Excel. The handler draws a fixed title block, writes
' the folio from the form, and picks one of four detail tables by the transfer type shown in the
' combo box. Each matching record becomes one sheet row, and piece and pound totals are summed as
' the rows are written, then placed in a totals row below them. A single row cursor carries the
' position from section to section, so the signature-column merges, the observations box and the
' signature line all land relative to where the detail rows ended. Apart from the folio,
' observations and the detail data, every label and header value is a literal.
Partial Public Class FrmTraspasosPT
    Inherits Form

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click
        ' Renglon is the sheet-row cursor shared by every section below: it is set to 9 for the
        ' folio row, moves to 11 for the column headings and 12 for the first detail row, and
        ' after the detail loop it points just past the last row written.
        Dim Renglon = 6
        Dim renglon1 = 0
        Dim renglon2 = 0
        Dim cont = 1
        Dim subtotal As Decimal = 0.0
        Dim iva As Decimal = 0.0
        Dim iva2 As Decimal = 0.0
        Dim total As Decimal = 0.0

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        Dim xlbok As Microsoft.Office.Interop.Excel.Workbook
        Dim xlhoja1 As Microsoft.Office.Interop.Excel.Worksheet

        Dim descripcion = ""
        Dim hojas = ""
        Dim precio = 0
        Dim ShipCostWIVA As Decimal = 0.0
        Dim propina As Decimal = 0.0

        Dim entregaproducto = 0
        Dim recibeproducto As Decimal = 0.0
        Dim totalhrs As Integer = 0

        Dim subtotalhrs As Decimal = 0.0

        ' Folio receives the folio box text; the same value is written to the sheet and passed as
        ' the query parameter, so the report shows the transfer it actually read.
        Dim Folio = 0
        Dim Piezas = 0
        Dim Libras As Decimal = 0.0
        Dim ProduccionAChar = 0
        Dim Observaciones = ""

        ' Running totals for the detail loop: Totalpiezas sums the piece counts (column 5 of each
        ' record) and Totalpiezas1 sums the pound values (column 6); both start at zero, so a
        ' transfer with no records prints totals of 0.
        Dim Totalpiezas = 0
        Dim TotalLibras As Decimal = 0.0
        Dim Totalpiezas1 As Decimal = 0
        Dim Mermas = 0

        ' Starts a new Excel instance through COM interop and shows it; the handler never saves,
        ' closes or quits it, so the user is left with the open workbook after printing.
        xlapp = New Microsoft.Office.Interop.Excel.Application
        xlapp.Visible = True
        xlbok = xlapp.Workbooks.Add
        ' Worksheets.Add inserts a fresh sheet and makes it the active one, which matters because
        ' the print keystroke at the end acts on whatever sheet is active.
        xlhoja1 = xlbok.Worksheets.Add

        ' The sheet ends up named REPORTE, the later of these two assignments.
        xlhoja1.Name = "ENTRADAS"
        xlhoja1.Name = "REPORTE"


        'Fusionamos y agregamos el diseño a la hoja de excel

        xlhoja1.Range("B2:C7").Merge()
        ' Title block spans B2:M7: B2:C7 is the merged logo cell, D2:M3 the name banner, D4:J5 and
        ' K4:M5 the document title and address, and rows 6 and 7 five two-column label/value
        ' pairs.
        xlhoja1.Range("D2:M3").Merge()
        ' The VB RGB function packs red, green and blue into the integer order Excel's Color
        ' property expects, so the triple can be used as written.
        xlhoja1.Range("D2:M3").Interior.Color = RGB(0, 102, 0) 'VERDE OSCURO
        ' ColorIndex 2 is white in Excel's default palette, giving light text on the dark banner
        ' fill.
        xlhoja1.Range("D2:M3").Font.ColorIndex = 2 'COLOR DE LA LETRA
        xlhoja1.Range("D4:J5").Merge()
        xlhoja1.Range("K4:M5").Merge()
        xlhoja1.Range("D6:E6").Merge()
        xlhoja1.Range("F6:G6").Merge()
        xlhoja1.Range("H6:I6").Merge()
        xlhoja1.Range("J6:K6").Merge()
        xlhoja1.Range("L6:M6").Merge()
        xlhoja1.Range("D7:E7").Merge()
        xlhoja1.Range("F7:G7").Merge()
        xlhoja1.Range("H7:I7").Merge()
        xlhoja1.Range("J7:K7").Merge()
        xlhoja1.Range("L7:M7").Merge()
        ' Cells(2, 2) to Cells(7, 13) is B2:M7, the whole title block, so every merged area above
        ' gets an outline and wrapped text.
        xlhoja1.Range(xlhoja1.Cells(2, 2), xlhoja1.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        xlhoja1.Range(xlhoja1.Cells(2, 2), xlhoja1.Cells(7, 13)).WrapText = True


        'Font de la letra
        xlhoja1.Range("D2:M7").Font.Name = "Arial"

        xlhoja1.Range("D2:M3").Value = "ALIMENTOS EJEMPLO SA"
        xlhoja1.Range("D2:M3").Font.Bold = True
        xlhoja1.Range("D2:M3").Font.Italic = True
        xlhoja1.Range("D2:M3").Font.Size = 20
        xlhoja1.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter


        ' The headline and address are literals; changing the report title or address means
        ' editing these strings.
        xlhoja1.Range("D4:J5").Value = "BIT- 45 REPROCESO ENVIADO A PRODUCCIÓN"
        xlhoja1.Range("D4:J5").Font.Size = 12
        xlhoja1.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("K4:M5").Font.Name = "Arial Narrow"
        xlhoja1.Range("K4:M5").Value = "Calle Ejemplo No.1 Col. Centro C.P. 00000 Ciudad Ejemplo"
        xlhoja1.Range("K4:M5").Font.Size = 12
        xlhoja1.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' Row 6 holds labels and row 7 the values directly below them, each in the same merged
        ' pair of columns; all of them, the page count included, are fixed strings rather than
        ' values read from the form or database.
        xlhoja1.Range("D6:E6").Value = "Fecha de Emision:"
        xlhoja1.Range("D6:E6").Font.Size = 12
        xlhoja1.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("F6:G6").Value = "Ultima Emision:"
        xlhoja1.Range("F6:G6").Font.Size = 12
        xlhoja1.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("H6:I6").Value = "Núm. de Revisión:"
        xlhoja1.Range("H6:I6").Font.Size = 12
        xlhoja1.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("J6:K6").Value = "PRODUCTO"
        xlhoja1.Range("J6:K6").Font.Size = 12
        xlhoja1.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("L6:M6").Value = "Pagina:"
        xlhoja1.Range("L6:M6").Font.Size = 12
        xlhoja1.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("D7:E7").Value = "08/10/19"
        xlhoja1.Range("D7:E7").Font.Size = 12
        xlhoja1.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("F7:G7").Value = "06/07/2020"
        xlhoja1.Range("F7:G7").Font.Size = 12
        xlhoja1.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("H7:I7").Value = "01"
        xlhoja1.Range("H7:I7").Font.Size = 12
        xlhoja1.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("J7:K7").Value = "Guacamole"
        xlhoja1.Range("J7:K7").Font.Size = 12
        xlhoja1.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        xlhoja1.Range("L7:M7").Value = "1 de 1"
        xlhoja1.Range("L7:M7").Font.Size = 12
        xlhoja1.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' Embeds the logo over the merged B2:C7 area: msoFalse for LinkToFile and msoCTrue for
        ' SaveWithDocument store a copy inside the workbook, and the last four numbers are left,
        ' top, width and height in points. If the image file cannot be opened, AddPicture raises
        ' an error and the handler stops with only the title block drawn.
        xlhoja1.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)
        'TITULO REPORTE

        Renglon = 9

        ' Folio row 9 puts the label in L and the value in N, each merged with the next column, so
        ' this row reaches column O, one column past the title block.
        Folio = TxtFolio.Text
        xlhoja1.Cells(Renglon, 12) = "Folio:"
        xlhoja1.Cells(Renglon, 14) = Folio
        xlhoja1.Cells(Renglon, 12).Interior.Color = RGB(218, 238, 243)
        xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
        xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()
        xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        ' xlVAlignCenter has the same numeric value as Excel's horizontal center constant, so
        ' assigning it to HorizontalAlignment centers the text.
        xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

        Renglon = Renglon + 2
        xlhoja1.Cells(Renglon, 1) = "Fecha Traspaso"
        xlhoja1.Cells(Renglon, 2) = "Presentacion"
        xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
        xlhoja1.Cells(Renglon, 5) = "Codigo"
        xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
        xlhoja1.Cells(Renglon, 7) = "Lote"
        xlhoja1.Cells(Renglon, 8) = "N° Piezas"
        xlhoja1.Cells(Renglon, 9) = "Libras"
        xlhoja1.Cells(Renglon, 10) = "Entrego"
        xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()
        xlhoja1.Cells(Renglon, 12) = "Recibio"
        xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
        xlhoja1.Cells(Renglon, 14) = "Verifico"
        xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()

        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Interior.Color = RGB(218, 238, 243)
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter 'POSICION HORIZONTAL
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter 'POSICION VERTICAL


        ' Detail rows start at 12; the block merges after the branches hard-code that same 12, so
        ' moving the headings means changing both places.
        Renglon = Renglon + 1
        Dim Cant As Integer = 0
        Dim Lot As Decimal = 0

        ' The four branches run the same steps and differ only in the detail table queried; if the
        ' combo text matches none of them, no records or totals are written and Renglon stays at
        ' 12.
        If CmbTipoTraspaso.Text = "REPROCESO" Then

            Dim cone As New SqlClient.SqlConnection
            ' conection is not declared in this handler; it supplies the connection string used by
            ' every branch.
            cone.ConnectionString = conection
            cone.Open()

            ' SELECT * is read by ordinal below, so each detail table must keep code,
            ' presentation, lot, pieces and pounds at positions 2 to 6; adding or reordering
            ' columns shifts what lands in each cell.
            Dim cmd6 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPT where Id_Traspaso = @Id_Traspaso", cone)
            ' AddWithValue infers the parameter's SQL type from the value held in Folio.
            cmd6.Parameters.AddWithValue("@Id_Traspaso", Folio)
            Dim dr6 As SqlClient.SqlDataReader
            dr6 = cmd6.ExecuteReader

            ' One sheet row per detail record, in the order the reader returns them; the query has
            ' no ORDER BY, so the server decides that order.
            While dr6.Read

                ' codigopresentacion, Presentacion and lote are not local to this handler, so they
                ' still hold the last record's values after the loop. Cant and Lot are typed, so a
                ' NULL in column 5 or 6 makes the implicit conversion throw.
                codigopresentacion = dr6.Item(2)
                Presentacion = dr6.Item(3)
                lote = dr6.Item(4)
                Cant = dr6.Item(5)
                Lot = dr6.Item(6)

                ' The date comes from the form's FechaSalida control, not from the record, so
                ' every detail row shows the same date.
                Dim Fecha2 As String = FechaSalida.Value
                ' Cuts the converted string by position: characters 4-5 go to hora, 1-2 to dia and
                ' 7-10 to año, so a day-first string shaped DD/MM/YYYY hh:mm:ss is written as
                ' MM/DD/YYYY. The conversion follows the current culture's date format, and a
                ' different format yields a different rearrangement.
                Dim hora As String = Mid(Fecha2, 4, 2)
                Dim dia As String = Mid(Fecha2, 1, 2)
                Dim año As String = Mid(Fecha2, 7, 4)

                xlhoja1.Cells.Item(Renglon, 1) = hora & "/" & dia & "/" & año

                xlhoja1.Cells.Item(Renglon, 2) = Presentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
                xlhoja1.Cells.Item(Renglon, 5) = codigopresentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
                ' A leading apostrophe makes Excel store the lot as text, keeping leading zeros
                ' and stopping it from being read as a number or date.
                xlhoja1.Cells.Item(Renglon, 7) = "'" & lote
                xlhoja1.Cells.Item(Renglon, 8) = Cant
                xlhoja1.Cells.Item(Renglon, 9) = Lot

                ' These per-row merges are later covered by the larger merges after the branches,
                ' which join J:K, L:M and N:O from row 12 down to the totals row.
                xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()

                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

                ' Advanced on every record, so once the loop ends Renglon is the first empty row,
                ' which is where the totals row goes.
                Renglon = Renglon + 1

                ' Worked example: records with pieces 10 and 5 and pounds 12.5 and 7.25 leave
                ' Totalpiezas at 15 and Totalpiezas1 at 19.75.
                Totalpiezas = Cant + Totalpiezas
                Totalpiezas1 = Totalpiezas1 + Lot

            End While

            ' The reader streams from this connection, so it is closed only after the loop has
            ' consumed every record.
            cone.Close()

            ' Totals row: label in A, sums under the pieces and pounds columns, and the same B:D,
            ' E:F and J:K merges used by the detail rows.
            xlhoja1.Cells(Renglon, 1) = "Total:"
            xlhoja1.Cells.Item(Renglon, 8) = Totalpiezas
            xlhoja1.Cells.Item(Renglon, 9) = Totalpiezas1

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()

            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

            ' Diagonal-down lines mark B:D, E:F, G and J:K as cells that hold no value in the
            ' totals row.
            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 7), xlhoja1.Cells(Renglon, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            ' Moves one past the totals row; the merges after the If use Renglon - 1 to reach back
            ' to it.
            Renglon = Renglon + 1

        ElseIf CmbTipoTraspaso.Text = "REPROCESO 2" Then

            ' Same steps as the REPROCESO branch, reading Detalle_TraspasosPTReproceso2 instead;
            ' the same column positions 2 to 6 are assumed.
            Dim cone As New SqlClient.SqlConnection
            cone.ConnectionString = conection
            cone.Open()

            Dim cmd6 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPTReproceso2 where Id_Traspaso = @Id_Traspaso", cone)
            cmd6.Parameters.AddWithValue("@Id_Traspaso", Folio)
            Dim dr6 As SqlClient.SqlDataReader
            dr6 = cmd6.ExecuteReader

            While dr6.Read

                codigopresentacion = dr6.Item(2)
                Presentacion = dr6.Item(3)
                lote = dr6.Item(4)
                Cant = dr6.Item(5)
                Lot = dr6.Item(6)

                Dim Fecha2 As String = FechaSalida.Value
                Dim hora As String = Mid(Fecha2, 4, 2)
                Dim dia As String = Mid(Fecha2, 1, 2)
                Dim año As String = Mid(Fecha2, 7, 4)

                xlhoja1.Cells.Item(Renglon, 1) = hora & "/" & dia & "/" & año

                xlhoja1.Cells.Item(Renglon, 2) = Presentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
                xlhoja1.Cells.Item(Renglon, 5) = codigopresentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
                xlhoja1.Cells.Item(Renglon, 7) = "'" & lote
                xlhoja1.Cells.Item(Renglon, 8) = Cant
                xlhoja1.Cells.Item(Renglon, 9) = Lot

                xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()

                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

                Renglon = Renglon + 1

                Totalpiezas = Cant + Totalpiezas
                Totalpiezas1 = Totalpiezas1 + Lot

            End While

            cone.Close()

            xlhoja1.Cells(Renglon, 1) = "Total:"
            xlhoja1.Cells.Item(Renglon, 8) = Totalpiezas
            xlhoja1.Cells.Item(Renglon, 9) = Totalpiezas1

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()

            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 7), xlhoja1.Cells(Renglon, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            Renglon = Renglon + 1

        ElseIf CmbTipoTraspaso.Text = "PULPA" Then

            ' Same steps as the REPROCESO branch against Detalle_TraspasosPTPulpa; the same column
            ' positions 2 to 6 are assumed.
            Dim cone As New SqlClient.SqlConnection
            cone.ConnectionString = conection
            cone.Open()

            Dim cmd6 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosPTPulpa where Id_Traspaso = @Id_Traspaso", cone)
            cmd6.Parameters.AddWithValue("@Id_Traspaso", Folio)
            Dim dr6 As SqlClient.SqlDataReader
            dr6 = cmd6.ExecuteReader

            While dr6.Read

                codigopresentacion = dr6.Item(2)
                Presentacion = dr6.Item(3)
                lote = dr6.Item(4)
                Cant = dr6.Item(5)
                Lot = dr6.Item(6)

                Dim Fecha2 As String = FechaSalida.Value
                Dim hora As String = Mid(Fecha2, 4, 2)
                Dim dia As String = Mid(Fecha2, 1, 2)
                Dim año As String = Mid(Fecha2, 7, 4)

                xlhoja1.Cells.Item(Renglon, 1) = hora & "/" & dia & "/" & año

                xlhoja1.Cells.Item(Renglon, 2) = Presentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
                xlhoja1.Cells.Item(Renglon, 5) = codigopresentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
                xlhoja1.Cells.Item(Renglon, 7) = "'" & lote
                xlhoja1.Cells.Item(Renglon, 8) = Cant
                xlhoja1.Cells.Item(Renglon, 9) = Lot

                xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()

                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

                Renglon = Renglon + 1

                Totalpiezas = Cant + Totalpiezas
                Totalpiezas1 = Totalpiezas1 + Lot

            End While

            cone.Close()

            xlhoja1.Cells(Renglon, 1) = "Total:"
            xlhoja1.Cells.Item(Renglon, 8) = Totalpiezas
            xlhoja1.Cells.Item(Renglon, 9) = Totalpiezas1

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()

            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 7), xlhoja1.Cells(Renglon, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            Renglon = Renglon + 1

        ElseIf CmbTipoTraspaso.Text = "PIEZAS SOBRANTES" Then

            ' Same steps again against Detalle_TraspasosSobrantesPT; totals and layout are
            ' identical to the other branches.
            Dim cone As New SqlClient.SqlConnection
            cone.ConnectionString = conection
            cone.Open()

            Dim cmd6 As New SqlClient.SqlCommand("SELECT * FROM Detalle_TraspasosSobrantesPT where Id_Traspaso = @Id_Traspaso", cone)
            cmd6.Parameters.AddWithValue("@Id_Traspaso", Folio)
            Dim dr6 As SqlClient.SqlDataReader
            dr6 = cmd6.ExecuteReader

            While dr6.Read

                codigopresentacion = dr6.Item(2)
                Presentacion = dr6.Item(3)
                lote = dr6.Item(4)
                Cant = dr6.Item(5)
                Lot = dr6.Item(6)

                Dim Fecha2 As String = FechaSalida.Value
                Dim hora As String = Mid(Fecha2, 4, 2)
                Dim dia As String = Mid(Fecha2, 1, 2)
                Dim año As String = Mid(Fecha2, 7, 4)

                xlhoja1.Cells.Item(Renglon, 1) = hora & "/" & dia & "/" & año

                xlhoja1.Cells.Item(Renglon, 2) = Presentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
                xlhoja1.Cells.Item(Renglon, 5) = codigopresentacion
                xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
                xlhoja1.Cells.Item(Renglon, 7) = "'" & lote
                xlhoja1.Cells.Item(Renglon, 8) = Cant
                xlhoja1.Cells.Item(Renglon, 9) = Lot

                xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 12), xlhoja1.Cells(Renglon, 13)).Merge()
                xlhoja1.Range(xlhoja1.Cells(Renglon, 14), xlhoja1.Cells(Renglon, 15)).Merge()

                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

                Renglon = Renglon + 1

                Totalpiezas = Cant + Totalpiezas
                Totalpiezas1 = Totalpiezas1 + Lot

            End While

            cone.Close()

            xlhoja1.Cells(Renglon, 1) = "Total:"
            xlhoja1.Cells.Item(Renglon, 8) = Totalpiezas
            xlhoja1.Cells.Item(Renglon, 9) = Totalpiezas1

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Merge()
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Merge()

            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon, 15)).WrapText = True

            xlhoja1.Range(xlhoja1.Cells(Renglon, 2), xlhoja1.Cells(Renglon, 4)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 5), xlhoja1.Cells(Renglon, 6)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 7), xlhoja1.Cells(Renglon, 7)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            xlhoja1.Range(xlhoja1.Cells(Renglon, 10), xlhoja1.Cells(Renglon, 11)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

            Renglon = Renglon + 1

        End If


        ' Merges each signature pair into one tall cell from the first detail row to the totals
        ' row. Example: with three records the data fills rows 12-14, totals go on 15, Renglon is
        ' 16, so J12:K15, L12:M15 and N12:O15 each become one cell. Those columns hold no values
        ' in any of these rows, so merging discards nothing. With no branch matched, Renglon - 1
        ' is 11 and the ranges reach up into the heading row.
        xlhoja1.Range(xlhoja1.Cells(12, 10), xlhoja1.Cells(Renglon - 1, 11)).Merge()
        xlhoja1.Range(xlhoja1.Cells(12, 12), xlhoja1.Cells(Renglon - 1, 13)).Merge()
        xlhoja1.Range(xlhoja1.Cells(12, 14), xlhoja1.Cells(Renglon - 1, 15)).Merge()

        xlhoja1.Range(xlhoja1.Cells(12, 12), xlhoja1.Cells(Renglon - 1, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous

        xlhoja1.Range(xlhoja1.Cells(12, 12), xlhoja1.Cells(Renglon - 1, 12)).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

        ' Leaves one blank row after the totals, then uses the next two rows for the observations
        ' box.
        Renglon = Renglon + 1

        ' The observations text comes straight from the form; A:O across two rows is merged into
        ' one wrapped cell, so long text wraps inside that box instead of spilling over.
        xlhoja1.Cells(Renglon, 1) = "Observaciones: " & TxtObservaciones.Text
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon + 1, 15)).Merge()
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon + 1, 15)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon + 1, 15)).Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        xlhoja1.Range(xlhoja1.Cells(Renglon, 1), xlhoja1.Cells(Renglon + 1, 15)).WrapText = True

        ' The signature line sits two rows below the box's second row, leaving one blank row.
        ' Continuing the example above: box on rows 17-18, signatures on row 20 in columns B, F
        ' and K.
        Renglon = Renglon + 3
        xlhoja1.Cells(Renglon, 2) = "Realizo :___________________________"
        xlhoja1.Cells(Renglon, 6) = "Revisó:___________________________"
        xlhoja1.Cells(Renglon, 11) = "Verifico:___________________________"

        'orientacon de la hoja e impresion

        xlhoja1.PageSetup.Zoom = False
        ' With Zoom set to False just above, Excel applies the fit-to-page settings: one page
        ' wide, so all fifteen columns print across, while FitToPagesTall = False lets the report
        ' run onto as many pages as its length needs.
        xlhoja1.PageSetup.FitToPagesTall = False
        xlhoja1.PageSetup.FitToPagesWide = 1

        ' Returns Excel to a usable state, since the user is handed the open window along with the
        ' print dialog.
        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        xlapp.Interactive = True

        'CODIGO PARA IMPRIMIR LO DE EXCEL
        xlapp.SendKeys("^p")

        ' Sent after the Ctrl+P keystroke above. Excel's SendKeys delivers keys to the active
        ' application, so the print dialog opens on the active REPORTE sheet only if Excel has
        ' focus when the keys are processed.
        xlapp.SendKeys("{NUMLOCK}")

        xlapp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        xlapp.Interactive = True

    End Sub
End Class
