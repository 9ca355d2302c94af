' Builds a printable corrective-maintenance work order in a new Excel workbook for the record
' whose Id is typed in TxtIDMantenimiento. The click handler starts Excel and hands the new sheet
' to Encabezado_SGCI for the heading. It then reads the Mantenimiento_Correctivo row joined with
' its department and writes each field into a fixed grid of merged cells between columns 2 and 13.
' After the reader loop it adds a signature block, a confidentiality note and page setup, then
' opens Excel's print dialog. The Finally block gives Excel back to the user and closes the reader
' and connection, even when a query or Excel call throws.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmMantenimientoCorrectivo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays the whole form out on one sheet in top-to-bottom row order. The sheet is left open in
    ''' Excel and is not saved here. An exception from the query or from Excel propagates to the
    ''' caller after the Finally block has run.
    ''' </summary>
    Private Sub BtnExportar_Click(sender As Object, e As EventArgs) Handles BtnExportar.Click
        Dim rowsColums As Integer = 9
        Dim aplicacionExcel As Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet
        Dim GridColor1 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 197, 224, 179)
        Dim GridColor2 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 191, 191, 191)

        ' Excel is started before the Try, so aplicacionExcel is already set when the Finally
        ' block touches it. If starting Excel fails, nothing else runs and there is no connection
        ' to close.
        aplicacionExcel = New Excel.Application()
        ' Excel is shown at once, so the user watches the sheet fill. The window passes through
        ' the minimized state and ends maximized.
        aplicacionExcel.Visible = True
        aplicacionExcel.WindowState = Excel.XlWindowState.xlMinimized
        aplicacionExcel.WindowState = Excel.XlWindowState.xlMaximized
        ' While Interactive is False the user cannot click or type into the sheet being built.
        ' Both this lock and the wait cursor are undone before the keystrokes at the end, and
        ' again in Finally.
        aplicacionExcel.Cursor = Excel.XlMousePointer.xlWait
        aplicacionExcel.Interactive = False
        ' Workbooks.Add creates a workbook with its default sheets. Worksheets.Add then inserts
        ' one more sheet and makes it active. hoja is that inserted sheet, and every later call
        ' writes into it.
        libro = aplicacionExcel.Workbooks.Add
        hoja = libro.Worksheets.Add
        ' ActiveWindow settings apply to the sheet currently shown in it. Gridlines are hidden on
        ' hoja only because Worksheets.Add has just made it active; moving this line above the Add
        ' would hide them on a default sheet instead.
        aplicacionExcel.ActiveWindow.DisplayGridlines = False

        ' Activating each Excel window in turn leaves the last one enumerated in front.
        For Each w As Excel.Window In aplicacionExcel.Windows
            w.Activate()
        Next
        ' The heading is delegated to Encabezado_SGCI with fixed literal arguments. Everything the
        ' handler writes itself starts at row 10.
        Encabezado_SGCI(hoja, "ORDEN DE TRABAJO", 2, "ORDEN DE TRABAJO MANTENIMIENTO CORRECTIVO", "605", "26 abril 2021", "01", "Mantenimiento", 1, 1, 65, 30)
        ' Legend row telling the reader to mark ✔ for yes, ✘ for no and N/A when a question does
        ' not apply. It spans the full form width, columns 2 to 13, which every banner and
        ' full-width field below also uses.
        hoja.Cells(10, 2) = "Para respuestas de preguntas colocar:    ✔    cuando la respuesta sea un 𝐒𝐈,     ✘  cuando la respuesta sea un 𝐍𝐎    o    𝐍/𝐀: No aplica"
        ' The merge keeps the text because it sits in (10,2), the upper-left cell of the range.
        ' Centring is then set on the merged range.
        hoja.Range(hoja.Cells(10, 2), hoja.Cells(10, 13)).Merge()
        hoja.Range(hoja.Cells(10, 2), hoja.Cells(10, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        '****************Mantenimiento correctivo**************
        Dim Conexion As New SqlConnection
        ' dr starts as Nothing, so the Finally block can tell whether ExecuteReader was reached
        ' before it tries to close the reader.
        Dim dr As SqlDataReader = Nothing
        ' The Try has no Catch. On any SQL or Excel failure, the partly filled sheet stays open
        ' and the exception rethrows once Finally has restored Excel and closed the data objects.
        Try
        ' The connection string is taken from conection.
        Conexion.ConnectionString = conection
        Conexion.Open()
        ' select * returns all Mantenimiento_Correctivo columns followed by those of
        ' Catalogo_Departamentos. Every field below is read by ordinal, so adding, removing or
        ' reordering a column in either table shifts the numbers. dr(27), shown as the department,
        ' lies beyond every other ordinal read here. Because of the inner join, a record whose
        ' department has no catalogue match returns no row.
        Dim Cmd As New SqlCommand(" select * from Mantenimiento_Correctivo MC   inner join Catalogo_Departamentos CD   on MC.Id_Departamento=CD.Id_Departamento  where MC.Id_Mantenimiento_Correctivo = @Id ", Conexion)
        ' The text box string is passed as a parameter, and the server converts it for the
        ' comparison with the Id column. An Id with no matching record gives no row.
        Cmd.Parameters.AddWithValue("@Id", TxtIDMantenimiento.Text)
        dr = Cmd.ExecuteReader
        ' The body runs once per returned row. With no row, only the legend, signature block and
        ' footer are produced. With several rows, each one rewrites the same cells, so the last
        ' row read wins.
        While dr.Read = True
            ' Section banners are black with white bold text across columns 2 to 13. The same
            ' pattern repeats at rows 36 and 44.
            hoja.Cells(12, 2) = "Mantenimiento correctivo"
            hoja.Range(hoja.Cells(12, 2), hoja.Cells(12, 13)).Merge()
            hoja.Range(hoja.Cells(12, 2), hoja.Cells(12, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(12, 2), hoja.Cells(12, 13)).Interior.Color = Color.Black
            hoja.Range(hoja.Cells(12, 2), hoja.Cells(12, 13)).Font.Color = Color.White
            hoja.Range(hoja.Cells(12, 2), hoja.Cells(12, 13)).Font.Bold = True
            ' Rows set to 5 points are thin spacers between field rows. For example, row 14 holds
            ' the dates, row 15 is a gap and rows 16 to 17 hold the requester and department. Each
            ' row in this list must stay a gap, or a field written there would be squeezed to 5
            ' points high.
            hoja.Rows(13).RowHeight = 5
            hoja.Rows(15).RowHeight = 5
            hoja.Rows(18).RowHeight = 5
            hoja.Rows(20).RowHeight = 5
            hoja.Rows(22).RowHeight = 5
            hoja.Rows(25).RowHeight = 5
            hoja.Rows(27).RowHeight = 5
            hoja.Rows(30).RowHeight = 5
            hoja.Rows(33).RowHeight = 5
            hoja.Rows(37).RowHeight = 5
            hoja.Rows(40).RowHeight = 5
            hoja.Rows(45).RowHeight = 5
            hoja.Rows(48).RowHeight = 5
            hoja.Rows(51).RowHeight = 5
            ' Each label sits in a bold, left-aligned merged box and its value in a
            ' thick-bordered, centred, wrapped box to its right. Values and labels always go in
            ' the upper-left cell of their range, because a merged range shows only that cell's
            ' contents.
            hoja.Cells(14, 2) = "Fecha:"
            hoja.Range(hoja.Cells(14, 2), hoja.Cells(14, 3)).Merge()
            hoja.Range(hoja.Cells(14, 2), hoja.Cells(14, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(14, 2), hoja.Cells(14, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(14, 2), hoja.Cells(14, 3)).Font.Bold = True
            ' This value is passed as its own type, while every other field is passed as text, so
            ' Excel formats it itself. It is not tested for emptiness and never gets a diagonal.
            hoja.Cells(14, 4) = dr(2)
            hoja.Range(hoja.Cells(14, 4), hoja.Cells(14, 7)).Merge()
            hoja.Range(hoja.Cells(14, 4), hoja.Cells(14, 7)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(14, 4), hoja.Cells(14, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(14, 4), hoja.Cells(14, 7)).WrapText = True
            hoja.Cells(14, 9) = "Fecha de entrega:"
            hoja.Range(hoja.Cells(14, 9), hoja.Cells(14, 10)).Merge()
            hoja.Range(hoja.Cells(14, 9), hoja.Cells(14, 10)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(14, 9), hoja.Cells(14, 10)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(14, 9), hoja.Cells(14, 10)).Font.Bold = True
            ' ToString turns a DBNull field into an empty string, which is what the empty-field
            ' test below relies on.
            hoja.Cells(14, 11) = dr(3).ToString
            hoja.Range(hoja.Cells(14, 11), hoja.Cells(14, 13)).Merge()
            hoja.Range(hoja.Cells(14, 11), hoja.Cells(14, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(14, 11), hoja.Cells(14, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(14, 11), hoja.Cells(14, 13)).WrapText = True
            ' An empty field gets a diagonal line drawn through its box so the blank reads as
            ' crossed out on paper. Every field below repeats this pattern. The test reads the
            ' field's ToString text, as the cell was given, so both must refer to the same
            ' ordinal.
            If dr(3).ToString = "" Then
                ' xlDiagonalDown draws from the upper-left to the lower-right corner of the merged
                ' box, on top of the thick borders set above.
                hoja.Range(hoja.Cells(14, 11), hoja.Cells(14, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            'Fecha de entrega
            hoja.Cells(16, 2) = "Solicita:"
            ' This label and its value span rows 16 and 17 with no spacer between them, giving
            ' taller boxes for longer text.
            hoja.Range(hoja.Cells(16, 2), hoja.Cells(17, 3)).Merge()
            hoja.Range(hoja.Cells(16, 2), hoja.Cells(17, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(16, 2), hoja.Cells(17, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 2), hoja.Cells(17, 3)).Font.Bold = True
            hoja.Cells(16, 4) = dr(4).ToString
            hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).Merge()
            hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).WrapText = True
            If dr(4).ToString = "" Then
                hoja.Range(hoja.Cells(16, 4), hoja.Cells(17, 7)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Cells(16, 9) = "Área o departamento:"
            hoja.Range(hoja.Cells(16, 9), hoja.Cells(17, 10)).Merge()
            hoja.Range(hoja.Cells(16, 9), hoja.Cells(17, 10)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(16, 9), hoja.Cells(17, 10)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 9), hoja.Cells(17, 10)).Font.Bold = True
            ' Shown under the department label. Since it is the highest ordinal read, it is the
            ' one most exposed to changes in the column layout of select *.
            hoja.Cells(16, 11) = dr(27).ToString
            hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).Merge()
            hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).WrapText = True
            If dr(27).ToString = "" Then
                hoja.Range(hoja.Cells(16, 11), hoja.Cells(17, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Cells(19, 2) = "Equipo/Maquinaria:"
            hoja.Range(hoja.Cells(19, 2), hoja.Cells(19, 3)).Merge()
            hoja.Range(hoja.Cells(19, 2), hoja.Cells(19, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(19, 2), hoja.Cells(19, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(19, 2), hoja.Cells(19, 3)).Font.Bold = True
            ' Single-row fields like this one span columns 4 to 13, the full width to the right of
            ' the label.
            hoja.Cells(19, 4) = dr(6).ToString
            hoja.Range(hoja.Cells(19, 4), hoja.Cells(19, 13)).Merge()
            hoja.Range(hoja.Cells(19, 4), hoja.Cells(19, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(19, 4), hoja.Cells(19, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(19, 4), hoja.Cells(19, 13)).WrapText = True
            If dr(6).ToString = "" Then
                hoja.Range(hoja.Cells(19, 4), hoja.Cells(19, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Cells(21, 2) = "Lugar de correción:"
            hoja.Range(hoja.Cells(21, 2), hoja.Cells(21, 3)).Merge()
            hoja.Range(hoja.Cells(21, 2), hoja.Cells(21, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(21, 2), hoja.Cells(21, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(21, 2), hoja.Cells(21, 3)).Font.Bold = True
            hoja.Cells(21, 4) = dr(7).ToString
            hoja.Range(hoja.Cells(21, 4), hoja.Cells(21, 13)).Merge()
            hoja.Range(hoja.Cells(21, 4), hoja.Cells(21, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(21, 4), hoja.Cells(21, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(21, 4), hoja.Cells(21, 13)).WrapText = True
            If dr(7).ToString = "" Then
                hoja.Range(hoja.Cells(21, 4), hoja.Cells(21, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' Here the merge comes before the label is written. Either order shows the same result
            ' because the text lands in (23,2), the upper-left cell, and vbCrLf splits it over the
            ' two merged rows.
            hoja.Range(hoja.Cells(23, 2), hoja.Cells(24, 3)).Merge()
            hoja.Range(hoja.Cells(23, 2), hoja.Cells(24, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(23, 2), hoja.Cells(24, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(23, 2), hoja.Cells(24, 3)).Font.Bold = True
            hoja.Cells(23, 2) = "Motivo de la" & vbCrLf & "corrección:"
            hoja.Cells(23, 4) = dr(8).ToString
            hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).Merge()
            hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).WrapText = True
            If dr(8).ToString = "" Then
                hoja.Range(hoja.Cells(23, 4), hoja.Cells(24, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' The start and end times sit in single unmerged cells, columns 10 and 13 of row 26,
            ' so their borders and diagonals are set on one cell each. Columns 2 to 8 of this row
            ' stay empty.
            hoja.Cells(26, 9) = "Hora inicio:"
            hoja.Cells(26, 9).Font.Bold = True
            hoja.Cells(26, 10) = dr(9).ToString
            hoja.Cells(26, 10).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Cells(26, 10).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Cells(26, 10).WrapText = True
            If dr(9).ToString = "" Then
                hoja.Cells(26, 10).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            hoja.Cells(26, 12) = "Hora fin:"
            hoja.Cells(26, 12).Font.Bold = True
            hoja.Cells(26, 13) = dr(10).ToString
            hoja.Cells(26, 13).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Cells(26, 13).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Cells(26, 13).WrapText = True
            If dr(10).ToString = "" Then
                hoja.Cells(26, 13).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(28, 2), hoja.Cells(29, 3)).Merge()
            hoja.Range(hoja.Cells(28, 2), hoja.Cells(29, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(28, 2), hoja.Cells(29, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(28, 2), hoja.Cells(29, 3)).Font.Bold = True
            hoja.Cells(28, 2) = "Descripción de" & vbCrLf & "trabajo realizado:"
            ' Free text for the work done. WrapText lets it flow within the two-row box instead of
            ' spilling past column 13.
            hoja.Cells(28, 4) = dr(11).ToString
            hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).Merge()
            hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).WrapText = True
            If dr(11).ToString = "" Then
                hoja.Range(hoja.Cells(28, 4), hoja.Cells(29, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            'Descripción de trabajo realizado
            hoja.Range(hoja.Cells(31, 2), hoja.Cells(32, 3)).Merge()
            hoja.Range(hoja.Cells(31, 2), hoja.Cells(32, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(31, 2), hoja.Cells(32, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 2), hoja.Cells(32, 3)).Font.Bold = True
            hoja.Cells(31, 2) = "¿Se realizó un" & vbCrLf & "arreglo temporal?"
            ' Yes/no answers like this one get a one-column box sized for a single mark. The
            ' matching description on the same rows takes columns 8 to 13.
            hoja.Cells(31, 4) = dr(12).ToString
            hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).Merge()
            hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).WrapText = True
            If dr(12).ToString = "" Then
                hoja.Range(hoja.Cells(31, 4), hoja.Cells(32, 4)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(31, 6), hoja.Cells(32, 7)).Merge()
            hoja.Range(hoja.Cells(31, 6), hoja.Cells(32, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(31, 6), hoja.Cells(32, 7)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 6), hoja.Cells(32, 7)).Font.Bold = True
            hoja.Cells(31, 6) = "Descripción de" & vbCrLf & "arreglo temporal:"
            hoja.Cells(31, 8) = dr(13).ToString
            hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).Merge()
            hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).WrapText = True
            If dr(13).ToString = "" Then
                hoja.Range(hoja.Cells(31, 8), hoja.Cells(32, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' Row 34 starts at column 6, lined up under the temporary-repair description label, so
            ' columns 2 to 5 stay blank.
            hoja.Cells(34, 6) = "Fecha de arreglo final:"
            hoja.Range(hoja.Cells(34, 6), hoja.Cells(34, 7)).Merge()
            hoja.Range(hoja.Cells(34, 6), hoja.Cells(34, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(34, 6), hoja.Cells(34, 7)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(34, 6), hoja.Cells(34, 7)).Font.Bold = True
            hoja.Cells(34, 8) = dr(14).ToString
            hoja.Range(hoja.Cells(34, 8), hoja.Cells(34, 13)).Merge()
            hoja.Range(hoja.Cells(34, 8), hoja.Cells(34, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(34, 8), hoja.Cells(34, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(34, 8), hoja.Cells(34, 13)).WrapText = True
            If dr(14).ToString = "" Then
                hoja.Range(hoja.Cells(34, 8), hoja.Cells(34, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            'F. de arreglo final
            hoja.Cells(36, 2) = "Herramientas, equipos y materiales"
            ' Second section banner, built the same way as the one at row 12.
            hoja.Range(hoja.Cells(36, 2), hoja.Cells(36, 13)).Merge()
            hoja.Range(hoja.Cells(36, 2), hoja.Cells(36, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(36, 2), hoja.Cells(36, 13)).Interior.Color = Color.Black
            hoja.Range(hoja.Cells(36, 2), hoja.Cells(36, 13)).Font.Color = Color.White
            hoja.Range(hoja.Cells(36, 2), hoja.Cells(36, 13)).Font.Bold = True

            ' Rows 38 to 39 pair a yes/no box in column 4 with a free-text box across columns 7 to
            ' 13.
            hoja.Range(hoja.Cells(38, 2), hoja.Cells(39, 3)).Merge()
            hoja.Range(hoja.Cells(38, 2), hoja.Cells(39, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(38, 2), hoja.Cells(39, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 2), hoja.Cells(39, 3)).Font.Bold = True
            hoja.Cells(38, 2) = "¿Herramienta de" & vbCrLf & "caja de proceso?"
            hoja.Cells(38, 4) = dr(15).ToString
            hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).Merge()
            hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).WrapText = True
            If dr(15).ToString = "" Then
                hoja.Range(hoja.Cells(38, 4), hoja.Cells(39, 4)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(38, 6), hoja.Cells(39, 6)).Merge()
            hoja.Range(hoja.Cells(38, 6), hoja.Cells(39, 6)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(38, 6), hoja.Cells(39, 6)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 6), hoja.Cells(39, 6)).Font.Bold = True
            hoja.Cells(38, 6) = "Otras:"
            hoja.Cells(38, 7) = dr(16).ToString
            hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).Merge()
            hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).WrapText = True
            If dr(16).ToString = "" Then
                hoja.Range(hoja.Cells(38, 7), hoja.Cells(39, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' Rows 41 to 42 hold four items side by side: a yes/no answer, a missing quantity, a
            ' second yes/no answer and a static italic note in columns 12 to 13.
            hoja.Range(hoja.Cells(41, 2), hoja.Cells(42, 3)).Merge()
            hoja.Range(hoja.Cells(41, 2), hoja.Cells(42, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(41, 2), hoja.Cells(42, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 2), hoja.Cells(42, 3)).Font.Bold = True
            hoja.Cells(41, 2) = "¿Entradas=Salidas?"
            hoja.Cells(41, 4) = dr(17).ToString
            hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).Merge()
            hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).WrapText = True
            If dr(17).ToString = "" Then
                hoja.Range(hoja.Cells(41, 4), hoja.Cells(42, 4)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(41, 6), hoja.Cells(42, 6)).Merge()
            hoja.Range(hoja.Cells(41, 6), hoja.Cells(42, 6)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(41, 6), hoja.Cells(42, 6)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 6), hoja.Cells(42, 6)).Font.Bold = True
            hoja.Cells(41, 6) = "Cantidad" & vbCrLf & "faltante:"
            hoja.Cells(41, 7) = dr(18).ToString
            hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).Merge()
            hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).WrapText = True
            If dr(18).ToString = "" Then
                hoja.Range(hoja.Cells(41, 7), hoja.Cells(42, 7)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(41, 9), hoja.Cells(42, 10)).Merge()
            hoja.Range(hoja.Cells(41, 9), hoja.Cells(42, 10)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(41, 9), hoja.Cells(42, 10)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 9), hoja.Cells(42, 10)).Font.Bold = True
            hoja.Cells(41, 9) = "¿Se encontraron las" & vbCrLf & "piezas faltantes?"
            hoja.Cells(41, 11) = dr(19).ToString
            hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).Merge()
            hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).WrapText = True
            If dr(19).ToString = "" Then
                hoja.Range(hoja.Cells(41, 11), hoja.Cells(42, 11)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' The note box has no value and no border, so it takes no part in the empty-field
            ' diagonal rule.
            hoja.Range(hoja.Cells(41, 12), hoja.Cells(42, 13)).Merge()
            hoja.Range(hoja.Cells(41, 12), hoja.Cells(42, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(41, 12), hoja.Cells(42, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(41, 12), hoja.Cells(42, 13)).Font.Italic = True
            hoja.Cells(41, 12) = "*NO (X) = Acción" & vbCrLf & "correctiva"
            'Revisión y liberación
            hoja.Cells(44, 2) = "Revisión y liberación"
            ' Third and last section banner, at row 44.
            hoja.Range(hoja.Cells(44, 2), hoja.Cells(44, 13)).Merge()
            hoja.Range(hoja.Cells(44, 2), hoja.Cells(44, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(44, 2), hoja.Cells(44, 13)).Interior.Color = Color.Black
            hoja.Range(hoja.Cells(44, 2), hoja.Cells(44, 13)).Font.Color = Color.White
            hoja.Range(hoja.Cells(44, 2), hoja.Cells(44, 13)).Font.Bold = True

            ' Rows 46 to 47 hold three yes/no questions. Each answer is one column wide (4, 8 and
            ' 12) and sits right after its two-column label.
            hoja.Range(hoja.Cells(46, 2), hoja.Cells(47, 3)).Merge()
            hoja.Range(hoja.Cells(46, 2), hoja.Cells(47, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(46, 2), hoja.Cells(47, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 2), hoja.Cells(47, 3)).Font.Bold = True
            hoja.Cells(46, 2) = "¿Revisión de piezas" & vbCrLf & "sueltas?:"
            hoja.Cells(46, 4) = dr(20).ToString
            hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).Merge()
            hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).WrapText = True
            If dr(20).ToString = "" Then
                hoja.Range(hoja.Cells(46, 4), hoja.Cells(47, 4)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(46, 6), hoja.Cells(47, 7)).Merge()
            hoja.Range(hoja.Cells(46, 6), hoja.Cells(47, 7)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(46, 6), hoja.Cells(47, 7)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 6), hoja.Cells(47, 7)).Font.Bold = True
            hoja.Cells(46, 6) = "¿Limpieza posterior" & vbCrLf & "al mantenimiento?"
            hoja.Cells(46, 8) = dr(21).ToString
            hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).Merge()
            hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).WrapText = True
            If dr(21).ToString = "" Then
                hoja.Range(hoja.Cells(46, 8), hoja.Cells(47, 8)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(46, 10), hoja.Cells(47, 11)).Merge()
            hoja.Range(hoja.Cells(46, 10), hoja.Cells(47, 11)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(46, 10), hoja.Cells(47, 11)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 10), hoja.Cells(47, 11)).Font.Bold = True
            hoja.Cells(46, 10) = "¿Entrega y revisión de" & vbCrLf & "funcionamiento?"
            hoja.Cells(46, 12) = dr(22).ToString
            hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).Merge()
            hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).WrapText = True
            If dr(22).ToString = "" Then
                hoja.Range(hoja.Cells(46, 12), hoja.Cells(47, 12)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            ' The last two fields, rows 49 to 50 and 52 to 53, are full-width text boxes laid out
            ' like the one at row 23.
            hoja.Range(hoja.Cells(49, 2), hoja.Cells(50, 3)).Merge()
            hoja.Range(hoja.Cells(49, 2), hoja.Cells(50, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(49, 2), hoja.Cells(50, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(49, 2), hoja.Cells(50, 3)).Font.Bold = True
            hoja.Cells(49, 2) = "Acciones correctivas:"
            hoja.Cells(49, 4) = dr(23).ToString
            hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).Merge()
            hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).WrapText = True
            If dr(23).ToString = "" Then
                hoja.Range(hoja.Cells(49, 4), hoja.Cells(50, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

            hoja.Range(hoja.Cells(52, 2), hoja.Cells(53, 3)).Merge()
            hoja.Range(hoja.Cells(52, 2), hoja.Cells(53, 3)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            hoja.Range(hoja.Cells(52, 2), hoja.Cells(53, 3)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(52, 2), hoja.Cells(53, 3)).Font.Bold = True
            hoja.Cells(52, 2) = "Observaciones:"
            hoja.Cells(52, 4) = dr(24).ToString
            hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).Merge()
            hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).Borders.Weight = Excel.XlBorderWeight.xlThick
            hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).VerticalAlignment = Excel.XlHAlign.xlHAlignCenter
            hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).WrapText = True
            If dr(24).ToString = "" Then
                hoja.Range(hoja.Cells(52, 4), hoja.Cells(53, 13)).Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlContinuous
            End If

        End While
        ' The connection is closed here, before the rest of the sheet is built. The Finally block
        ' calls Close again, which does nothing on an already closed SqlConnection.
        Conexion.Close()

        ' The signature block is written after the loop, so it appears whether or not a record was
        ' found. Row 55 holds the titles, row 57 a thick bottom border as the signing line, and
        ' row 58 the role under each line. The four blocks use columns 2–3, 5–6, 8–9 and 11–13.
        hoja.Cells(55, 2) = "Realizó"
        hoja.Range(hoja.Cells(55, 2), hoja.Cells(55, 3)).Merge()
        hoja.Range(hoja.Cells(57, 2), hoja.Cells(57, 3)).Merge()
        hoja.Range(hoja.Cells(57, 2), hoja.Cells(57, 3)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(57, 2), hoja.Cells(57, 3)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick

        hoja.Cells(55, 5) = "Limpieza"
        hoja.Range(hoja.Cells(55, 5), hoja.Cells(55, 6)).Merge()
        hoja.Range(hoja.Cells(57, 5), hoja.Cells(57, 6)).Merge()
        hoja.Range(hoja.Cells(57, 5), hoja.Cells(57, 6)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(57, 5), hoja.Cells(57, 6)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick

        hoja.Cells(55, 8) = "Liberó"
        hoja.Range(hoja.Cells(55, 8), hoja.Cells(55, 9)).Merge()
        hoja.Range(hoja.Cells(57, 8), hoja.Cells(57, 9)).Merge()
        hoja.Range(hoja.Cells(57, 8), hoja.Cells(57, 9)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(57, 8), hoja.Cells(57, 9)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick

        hoja.Cells(55, 11) = "Revisó"
        hoja.Range(hoja.Cells(55, 11), hoja.Cells(55, 13)).Merge()
        hoja.Range(hoja.Cells(57, 11), hoja.Cells(57, 13)).Merge()
        hoja.Range(hoja.Cells(57, 11), hoja.Cells(57, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        hoja.Range(hoja.Cells(57, 11), hoja.Cells(57, 13)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick
        ' Bold and centring are applied to the whole row 55 span at once, after each title has
        ' been placed and merged.
        hoja.Range(hoja.Cells(55, 2), hoja.Cells(55, 13)).Font.Bold = True
        hoja.Range(hoja.Cells(55, 2), hoja.Cells(55, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        hoja.Cells(58, 2) = "Técnico de mantenimiento"
        hoja.Range(hoja.Cells(58, 2), hoja.Cells(58, 3)).Merge()
        hoja.Cells(58, 5) = "Inocuidad"
        hoja.Range(hoja.Cells(58, 5), hoja.Cells(58, 6)).Merge()
        ' This caption merges rows 58 and 59 because its text is split over two lines with vbCrLf.
        ' The other captions stay in row 58.
        hoja.Range(hoja.Cells(58, 8), hoja.Cells(59, 9)).Merge()
        hoja.Cells(58, 8) = "Control de calidad" & vbCrLf & "(solicitante según aplique)"

        hoja.Cells(58, 11) = "Coordinador de servicios"
        hoja.Range(hoja.Cells(58, 11), hoja.Cells(58, 13)).Merge()
        ' Bold, size 10 and centring cover every caption in row 58, including the two-row one
        ' whose text sits in (58,8).
        hoja.Range(hoja.Cells(58, 2), hoja.Cells(58, 13)).Font.Bold = True
        hoja.Range(hoja.Cells(58, 2), hoja.Cells(58, 13)).Font.Size = 10
        hoja.Range(hoja.Cells(58, 2), hoja.Cells(58, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        ' Confidentiality footer across the full width at row 61, set in small italics.
        hoja.Cells(61, 2) = "La información contenida en este documento es confidencial. El uso para fines distintos a los previstos está estrictamente prohibido."
        hoja.Range(hoja.Cells(61, 2), hoja.Cells(61, 13)).Merge()
        hoja.Range(hoja.Cells(61, 2), hoja.Cells(61, 13)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(61, 2), hoja.Cells(61, 13)).Font.Italic = True
        hoja.Range(hoja.Cells(61, 2), hoja.Cells(61, 13)).Font.Size = 10

        hoja.PageSetup.Orientation = Excel.XlPageOrientation.xlPortrait
        ' CentimetersToPoints uses 1 cm = 28.35 points, so the margins come to about 18.1 points
        ' left, 39.7 right and 42.5 bottom. The top margin keeps Excel's default.
        hoja.PageSetup.LeftMargin = aplicacionExcel.CentimetersToPoints(0.64)
        hoja.PageSetup.RightMargin = aplicacionExcel.CentimetersToPoints(1.4)
        hoja.PageSetup.BottomMargin = aplicacionExcel.CentimetersToPoints(1.5)
        ' Zoom must be False for the FitToPages values to take effect. FitToPagesTall = False puts
        ' no limit on the page count down the sheet, while FitToPagesWide = 1 shrinks columns 2 to
        ' 13 to one page width.
        hoja.PageSetup.Zoom = False
        hoja.PageSetup.FitToPagesTall = False
        hoja.PageSetup.FitToPagesWide = 1

        ' The cursor and input lock are released before the keystrokes below, so Excel can accept
        ' them. The Finally block repeats this for the failure path.
        aplicacionExcel.Cursor = Excel.XlMousePointer.xlDefault
        aplicacionExcel.Interactive = True

        ' SendKeys sends Ctrl+P to Excel, opening its Print dialog. It runs last, so the dialog
        ' shows the finished layout.
        aplicacionExcel.SendKeys("^p")
        ' {NUMLOCK} sends a Num Lock key press, which toggles that key's state.
        aplicacionExcel.SendKeys("{NUMLOCK}")
        Finally
        ' Restoring the cursor and input here covers the failure path. Without it, an exception
        ' partway through the layout would leave Excel locked with a wait cursor.
        aplicacionExcel.Cursor = Excel.XlMousePointer.xlDefault
        aplicacionExcel.Interactive = True
        ' dr is closed only if ExecuteReader was reached. Conexion was created before the Try, so
        ' it is never Nothing here.
        If dr IsNot Nothing Then dr.Close()
        Conexion.Close()
        End Try
    End Sub
End Class
