' Builds an inventory report in a new, visible Excel workbook from the Catalogo_Productos and
' Existencias tables when BtnAceptar is clicked. The shared value Reporte chooses the layout.
' "PRODUCTO" gives per-warehouse totals for each product, or per-lot lines when one product is
' chosen. "LOTEYSACO" gives one line per stock row with lot and bag. Opcion1 picks every catalog
' product, otherwise the product named in TxtProducto; the option handlers switch that text box
' and the search button on or off. For each product the code counts its Existencias rows, reads
' them only when there are any, and moves the row pointer xpaso down one line per record written.
Imports System.Data.SqlClient

''' <summary>
''' The form keeps no report state of its own; conection, Reporte, IProducto, Producto and lote are
''' shared values that it reads or overwrites but does not declare.
''' </summary>
Public Class FrmInventarioActualGeneral
    ''' <summary>
    ''' Only the form closes here; an Excel instance opened by an earlier report stays open.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The whole report is built inside this click handler, so the form waits until every row is
    ''' written; the closing message box appears only after the last connection is closed.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        ' xpaso is the sheet row pointer; both report branches reset it to 10 before writing
        ' anything, so the initial 6 is never used for a cell.
        Dim xpaso = 6
        Dim pasoaux = 0
        Dim fila = 0
        Dim cont = 1
        Dim sumaKGSGeneral As Decimal = 0
        Dim sumaExistenciaGeneral As Decimal = 0
        Dim sumaExistenciaLIBRAS As Decimal = 0
        Dim exilibras As Decimal = 0

        Dim appXL As Microsoft.Office.Interop.Excel.Application
        Dim Wb As Microsoft.Office.Interop.Excel.Workbook
        Dim nomHojaRpt As String = ""

        Dim Hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim nomHoja As String = ""
        Dim SumaRegistrosArea As Integer = 0

        Dim SumaArea70 As Decimal = 0
        Dim SumaArea86 As Decimal = 0

        Dim xcontrolImportar = 0
        Dim contGrupos = 0
        Dim contArea = 0
        ' sumaExistenciasKGS and sumaExistenciasTotal hold only the current reader row's values,
        ' not running totals: each Read overwrites them before they are written to the sheet.
        Dim sumaExistenciasKGS As Decimal = 0
        Dim SumaRegistrosAreaGral = 0
        Dim sumaExistenciasTotal As Decimal = 0
        Dim cadenaLote As String = ""
        Dim xNumdoc As Integer = 0
        Dim xauxnumsaco = 0
        Dim xnumsacogeneral = 0
        Dim exi1 As Decimal = 0
        Dim cadenaAlamacen = ""
        Dim SumaAreaGralExT As Decimal = 0
        Dim SumaTotal As Decimal = 0 'NO LO USO

        ' Excel is started and shown at once, so the rows appear as they are written; nothing in
        ' this method saves, closes or quits it, which leaves the workbook in the user's hands.
        appXL = New Microsoft.Office.Interop.Excel.Application
        appXL.Visible = True
        ' Workbooks.Add creates a workbook with Excel's default sheets and Worksheets.Add inserts
        ' one more; that new sheet, Hoja, receives every write below.
        Wb = appXL.Workbooks.Add
        Hoja = Wb.Worksheets.Add()
        ' The second assignment wins, so the sheet ends up named REPORTE.
        Hoja.Name = "INVENTARIO"
        Hoja.Name = "REPORTE"

        ' These merges run before the Reporte check, so a Reporte value that matches neither
        ' branch still yields a sheet with the empty merged title block and the success message.
        Hoja.Range("B2:C7").Merge()
        Hoja.Range("D2:M3").Merge()
        Hoja.Range("D2:M3").Interior.ColorIndex = 14
        Hoja.Range("D2:M3").Font.ColorIndex = 2
        ' D4:J5 takes the report title and K4:M5 the address text; each merged pair on row 6 holds
        ' a label, and the pair directly below it on row 7 holds its value.
        Hoja.Range("D4:J5").Merge()
        Hoja.Range("K4:M5").Merge()
        Hoja.Range("D6:E6").Merge()
        Hoja.Range("F6:G6").Merge()
        Hoja.Range("H6:I6").Merge()
        Hoja.Range("J6:K6").Merge()
        Hoja.Range("L6:M6").Merge()
        Hoja.Range("D7:E7").Merge()
        Hoja.Range("F7:G7").Merge()
        Hoja.Range("H7:I7").Merge()
        Hoja.Range("J7:K7").Merge()
        Hoja.Range("L7:M7").Merge()

        ' With Opcion1 the "PRODUCTO" layout writes one line per product and warehouse in columns
        ' A to J; for a single product it switches to the same 14-column, one-line-per-lot layout
        ' that "LOTEYSACO" uses.
        If Reporte = "PRODUCTO" Then
            ' Cells(2,2) to Cells(7,13) is B2:M7, the same block merged above, so borders and
            ' wrapping cover the whole title block.
            Hoja.Range(Hoja.Cells(2, 2), Hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
            Hoja.Range(Hoja.Cells(2, 2), Hoja.Cells(7, 13)).WrapText = True 'Ajustar texto

            Hoja.Range("D2:M7").Font.Name = "Arial"
            Hoja.Range("D2:M3").Value = "EMPRESA DEMO SA DE CV"
            Hoja.Range("D2:M3").Font.Bold = True
            Hoja.Range("D2:M3").Font.Italic = True
            Hoja.Range("D2:M3").Font.Size = 20
            Hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            Hoja.Range("D4:J5").Value = "INVENTARIO ACTUAL POR PRODUCTO"
            Hoja.Range("D4:J5").Font.Size = 16
            Hoja.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("K4:M5").Font.Name = "Arial Narrow"
            Hoja.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
            Hoja.Range("K4:M5").Font.Size = 12
            Hoja.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("D6:E6").Value = "Fecha de Emision:"
            Hoja.Range("D6:E6").Font.Size = 12
            Hoja.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("F6:G6").Value = "Ultima Emision:"
            Hoja.Range("F6:G6").Font.Size = 12
            Hoja.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("H6:I6").Value = "Núm. de Revisión:"
            Hoja.Range("H6:I6").Font.Size = 12
            Hoja.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("J6:K6").Value = "PRODUCTO"
            Hoja.Range("J6:K6").Font.Size = 12
            Hoja.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("L6:M6").Value = "Pagina:"
            Hoja.Range("L6:M6").Font.Size = 12
            Hoja.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            ' Every value on row 7 is fixed text from the code, not read from the data or the
            ' clock.
            Hoja.Range("D7:E7").Value = "29 JUN 2020"
            Hoja.Range("D7:E7").Font.Size = 12
            Hoja.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("F7:G7").Value = "NA"
            Hoja.Range("F7:G7").Font.Size = 12
            Hoja.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("H7:I7").Value = "00"
            Hoja.Range("H7:I7").Font.Size = 12
            Hoja.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("J7:K7").Value = "Guacamole"
            Hoja.Range("J7:K7").Font.Size = 12
            Hoja.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("L7:M7").Value = "1 de 1"
            Hoja.Range("L7:M7").Font.Size = 12
            Hoja.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter


            ' LinkToFile 0 and SaveWithDocument 1 embed a copy of the image in the workbook; the
            ' last four numbers are left, top, width and height in points. A missing file makes
            ' Excel raise an error, which ends the report before any data is written.
            Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", 0, 1, 70, 25, 100, 80) ' Cargar img en el sheet

            'ENCABEZADOS DE COLUMNAS EN EXCEL
            xpaso = 10
            ' Headers sit on row 10, leaving rows 8 and 9 empty. Each header cell is merged with
            ' the next cells in the same way the data lines are merged, so the columns line up.
            Hoja.Cells(xpaso, 1) = "PRODUCTO"
            Hoja.Cells(xpaso, 1).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()


            ' In the all-products loop, column 5 under this header receives SUM(ExistenciaKGS) and
            ' column 7 receives SUM(Existencia).
            Hoja.Cells(xpaso, 5) = "EXISTENCIA KGS / PZAS"
            Hoja.Cells(xpaso, 5).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

            Hoja.Cells(xpaso, 7) = "EXISTENCIA LIBRA"
            Hoja.Cells(xpaso, 7).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()


            Hoja.Cells(xpaso, 9) = "ALMACEN"
            Hoja.Cells(xpaso, 9).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

            ' 10 + 2 = 12, so the first data line is row 12 and row 11 stays blank; the
            ' single-product branch below relies on xpaso - 2 still being 10.
            xpaso = xpaso + 2

            ' Only a checked Opcion1 selects all products; any other state, including both options
            ' unchecked, takes the single-product path using TxtProducto.Text.
            If Opcion1.Checked = True Then

                ' While its reader is open, conexionB1 is busy, so the count and the detail query
                ' each need a connection of their own; conexionB2 and conexionB are opened and
                ' closed once per product inside the loop.
                Dim conexionB1 As New SqlConnection
                conexionB1.ConnectionString = conection
                conexionB1.Open()

                ' The order by calidad_producto, then Nombre_producto, is the order in which
                ' products appear on the sheet; the code takes columns 0 and 1 of SELECT * as the
                ' id and the name.
                Dim sqlB1 As New SqlCommand("SELECT * FROM Catalogo_Productos order by  calidad_producto, Nombre_producto", conexionB1)
                Dim LectorB1 As SqlDataReader = sqlB1.ExecuteReader

                Do While LectorB1.Read
                    ' IProducto and Producto are overwritten on every catalog row and keep the
                    ' last product's values after the loop ends.
                    IProducto = LectorB1.Item(0) 'valores del catalogo de productos
                    Producto = LectorB1.Item(1)

                    Dim conexionB2 As New SqlConnection
                    conexionB2.ConnectionString = conection
                    conexionB2.Open()

                    ' The count includes rows of any existencia, but the detail query keeps only
                    ' existencia > 0, so a product whose rows are all zero or below passes this
                    ' check yet writes no lines.
                    Dim sqlB2 As New SqlCommand("SELECT count(*) FROM Existencias where  Id_Producto = " & IProducto & "", conexionB2)
                    Dim LectorB2 As Integer = sqlB2.ExecuteScalar()

                    ' A count of zero skips opening the third connection for this product.
                    If LectorB2 <> 0 Then

                        Dim conexionB As New SqlConnection
                        conexionB.ConnectionString = conection
                        conexionB.Open()

                        ' One sheet line per almacen holds the product's total over its lots.
                        Dim sqlB As New SqlCommand("SELECT SUM(Existencia), SUM(ExistenciaKGS), almacen  FROM Existencias where Id_Producto  =  " & IProducto & " and existencia > " & 0 & " group by almacen", conexionB)
                        ' Example: lots of 5 and 3 in warehouse A and a lot of 2 in warehouse B
                        ' give two lines, 8 for A and 2 for B; rows whose existencia is 0 or less
                        ' are left out of both sums.
                        Dim LectorB As SqlDataReader = sqlB.ExecuteReader

                        ' Each grouped row writes one sheet line, and the product name is repeated
                        ' on every warehouse line.
                        Do While LectorB.Read

                            'Sumatorias solo de las existencias
                            sumaExistenciasKGS = LectorB.Item(1) 'valores de la tabla existencias
                            ' Item 0 is SUM(Existencia), item 1 SUM(ExistenciaKGS) and item 2
                            ' almacen, matching the select list.
                            sumaExistenciasTotal = LectorB.Item(0) 'valores de la tabla existencias
                            cadenaAlamacen = LectorB.Item(2)


                            ' The value is written before the merge, so it lands in the top-left
                            ' cell of the merged range A:D and is kept.
                            Hoja.Cells.Item(xpaso, 1) = Producto
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()

                            Hoja.Cells.Item(xpaso, 5) = sumaExistenciasKGS
                            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

                            Hoja.Cells.Item(xpaso, 7) = sumaExistenciasTotal
                            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()

                            Hoja.Cells.Item(xpaso, 9) = cadenaAlamacen
                            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

                            'Borde de celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 10)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 10)).WrapText = True 'Ajustar texto

                            ' The pointer advances only after a line is written, so a product with
                            ' no qualifying rows leaves no gap.
                            xpaso = xpaso + 1


                        Loop

                        conexionB.Close()


                    End If

                    ' conexionB2 is closed after the If, so it is closed whether the count was
                    ' zero or not.
                    conexionB2.Close()

                Loop

                ' After the catalog loop, xpaso points one row past the last data line.
                conexionB1.Close()


            Else
                'Select de productos individuales

                ' One line per lot: the headings of row 10 (two rows up) move right to make room for
                ' lot and bag, over the columns the lines below write.
                Hoja.Cells(xpaso - 2, 5) = "LOTE"
                ' The merges made on row 10 stay in place (E:F, G:H, I:J), so the new texts fill
                ' those merged cells with their existing color; only columns 11 to 14 need new
                ' color and merges.
                Hoja.Cells(xpaso - 2, 7) = "SACO"
                Hoja.Cells(xpaso - 2, 9) = "EXISTENCIA KGS / PZAS"
                Hoja.Cells(xpaso - 2, 11) = "EXISTENCIA LIBRA"
                Hoja.Cells(xpaso - 2, 11).Interior.ColorIndex = 43
                Hoja.Range(Hoja.Cells(xpaso - 2, 11), Hoja.Cells(xpaso - 2, 12)).Merge()
                Hoja.Cells(xpaso - 2, 13) = "ALMACEN"
                Hoja.Cells(xpaso - 2, 13).Interior.ColorIndex = 43
                Hoja.Range(Hoja.Cells(xpaso - 2, 13), Hoja.Cells(xpaso - 2, 14)).Merge()

                Dim conexionB1 As New SqlConnection
                conexionB1.ConnectionString = conection
                conexionB1.Open()

                Dim sqlB1 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @Nombre_producto", conexionB1)
                ' The name is passed as a parameter and must match exactly. If it matches no
                ' catalog row, the loop never runs and only headers appear, though the success
                ' message still shows; if several rows share the name, each gets its lines in
                ' turn.
                sqlB1.Parameters.AddWithValue("@Nombre_producto", TxtProducto.Text)
                Dim LectorB1 As SqlDataReader = sqlB1.ExecuteReader

                Do While LectorB1.Read
                    IProducto = LectorB1.Item(0) 'valores del catalogo de productos
                    Producto = LectorB1.Item(1)

                    Dim conexionB2 As New SqlConnection
                    conexionB2.ConnectionString = conection
                    conexionB2.Open()

                    Dim sqlB2 As New SqlCommand("SELECT count(*) FROM Existencias  where  Id_Producto= " & IProducto & "", conexionB2)
                    Dim LectorB2 As Integer = sqlB2.ExecuteScalar()

                    If LectorB2 <> 0 Then

                        Dim conexionB As New SqlConnection
                        conexionB.ConnectionString = conection
                        conexionB.Open()

                        ' Rows come back ungrouped in Id_Existencia order, and each stock row with
                        ' existencia above 0 becomes one sheet line.
                        Dim sqlB As New SqlCommand("SELECT Existencia, ExistenciaKGS, Lote, almacen, Id_Documento, NoSaco  FROM Existencias where Id_Producto  =  " & IProducto & " and existencia > " & 0 & " order by Id_Existencia", conexionB)
                        Dim LectorB As SqlDataReader = sqlB.ExecuteReader

                        Do While LectorB.Read


                            'Sumatorias solo de las existencias
                            sumaExistenciasKGS = LectorB.Item(1) 'valores de la tabla existencias
                            sumaExistenciasTotal = LectorB.Item(0) 'valores de la tabla existencias
                            ' lote is a shared value overwritten on each row.
                            lote = LectorB.Item(2)
                            cadenaAlamacen = LectorB.Item(3) 'valores de la tabla existencias
                            xNumdoc = LectorB.Item(4) 'valores de la tabla existencias

                            Hoja.Cells.Item(xpaso, 1) = Producto
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()

                            Hoja.Cells.Item(xpaso, 5) = lote
                            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

                            ' NoSaco is item 5; the leading spaces become part of the cell's text.
                            Hoja.Cells.Item(xpaso, 7) = "     " & LectorB.Item(5)
                            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()

                            Hoja.Cells.Item(xpaso, 9) = sumaExistenciasKGS
                            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

                            ' Existencia goes to column 11 under EXISTENCIA LIBRA, while
                            ' ExistenciaKGS went to column 9.
                            Hoja.Cells.Item(xpaso, 11) = sumaExistenciasTotal
                            Hoja.Range(Hoja.Cells(xpaso, 11), Hoja.Cells(xpaso, 12)).Merge()

                            Hoja.Cells.Item(xpaso, 13) = cadenaAlamacen
                            Hoja.Range(Hoja.Cells(xpaso, 13), Hoja.Cells(xpaso, 14)).Merge()

                            ' Only the KGS value decides the color. Example: ExistenciaKGS of -2.5
                            ' with Existencia 4 passes the existencia > 0 filter and paints
                            ' columns G to J, the bag and KGS cells, red. The else branch sets a
                            ' dark color so every line gets an explicit color.
                            If sumaExistenciasKGS < 0 Then
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(255, 0, 0)
                            Else
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(10, 10, 10)
                            End If

                            'Borde de celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).WrapText = True 'Ajustar texto

                            ' Lines for one product follow one another, and the next catalog
                            ' match, if any, continues on the following row.
                            xpaso = xpaso + 1


                        Loop

                        conexionB.Close()


                    End If

                    conexionB2.Close()

                Loop

                conexionB1.Close()

            End If



        ElseIf Reporte = "LOTEYSACO" Then
            ' "LOTEYSACO" writes its 14-column headers straight onto row 10 instead of rewriting
            ' them, and both of its branches write one line per stock row.
            Hoja.Range(Hoja.Cells(2, 2), Hoja.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
            Hoja.Range(Hoja.Cells(2, 2), Hoja.Cells(7, 13)).WrapText = True 'Ajustar texto

            Hoja.Range("D2:M7").Font.Name = "Arial"
            Hoja.Range("D2:M3").Value = "EMPRESA DEMO SA DE CV"
            Hoja.Range("D2:M3").Font.Bold = True
            Hoja.Range("D2:M3").Font.Italic = True
            Hoja.Range("D2:M3").Font.Size = 20
            Hoja.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            Hoja.Range("D4:J5").Value = "INVENTARIO ACTUAL POR LOTE Y SACO"
            Hoja.Range("D4:J5").Font.Size = 16
            Hoja.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("K4:M5").Font.Name = "Arial Narrow"
            Hoja.Range("K4:M5").Value = "Av. Ejemplo No.100 Col. Centro C.P. 00000 Ciudad Ejemplo, Mex."
            Hoja.Range("K4:M5").Font.Size = 12
            Hoja.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("D6:E6").Value = "Fecha de Emision:"
            Hoja.Range("D6:E6").Font.Size = 12
            Hoja.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("F6:G6").Value = "Ultima Emision:"
            Hoja.Range("F6:G6").Font.Size = 12
            Hoja.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("H6:I6").Value = "Núm. de Revisión:"
            Hoja.Range("H6:I6").Font.Size = 12
            Hoja.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("J6:K6").Value = "PRODUCTO"
            Hoja.Range("J6:K6").Font.Size = 12
            Hoja.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("L6:M6").Value = "Pagina:"
            Hoja.Range("L6:M6").Font.Size = 12
            Hoja.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("D7:E7").Value = "29 JUN 2020"
            Hoja.Range("D7:E7").Font.Size = 12
            Hoja.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("F7:G7").Value = "NA"
            Hoja.Range("F7:G7").Font.Size = 12
            Hoja.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("H7:I7").Value = "00"
            Hoja.Range("H7:I7").Font.Size = 12
            Hoja.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("J7:K7").Value = "Guacamole"
            Hoja.Range("J7:K7").Font.Size = 12
            Hoja.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            Hoja.Range("L7:M7").Value = "1 de 1"
            Hoja.Range("L7:M7").Font.Size = 12
            Hoja.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

            ' The same embedded picture, position and size as in the product report.
            Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", 0, 1, 70, 25, 100, 80) ' Cargar img en el sheet

            'ENCABEZADOS DE COLUMNAS EN EXCEL
            xpaso = 10
            ' Header cells are merged in pairs (A:D, then E:F, G:H, I:J, K:L, M:N), matching the
            ' merges on each data line.
            Hoja.Cells(xpaso, 1) = "PRODUCTO"
            Hoja.Cells(xpaso, 1).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()

            Hoja.Cells(xpaso, 5) = "LOTE"
            Hoja.Cells(xpaso, 5).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

            Hoja.Cells(xpaso, 7) = "SACO"
            Hoja.Cells(xpaso, 7).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()

            Hoja.Cells(xpaso, 9) = "EXISTENCIA KGS / PZAS"
            Hoja.Cells(xpaso, 9).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

            Hoja.Cells(xpaso, 11) = "EXISTENCIA LIBRAS"
            Hoja.Cells(xpaso, 11).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 11), Hoja.Cells(xpaso, 12)).Merge()

            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 12)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 12)).WrapText = True 'Ajustar texto

            ' ALMACEN is added after the first border pass over A:L, so it is the wider pass below
            ' that draws borders around columns M:N.
            Hoja.Cells(xpaso, 13) = "ALMACEN"
            Hoja.Cells(xpaso, 13).Interior.ColorIndex = 43
            Hoja.Range(Hoja.Cells(xpaso, 13), Hoja.Cells(xpaso, 14)).Merge()

            'Borde de encabezados
            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).WrapText = True 'Ajustar texto

            ' Data again starts at row 12, one blank row under the headers.
            xpaso = xpaso + 2

            If Opcion1.Checked = True Then

                Dim conexionB1 As New SqlConnection
                conexionB1.ConnectionString = conection
                conexionB1.Open()

                Dim sqlB1 As New SqlCommand("SELECT * FROM Catalogo_Productos order by  calidad_producto, Nombre_producto", conexionB1)
                Dim LectorB1 As SqlDataReader = sqlB1.ExecuteReader

                Do While LectorB1.Read
                    IProducto = LectorB1.Item(0) 'valores del catalogo de productos
                    Producto = LectorB1.Item(1)

                    Dim conexionB2 As New SqlConnection
                    conexionB2.ConnectionString = conection
                    conexionB2.Open()

                    Dim sqlB2 As New SqlCommand("SELECT count(*) FROM Existencias where  Id_Producto = " & IProducto & "", conexionB2)
                    Dim LectorB2 As Integer = sqlB2.ExecuteScalar()

                    If LectorB2 <> 0 Then

                        Dim conexionB As New SqlConnection
                        conexionB.ConnectionString = conection
                        conexionB.Open()

                        ' With no order by and no grouping, line order is whatever SQL Server
                        ' returns. In this select list almacen is item 2 and lote item 3, unlike
                        ' the other detail query, and the reads below follow that order.
                        Dim sqlB As New SqlCommand("SELECT Existencia, ExistenciaKGS, almacen, lote, nosaco  FROM Existencias where Id_Producto  =  " & IProducto & " and existencia > " & 0 & "", conexionB)
                        Dim LectorB As SqlDataReader = sqlB.ExecuteReader

                        Do While LectorB.Read

                            'Sumatorias solo de las existencias
                            sumaExistenciasKGS = LectorB.Item(1) 'valores de la tabla existencias
                            sumaExistenciasTotal = LectorB.Item(0) 'valores de la tabla existencias
                            ' lote comes from item 3 and cadenaAlamacen from item 2, matching this
                            ' query's column order.
                            lote = LectorB.Item(3)
                            cadenaAlamacen = LectorB.Item(2) 'valores de la tabla existencias

                            Hoja.Cells.Item(xpaso, 1) = Producto
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()

                            Hoja.Cells.Item(xpaso, 5) = lote
                            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

                            ' Column 9 gets ExistenciaKGS and column 11 gets Existencia, as in the
                            ' single-product branch.
                            Hoja.Cells.Item(xpaso, 7) = "    " & LectorB.Item(4)
                            ' The bag text here carries four leading spaces, one fewer than in the
                            ' single-product lines.
                            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()

                            Hoja.Cells.Item(xpaso, 9) = sumaExistenciasKGS
                            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

                            Hoja.Cells.Item(xpaso, 11) = sumaExistenciasTotal
                            Hoja.Range(Hoja.Cells(xpaso, 11), Hoja.Cells(xpaso, 12)).Merge()

                            Hoja.Cells.Item(xpaso, 13) = cadenaAlamacen
                            Hoja.Range(Hoja.Cells(xpaso, 13), Hoja.Cells(xpaso, 14)).Merge()

                            ' As in the other detail loops, a negative ExistenciaKGS paints the
                            ' bag and KGS cells red, and otherwise they are set dark.
                            If sumaExistenciasKGS < 0 Then
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(255, 0, 0)
                            Else
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(10, 10, 10)
                            End If

                            'Borde de celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).WrapText = True 'Ajustar texto

                            xpaso = xpaso + 1


                        Loop

                        ' The reader's connection closes after the last line for this product; the
                        ' next product opens a new one.
                        conexionB.Close()


                    End If

                    conexionB2.Close()

                Loop

                ' Closing conexionB1 ends the catalog reader as well.
                conexionB1.Close()


            Else
                'Select de productos individuales

                Dim conexionB1 As New SqlConnection
                conexionB1.ConnectionString = conection
                conexionB1.Open()

                ' Same exact-name lookup as in the product report; an unmatched name writes no
                ' data lines.
                Dim sqlB1 As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @Nombre_producto", conexionB1)
                sqlB1.Parameters.AddWithValue("@Nombre_producto", TxtProducto.Text)
                Dim LectorB1 As SqlDataReader = sqlB1.ExecuteReader

                Do While LectorB1.Read
                    IProducto = LectorB1.Item(0) 'valores del catalogo de productos
                    Producto = LectorB1.Item(1)

                    Dim conexionB2 As New SqlConnection
                    conexionB2.ConnectionString = conection
                    conexionB2.Open()

                    Dim sqlB2 As New SqlCommand("SELECT count(*) FROM Existencias  where  Id_Producto= " & IProducto & "", conexionB2)
                    Dim LectorB2 As Integer = sqlB2.ExecuteScalar()

                    If LectorB2 <> 0 Then

                        Dim conexionB As New SqlConnection
                        conexionB.ConnectionString = conection
                        conexionB.Open()

                        ' Same query as the single-product branch of the product report. Here
                        ' column 9 gets ExistenciaKGS and column 11 gets Existencia, as in the
                        ' all-products branch above.
                        Dim sqlB As New SqlCommand("SELECT Existencia, ExistenciaKGS, Lote, almacen, Id_Documento, NoSaco  FROM Existencias where Id_Producto  =  " & IProducto & " and existencia > " & 0 & " order by Id_Existencia", conexionB)
                        Dim LectorB As SqlDataReader = sqlB.ExecuteReader

                        Do While LectorB.Read


                            'Sumatorias solo de las existencias
                            sumaExistenciasKGS = LectorB.Item(1) 'valores de la tabla existencias
                            sumaExistenciasTotal = LectorB.Item(0) 'valores de la tabla existencias
                            lote = LectorB.Item(2)
                            cadenaAlamacen = LectorB.Item(3) 'valores de la tabla existencias
                            ' xNumdoc receives Id_Documento from item 4 on each row.
                            xNumdoc = LectorB.Item(4) 'valores de la tabla existencias

                            Hoja.Cells.Item(xpaso, 1) = Producto
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 4)).Merge()

                            Hoja.Cells.Item(xpaso, 5) = lote
                            Hoja.Range(Hoja.Cells(xpaso, 5), Hoja.Cells(xpaso, 6)).Merge()

                            ' NoSaco, item 5, follows five spaces here, as in the product report's
                            ' single-product lines.
                            Hoja.Cells.Item(xpaso, 7) = "     " & LectorB.Item(5)
                            Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 8)).Merge()

                            Hoja.Cells.Item(xpaso, 9) = sumaExistenciasKGS
                            Hoja.Range(Hoja.Cells(xpaso, 9), Hoja.Cells(xpaso, 10)).Merge()

                            Hoja.Cells.Item(xpaso, 11) = sumaExistenciasTotal
                            Hoja.Range(Hoja.Cells(xpaso, 11), Hoja.Cells(xpaso, 12)).Merge()

                            Hoja.Cells.Item(xpaso, 13) = cadenaAlamacen
                            Hoja.Range(Hoja.Cells(xpaso, 13), Hoja.Cells(xpaso, 14)).Merge()

                            ' Columns 7 to 10 turn red only when ExistenciaKGS is negative;
                            ' Existencia is already above 0 because of the query filter.
                            If sumaExistenciasKGS < 0 Then
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(255, 0, 0)
                            Else
                                Hoja.Range(Hoja.Cells(xpaso, 7), Hoja.Cells(xpaso, 10)).Font.Color = RGB(10, 10, 10)
                            End If

                            'Borde de celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous 'poner borde a todas las celdas
                            Hoja.Range(Hoja.Cells(xpaso, 1), Hoja.Cells(xpaso, 14)).WrapText = True 'Ajustar texto

                            xpaso = xpaso + 1


                        Loop

                        conexionB.Close()


                    End If

                    ' Closed on every catalog match, whether or not stock rows were found.
                    conexionB2.Close()

                Loop

                conexionB1.Close()

            End If



        End If

        ' The message appears on every run, including when no product matched or Reporte had
        ' neither value.
        MsgBox("Reporte generado exitosamente")


    End Sub

    ''' <summary>
    ''' Nothing is set when the form loads, so the enabled state of TxtProducto and
    ''' BtnBuscarProducto comes from the form's designer until an option changes.
    ''' </summary>
    Private Sub FrmInventarioActualGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when Opcion1 is checked and when it is unchecked, and this handler
    ''' disables the product controls in both cases; only the single-product branches read
    ''' TxtProducto.
    ''' </summary>
    Private Sub Opcion1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opcion1.CheckedChanged
        BtnBuscarProducto.Enabled = False
        TxtProducto.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs when Opcion2 is checked or unchecked and enables the product controls in both cases.
    ''' </summary>
    Private Sub Opcion2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opcion2.CheckedChanged
        BtnBuscarProducto.Enabled = True
        TxtProducto.Enabled = True
    End Sub

    Private Sub BtnBuscarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarProducto.Click
        ' Both shared values are set before ShowDialog, which blocks until FrmBuscar is closed;
        ' width and height are set again on every click.
        Buscar = "PRODUCTO"
        BusquedaProducto = "REPORTEINVENTARIOGENERAL"
        FrmBuscar.Width = 500
        FrmBuscar.Height = 500
        FrmBuscar.ShowDialog()
    End Sub

End Class
