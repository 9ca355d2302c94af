' Builds an Excel report of ingredient and material movements for a date range chosen on the form.
' On load the two date pickers get default values. The accept button then starts a visible Excel
' instance, adds a sheet, and uses the string Reporte to pick one of five layouts: DESECHO, MERMA,
' I+D, DEVOLUCIONES or DEVOLUCIONESALMACEN. Each layout draws a bordered header block with a logo
' and titles in rows 2 to 7, writes column headings, then reads its table filtered by the picker
' dates, writing one sheet row per record and advancing a single row cursor. The
' DEVOLUCIONESALMACEN layout also looks up each product's code and unit of measure in two catalog
' tables and ends with observation and signature blocks.
Imports System.Data.SqlClient
Public Class FrmReporteSalidaIngredientes
    ''' <summary>
    ''' Sets the default range from the first day of the previous month to today, so the report can
    ''' run without the user touching the pickers.
    ''' </summary>
    Private Sub FrmReporteSalidaIngredientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Month 0 is not valid for the DateTime constructor, so January is handled apart. In month
        ' 5 the start is day 1 of month 4. In January the start is day 1 of January of the same
        ' year, not December of the year before.
        If Date.Now.Month > 1 Then
            Dim fechaInicio As New DateTime(Date.Now.Year, (Date.Now.Month - 1), 1)
            DTHInicio.Value = fechaInicio
        Else
            Dim fechainicio As New DateTime(Date.Now.Year, (Date.Now.Month), 1)
            DTHInicio.Value = fechainicio
        End If


        ' Built from year, month and day only, so the end value is today at midnight with no time
        ' of day.
        Dim fechaFin = New DateTime(Date.Now.Year, (Date.Now.Month), Date.Now.Day)
        DTHFin.Value = fechaFin
    End Sub

    ''' <summary>
    ''' Builds and fills the whole report in one pass while Excel is visible. If Reporte matches
    ''' none of the five values, the result is an empty new sheet in a new workbook.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        ' Row cursor shared by every layout. It starts at 9, the heading row of the standard
        ' layouts, and each written detail row moves it down by one.
        Dim det_Desecho As Integer = 9

        Dim excel As New Microsoft.Office.Interop.Excel.Application
        ' Excel is shown before any content is written, so the user sees the sheet being filled
        ' cell by cell.
        excel.Visible = True
        'Aquí comienza el libro
        Dim libro As Microsoft.Office.Interop.Excel.Workbook
        libro = excel.Workbooks.Add
        'Acá agregamos la hoja de cálculo
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        '1er parámetro: Nombre de la hoja /// 2do: Hoja antes /// 3ro: Hoja despues /// 4to: Tipo de hoja
        hoja = libro.Worksheets.Add(, , , )

        ' The DESECHO, MERMA, I+D and DEVOLUCIONES branches share one layout: a logo area in
        ' B2:C7, a company band in D2:M3, a title with the date range in D4:M7, headings in row 9
        ' and details from row 10.
        If Reporte = "DESECHO" Then
            hoja.Name = "DESECHO INGREDIENTES MATERIALES"

            ' B2:C7 is merged into one empty cell so the logo placed below sits over a single
            ' bordered box.
            hoja.Range("B2:C7").Merge()
            hoja.Range("D2:M3").Merge()
            hoja.Range("D4:M7").Merge()

            ' Borders and wrapping cover the whole header block B2:M7, so the merged areas show as
            ' framed boxes and the two-line title wraps inside D4:M7.
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
            hoja.Range("D2:M7").Font.Name = "Arial"
            'Color del titulo del reporte
            hoja.Range("D2:M3").Value = "ALIMENTOS MUESTRA S.A. DE C.V."
            ' Palette index 14 fills the company band and font index 2 writes its text over that
            ' fill. The indexes refer to the workbook's color palette, not to RGB values.
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2
            hoja.Range("D2:M3").Font.Bold = True
            hoja.Range("D2:M3").Font.Italic = True
            hoja.Range("D2:M3").Font.Size = 20
            hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D2:M3").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            ' vbLf starts a second line inside the merged cell. The picker values are turned into
            ' text by the default DateTime conversion, so the range shows with the current
            ' culture's date and time format.
            hoja.Range("D4:M7").Value = "DESECHO DE MATERIALES E INGREDIENTES" & vbLf & "DEL " & DTHInicio.Value & " AL " & DTHFin.Value
            hoja.Range("D4:M7").Font.Size = 18
            hoja.Range("D4:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D4:M7").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            ' The picture is embedded, not linked (LinkToFile false, SaveWithDocument true), so
            ' the saved workbook keeps it. Position and size are in points, chosen to sit inside
            ' the merged B2:C7 area.
            hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
                          Microsoft.Office.Core.MsoTriState.msoFalse,
                          Microsoft.Office.Core.MsoTriState.msoCTrue,
                          Left:=70,
                          Top:=25,
                          Width:=100,
                          Height:=80)
            ' Headings go in columns A, B, G, H, J and L only. The merges below widen Ingrediente
            ' to B:F, Lote to J:K and Saco to L:M.
            hoja.Cells(det_Desecho, 1) = "Fecha Salida"
            hoja.Cells(det_Desecho, 2) = "Ingrediente"
            hoja.Cells(det_Desecho, 7) = "Libras"
            hoja.Cells(det_Desecho, 8) = "Kilos"
            hoja.Cells(det_Desecho, 10) = "Lote"
            hoja.Cells(det_Desecho, 12) = "Saco"

            ' These addresses name row 9 directly, so they depend on det_Desecho still being 9 at
            ' this point.
            hoja.Range("B9:F9").Merge()
            hoja.Range("J9:K9").Merge()
            hoja.Range("L9:M9").Merge()

            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Font.Bold = True
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Details start on the row right after the headings.
            det_Desecho = 10   '10 Fila inicio detalle

            Using conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' The date filter uses named parameters instead of text joined into the SQL, so the
            ' values never become part of the query text.
            Dim cmd8 As New SqlCommand("select * from desechoproduccion where Fecha_Salida between @inicio and @fin", conexion)
            ' Both bounds are sent as date-only ISO text, and BETWEEN includes both ends. The time
            ' of day on the pickers therefore plays no part in the filter.
            cmd8.Parameters.AddWithValue("@inicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            cmd8.Parameters.AddWithValue("@fin", Format(DTHFin.Value, "yyyy-MM-dd"))
            Dim dr As SqlDataReader = cmd8.ExecuteReader()
            While dr.Read()
                ' Each record fills one row in the same columns as the headings. Columns C to F,
                ' I, K and M stay empty and are not merged on detail rows.
                hoja.Cells(det_Desecho, 1) = dr("Fecha_Salida")

                hoja.Cells(det_Desecho, 2) = dr("Producto")

                hoja.Cells(det_Desecho, 7) = dr("Libras")
                ' Kilos are derived from pounds with the factor 0.4536. For example, 50 lb becomes
                ' 50 × 0.4536 = 22.68 kg. The value is computed here, not read from the table.
                hoja.Cells(det_Desecho, 8) = dr("Libras") * 0.4536
                ' The leading apostrophe makes Excel store Lote and Saco as text instead of trying
                ' to turn them into numbers.
                hoja.Cells(det_Desecho, 10) = "'" & dr("Lote")
                hoja.Cells(det_Desecho, 12) = "'" & dr("Saco")

                ' Moving the cursor after each record keeps rows contiguous. With no records the
                ' sheet ends at the heading row.
                det_Desecho = det_Desecho + 1
            End While
            conexion.Close()
            End Using
        ElseIf Reporte = "MERMA" Then
            ' Same layout and columns as the DESECHO branch. Only the sheet name, the title and
            ' the table queried are different.
            hoja.Name = "MERMA INGREDIENTES MATERIALES"

            hoja.Range("B2:C7").Merge()
            hoja.Range("D2:M3").Merge()
            hoja.Range("D4:M7").Merge()

            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
            hoja.Range("D2:M7").Font.Name = "Arial"
            'Color del titulo del reporte
            hoja.Range("D2:M3").Value = "ALIMENTOS MUESTRA S.A. DE C.V."
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2
            hoja.Range("D2:M3").Font.Bold = True
            hoja.Range("D2:M3").Font.Italic = True
            hoja.Range("D2:M3").Font.Size = 20
            hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D2:M3").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Range("D4:M7").Value = "MERMA DE MATERIALES E INGREDIENTES" & vbLf & "DEL " & DTHInicio.Value & " AL " & DTHFin.Value
            hoja.Range("D4:M7").Font.Size = 18
            hoja.Range("D4:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D4:M7").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
                          Microsoft.Office.Core.MsoTriState.msoFalse,
                          Microsoft.Office.Core.MsoTriState.msoCTrue,
                          Left:=70,
                          Top:=25,
                          Width:=100,
                          Height:=80)
            hoja.Cells(det_Desecho, 1) = "Fecha Salida"
            hoja.Cells(det_Desecho, 2) = "Ingrediente"
            hoja.Cells(det_Desecho, 7) = "Libras"
            hoja.Cells(det_Desecho, 8) = "Kilos"
            hoja.Cells(det_Desecho, 10) = "Lote"
            hoja.Cells(det_Desecho, 12) = "Saco"

            hoja.Range("B9:F9").Merge()
            hoja.Range("J9:K9").Merge()
            hoja.Range("L9:M9").Merge()

            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Font.Bold = True
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Moving from 9 to 10 gives the same first detail row as the direct assignment in the
            ' DESECHO branch.
            det_Desecho = det_Desecho + 1   '10 Fila inicio detalle

            Using conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' Filters by Fecha_Salida with the same inclusive date-only bounds as the DESECHO
            ' report.
            Dim cmd8 As New SqlCommand("select * from mermaproduccion where Fecha_Salida between @inicio and @fin", conexion)
            cmd8.Parameters.AddWithValue("@inicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            cmd8.Parameters.AddWithValue("@fin", Format(DTHFin.Value, "yyyy-MM-dd"))
            Dim dr As SqlDataReader = cmd8.ExecuteReader()
            While dr.Read()
                hoja.Cells(det_Desecho, 1) = dr("Fecha_Salida")

                hoja.Cells(det_Desecho, 2) = dr("Producto")

                hoja.Cells(det_Desecho, 7) = dr("Libras")
                hoja.Cells(det_Desecho, 8) = dr("Libras") * 0.4536
                hoja.Cells(det_Desecho, 10) = "'" & dr("Lote")
                hoja.Cells(det_Desecho, 12) = "'" & dr("Saco")

                det_Desecho = det_Desecho + 1
            End While
            conexion.Close()
            End Using
        ElseIf Reporte = "I+D" Then
            ' Same layout as DESECHO, but the title and sheet name refer to sending items to I+D
            ' and the rows come from TraspasosImD.
            hoja.Name = "I+D INGREDIENTES MATERIALES"

            hoja.Range("B2:C7").Merge()
            hoja.Range("D2:M3").Merge()
            hoja.Range("D4:M7").Merge()

            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
            hoja.Range("D2:M7").Font.Name = "Arial"
            'Color del titulo del reporte
            hoja.Range("D2:M3").Value = "ALIMENTOS MUESTRA S.A. DE C.V."
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2
            hoja.Range("D2:M3").Font.Bold = True
            hoja.Range("D2:M3").Font.Italic = True
            hoja.Range("D2:M3").Font.Size = 20
            hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D2:M3").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Range("D4:M7").Value = "ENVIO DE MATERIALES E INGREDIENTES A I+D" & vbLf & "DEL " & DTHInicio.Value & " AL " & DTHFin.Value
            hoja.Range("D4:M7").Font.Size = 18
            hoja.Range("D4:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D4:M7").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
                          Microsoft.Office.Core.MsoTriState.msoFalse,
                          Microsoft.Office.Core.MsoTriState.msoCTrue,
                          Left:=70,
                          Top:=25,
                          Width:=100,
                          Height:=80)
            hoja.Cells(det_Desecho, 1) = "Fecha Salida"
            hoja.Cells(det_Desecho, 2) = "Ingrediente"
            hoja.Cells(det_Desecho, 7) = "Libras"
            hoja.Cells(det_Desecho, 8) = "Kilos"
            hoja.Cells(det_Desecho, 10) = "Lote"
            hoja.Cells(det_Desecho, 12) = "Saco"

            hoja.Range("B9:F9").Merge()
            hoja.Range("J9:K9").Merge()
            hoja.Range("L9:M9").Merge()

            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Font.Bold = True
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Again moves to row 10, the first detail row.
            det_Desecho = det_Desecho + 1   '10 Fila inicio detalle

            Using conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            Dim cmd8 As New SqlCommand("select * from TraspasosImD where Fecha_Salida between @inicio and @fin", conexion)
            cmd8.Parameters.AddWithValue("@inicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            cmd8.Parameters.AddWithValue("@fin", Format(DTHFin.Value, "yyyy-MM-dd"))
            Dim dr As SqlDataReader = cmd8.ExecuteReader()
            While dr.Read()
                hoja.Cells(det_Desecho, 1) = dr("Fecha_Salida")

                hoja.Cells(det_Desecho, 2) = dr("Producto")

                hoja.Cells(det_Desecho, 7) = dr("Libras")
                hoja.Cells(det_Desecho, 8) = dr("Libras") * 0.4536
                hoja.Cells(det_Desecho, 10) = "'" & dr("Lote")
                hoja.Cells(det_Desecho, 12) = "'" & dr("Saco")

                det_Desecho = det_Desecho + 1
            End While
            conexion.Close()
            End Using
        ElseIf Reporte = "DEVOLUCIONESALMACEN" Then
            hoja.Range("B2:C7").Merge()
            hoja.Range("D2:M3").Merge()
            ' The fill and font colors are also set again below together with the other band
            ' formatting. Either pair alone gives the same look.
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2


            ' Splits rows 4 to 7 of the header into a title area D4:J5, a text area K4:M5, and
            ' five label/value pairs of two columns each in rows 6 and 7.
            hoja.Range("D4:J5").Merge()
            hoja.Range("K4:M5").Merge()
            hoja.Range("D6:E6").Merge()
            hoja.Range("F6:G6").Merge()
            hoja.Range("H6:I6").Merge()
            hoja.Range("J6:K6").Merge()
            hoja.Range("L6:M6").Merge()
            hoja.Range("D7:E7").Merge()
            hoja.Range("F7:G7").Merge()
            hoja.Range("H7:I7").Merge()
            hoja.Range("J7:K7").Merge()
            hoja.Range("L7:M7").Merge()

            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
            hoja.Range("D2:M7").Font.Name = "Arial"
            'Color del titulo del reporte
            hoja.Range("D2:M3").Value = "ALIMENTOS MUESTRA S.A. DE C.V."
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2
            hoja.Range("D2:M3").Font.Bold = True
            hoja.Range("D2:M3").Font.Italic = True
            hoja.Range("D2:M3").Font.Size = 20
            hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D2:M3").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            ' Same cells as the merged D4:J5 above, because Excel ignores letter case in
            ' addresses.
            hoja.Range("D4:j5").Value = "CONTROL DE DEVOLUCIONES"
            hoja.Range("D4:j5").Font.Size = 18
            hoja.Range("D4:j5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D4:j5").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

            hoja.Range("K4:M5").Font.Name = "Arial Narrow"
            hoja.Range("K4:M5").Value = "Av. Ejemplo No.1 Int.1 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
            hoja.Range("K4:M5").Font.Size = 12
            hoja.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            hoja.Range("D6:E6").Value = "°N Documento"
            hoja.Range("D6:E6").Font.Size = 12
            hoja.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("F6:G6").Value = "Fecha Emisión:"
            hoja.Range("F6:G6").Font.Size = 12
            hoja.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("H6:I6").Value = "Versión:"
            hoja.Range("H6:I6").Font.Size = 12
            hoja.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("J6:K6").Value = "Departamento/Área"
            hoja.Range("J6:K6").Font.Size = 12
            hoja.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("L6:M6").Value = "Pagina:"
            hoja.Range("L6:M6").Font.Size = 12
            hoja.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            ' Row 7 holds fixed document data under the row-6 labels. None of it depends on the
            ' date range or the records.
            hoja.Range("D7:E7").Value = "800"
            hoja.Range("D7:E7").Font.Size = 12
            hoja.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("F7:G7").Value = "20 Mayo 2020"
            hoja.Range("F7:G7").Font.Size = 12
            hoja.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            ' The apostrophe keeps the version as the text 01, so the leading zero is not lost.
            hoja.Range("H7:I7").Value = "'01"
            hoja.Range("H7:I7").Font.Size = 12
            hoja.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("J7:K7").Value = "Almacén"
            hoja.Range("J7:K7").Font.Size = 12
            hoja.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("L7:M7").Value = "1 de 1"
            hoja.Range("L7:M7").Font.Size = 12
            hoja.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
                               Microsoft.Office.Core.MsoTriState.msoFalse,
                               Microsoft.Office.Core.MsoTriState.msoCTrue,
                               Left:=70,
                               Top:=25,
                               Width:=100,
                               Height:=80)

            ' The text is written to B9 alone and not merged, so it spills across the empty cells
            ' to its right.
            hoja.Range("B9").Value = "Llenar los campos con la información requerida cada vez que se realice una entrega de material o ingrediente"

            ' Heading row 11 leaves row 10 blank between the instruction line and the table.
            det_Desecho = 11
            hoja.Cells(det_Desecho, 1) = "Fecha entrega"
            hoja.Cells(det_Desecho, 2) = "Código Interno"
            hoja.Cells(det_Desecho, 3) = "Descripcion de material o ingrediente"
            ' Each heading gets a multi-column merge: description C:G, lot H:I, quantity J:K, unit
            ' L:M. The detail rows below repeat these same merges so columns line up.
            hoja.Range(hoja.Cells(det_Desecho, 3), hoja.Cells(det_Desecho, 7)).Merge()


            hoja.Cells(det_Desecho, 8) = "Lote"
            hoja.Range(hoja.Cells(det_Desecho, 8), hoja.Cells(det_Desecho, 9)).Merge()

            hoja.Cells(det_Desecho, 10) = "Cantidad"
            hoja.Range(hoja.Cells(det_Desecho, 10), hoja.Cells(det_Desecho, 11)).Merge()
            hoja.Cells(det_Desecho, 12) = "Unidad de medida"
            hoja.Range(hoja.Cells(det_Desecho, 12), hoja.Cells(det_Desecho, 13)).Merge()

            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Font.Bold = True
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Wrapping is needed here because the long description and unit headings would
            ' otherwise overflow their merged cells.
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).WrapText = True

            det_Desecho = det_Desecho + 1

            ' idunidadmedida is reset for each row, so a product with no match in
            ' Catalogo_Productos looks up Id 0.
            Dim idunidadmedida As Integer = 0
            ' u is declared but never read in this branch.
            Dim u As String = ""
            Using conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' Uses the same returns table and Fecha_Devolucion filter as the DEVOLUCIONES report.
            ' Only the layout and the extra lookups are different.
            Dim cmd8 As New SqlCommand("select * from devolucionesproduccion where Fecha_Devolucion between @inicio and @fin", conexion)
            cmd8.Parameters.AddWithValue("@inicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            cmd8.Parameters.AddWithValue("@fin", Format(DTHFin.Value, "yyyy-MM-dd"))
            Dim dr As SqlDataReader = cmd8.ExecuteReader()
            While dr.Read()

                hoja.Cells(det_Desecho, 1) = dr("Fecha_Devolucion")
                idunidadmedida = 0
                ' The product name from the returns row is the key used to match Nombre_Producto
                ' in the product catalog.
                Producto = dr("Producto")
                ' Each returns row opens its own short-lived connection for the catalog lookup,
                ' while the outer reader stays open on its own connection. With many rows this
                ' means one catalog query per row.
                Using conexionPrd As New SqlConnection 'Consulta a Sql Server.
                conexionPrd.ConnectionString = conection 'Variable "conection" declarada en módulo.
                conexionPrd.Open() 'Abre conexión al servidor.
                Dim cmdPrd As New SqlCommand("select * from Catalogo_Productos where Nombre_Producto = @producto", conexionPrd)
                cmdPrd.Parameters.AddWithValue("@producto", Producto)
                Dim drPrd As SqlDataReader = cmdPrd.ExecuteReader()
                ' If several catalog rows have the same name, each one overwrites column B and the
                ' unit id, so the last row read wins. If none match, column B stays empty.
                While drPrd.Read()
                    hoja.Cells(det_Desecho, 2) = drPrd("CodigoInterno")
                    idunidadmedida = drPrd("Id_unidadMedida")
                End While
                conexionPrd.Close()
                End Using

                Using conexionPrd3 As New SqlConnection 'Consulta a Sql Server.
                conexionPrd3.ConnectionString = conection 'Variable "conection" declarada en módulo.
                conexionPrd3.Open() 'Abre conexión al servidor. 
                ' The unit id from the catalog, or 0 when no product matched, picks the
                ' unit-of-measure name.
                Dim cmdPrd3 As New SqlCommand("select * from Catalogo_UnidadMedida where Id_UnidadMedida = @idunidad", conexionPrd3)
                cmdPrd3.Parameters.AddWithValue("@idunidad", idunidadmedida)
                Dim drPrd3 As SqlDataReader = cmdPrd3.ExecuteReader() 'Lee resultado.
                While drPrd3.Read() 'Comienza iteracion.

                    ' If no unit matches, column L stays empty and the L:M merge below is skipped
                    ' for this row.
                    hoja.Cells(det_Desecho, 12) = drPrd3("Unidad_Medida")
                    hoja.Range(hoja.Cells(det_Desecho, 12), hoja.Cells(det_Desecho, 13)).Merge()
                End While

                conexionPrd3.Close()
                End Using

                ' Writes the description from the returns row, not from the catalog, so it appears
                ' even when the catalog lookup found nothing.
                hoja.Cells(det_Desecho, 3) = dr("Producto")
                hoja.Range(hoja.Cells(det_Desecho, 3), hoja.Cells(det_Desecho, 7)).Merge()

                ' As in the other reports, the apostrophe keeps a digits-only lot as text, so
                ' leading zeros are kept.
                hoja.Cells(det_Desecho, 8) = "'" & dr("lote")
                hoja.Range(hoja.Cells(det_Desecho, 8), hoja.Cells(det_Desecho, 9)).Merge()

                ' The pound value goes under the Cantidad heading as is. Unlike the other layouts,
                ' no kilogram column is computed.
                hoja.Cells(det_Desecho, 10) = dr("libras")
                hoja.Range(hoja.Cells(det_Desecho, 10), hoja.Cells(det_Desecho, 11)).Merge()

                ' Only the detail rows that were written get borders, so the table grows to fit
                ' the records.
                hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                det_Desecho = det_Desecho + 1
            End While

            conexion.Close()
            End Using

            ' After the loop the cursor is one row past the last detail. With three details in
            ' rows 12 to 14 it is 15, so the observation box starts at 17. With no details it
            ' starts at 14.
            det_Desecho = det_Desecho + 2
            hoja.Cells(det_Desecho, 1) = "Observaciones:"
            ' The box is three rows tall: A17:M19 in the three-detail example, merged into one
            ' cell with its text at the top left.
            hoja.Range(hoja.Cells(det_Desecho, 1), hoja.Cells(det_Desecho + 2, 13)).Merge()
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho + 2).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho + 2).VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho + 2).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            ' Moving 6 rows from the box's first row puts the signature lines on row 23 in the
            ' example. The extra 4 rows put the closing note on row 27.
            det_Desecho = det_Desecho + 6
            hoja.Cells(det_Desecho, 2) = "Realizo:___________________________"
            hoja.Cells(det_Desecho, 10) = "Reviso:___________________________"
            det_Desecho = det_Desecho + 4
            hoja.Cells(det_Desecho, 3) = "La información contenida en este documento es confidencial. El uso para fines distintos a los previstos está estrictamente prohibido."
        ElseIf Reporte = "DEVOLUCIONES" Then
            ' Sheet names in Excel are limited to 31 characters, which is why this name is
            ' abbreviated. It still fits that limit.
            hoja.Name = "DEVOL. INGREDIENTES MATERIALES"
            hoja.Range("B2:C7").Merge()
            hoja.Range("D2:M3").Merge()
            hoja.Range("D4:M7").Merge()

            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            hoja.Range(hoja.Cells(2, 2), hoja.Cells(7, 13)).WrapText = True
            hoja.Range("D2:M7").Font.Name = "Arial"
            'Color del titulo del reporte
            hoja.Range("D2:M3").Value = "ALIMENTOS MUESTRA S.A. DE C.V."
            hoja.Range("D2:M3").Interior.ColorIndex = 14
            hoja.Range("D2:M3").Font.ColorIndex = 2
            hoja.Range("D2:M3").Font.Bold = True
            hoja.Range("D2:M3").Font.Italic = True
            hoja.Range("D2:M3").Font.Size = 20
            hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D2:M3").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Range("D4:M7").Value = "DEVOLUCIÓN DE MATERIALES E INGREDIENTES" & vbLf & "DEL " & DTHInicio.Value & " AL " & DTHFin.Value
            hoja.Range("D4:M7").Font.Size = 18
            hoja.Range("D4:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            hoja.Range("D4:M7").Cells.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png",
                          Microsoft.Office.Core.MsoTriState.msoFalse,
                          Microsoft.Office.Core.MsoTriState.msoCTrue,
                          Left:=70,
                          Top:=25,
                          Width:=100,
                          Height:=80)
            ' The first heading keeps the text Fecha Salida, but in this branch the column is
            ' filled from Fecha_Devolucion.
            hoja.Cells(det_Desecho, 1) = "Fecha Salida"
            hoja.Cells(det_Desecho, 2) = "Ingrediente"
            hoja.Cells(det_Desecho, 7) = "Libras"
            hoja.Cells(det_Desecho, 8) = "Kilos"
            hoja.Cells(det_Desecho, 10) = "Lote"
            hoja.Cells(det_Desecho, 12) = "Saco"

            hoja.Range("B9:F9").Merge()
            hoja.Range("J9:K9").Merge()
            hoja.Range("L9:M9").Merge()

            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Font.Bold = True
            hoja.Range("A" & det_Desecho & ":M" & det_Desecho).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            ' Details start on row 10, right after the heading row 9.
            det_Desecho = 10   '10 Fila inicio detalle

            Using conexion As New SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' Reads the same records as the DEVOLUCIONESALMACEN layout, but shows them in the
            ' standard columns with a computed Kilos value.
            Dim cmd8 As New SqlCommand("select * from devolucionesproduccion where Fecha_Devolucion between @inicio and @fin", conexion)
            cmd8.Parameters.AddWithValue("@inicio", Format(DTHInicio.Value, "yyyy-MM-dd"))
            cmd8.Parameters.AddWithValue("@fin", Format(DTHFin.Value, "yyyy-MM-dd"))
            Dim dr As SqlDataReader = cmd8.ExecuteReader()
            While dr.Read()
                hoja.Cells(det_Desecho, 1) = dr("Fecha_Devolucion")

                hoja.Cells(det_Desecho, 2) = dr("Producto")

                hoja.Cells(det_Desecho, 7) = dr("Libras")
                ' Same conversion as the other standard layouts: 10 lb gives 10 × 0.4536 = 4.536
                ' kg.
                hoja.Cells(det_Desecho, 8) = dr("Libras") * 0.4536
                hoja.Cells(det_Desecho, 10) = "'" & dr("Lote")
                hoja.Cells(det_Desecho, 12) = "'" & dr("Saco")

                det_Desecho = det_Desecho + 1
            End While
            conexion.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without building a report. Excel is only started by the accept button.
    ''' </summary>
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
End Class
