' Builds a current-inventory report in a new, visible Excel workbook when BtnAceptar is clicked.
' It draws a fixed header block, then chooses one of two data sources from the Opcion1 radio
' button. With Opcion1, it writes one row per lot and almacen of every product that has stock.
' Otherwise, it writes one row with the latest movement balance of the product named in
' TxtProducto. A single row counter, FilasImpresion, moves down the sheet across both paths; the
' other handlers only switch the product inputs on or off, open the search dialog or close the
' form.
Imports System.Data.SqlClient
Imports Microsoft.Office
Imports EXCEL = Microsoft.Office.Interop.Excel

Public Class FrmInventarioActual

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        Dim FilasImpresion As Integer
        ' The row counter is set to 10 before the column headers are written, so this starting
        ' value is never used for output.
        FilasImpresion = 6

        Dim Pagina As Integer
        Pagina = 0

        Dim PaginaInicio As Integer
        PaginaInicio = 0

        Dim pestaña As Integer
        pestaña = 1

        Dim ValorTotalCompra As Decimal
        ValorTotalCompra = 0

        Dim IvaTotal As Decimal
        IvaTotal = 0

        Dim TotalIvaTotal As Decimal
        TotalIvaTotal = 0

        Dim AbonosTotales As Decimal
        AbonosTotales = 0

        'DECLARAR EXCEL COMO APLICACION
        Dim XLAPP As EXCEL.Application
        Dim XLWB As EXCEL.Workbook
        Dim ValorLoteCelda As String
        ValorLoteCelda = ""
        Dim XLWS As EXCEL.Worksheet
        Dim ValorAlmacen As String
        ValorAlmacen = ""
        Dim FolioReporte As Integer
        FolioReporte = 0
        Dim TotalCompra15dias As Decimal
        TotalCompra15dias = 0
        Dim TotalKgsEntrada As Decimal
        TotalKgsEntrada = 0
        Dim ExisteLoteEntrada As Integer
        ExisteLoteEntrada = 0
        Dim ConteoEntradaLote As Integer
        ConteoEntradaLote = 0
        Dim EntradaKgsLoteOriginal As Integer
        EntradaKgsLoteOriginal = 0
        Dim ExistenciaKGTotal As Decimal
        ExistenciaKGTotal = 0
        Dim ConteoEntradas As Integer
        ConteoEntradas = 0
        Dim ExistenciaTotal As Decimal
        ExistenciaTotal = 0
        Dim ConteoSalidasLote As Integer
        ConteoSalidasLote = 0
        Dim ConteoSalidas As Integer
        ConteoSalidas = 0
        Dim ConteoLote As Integer
        ConteoLote = 0
        Dim ExistenciaKGSTotalVenta As Decimal
        ExistenciaKGSTotalVenta = 0
        Dim ProductoReporte As String
        ProductoReporte = ""
        Dim Descuento As Decimal
        Descuento = 0
        Dim Precio As Decimal
        Precio = 0

        'INICIAMOS LIBRO Y HOJA
        XLAPP = New EXCEL.Application()
        ' Excel is shown before any cell is written, so the user watches the sheet fill in. The
        ' workbook is left open and unsaved when the handler ends.
        XLAPP.Visible = True

        XLWB = XLAPP.Workbooks.Add
        XLWS = XLWB.Worksheets.Add
        XLWS.Name = "KARDEX"
        ' The second assignment replaces the first, so the sheet keeps the name REPORTE.
        XLWS.Name = "REPORTE"

        'JUNTAR CELDAS DE REPORTE
        XLWS.Range("B2:C7").Merge()
        'JUNTAR CELDAS DE TITULO
        XLWS.Range("D2:M3").Merge()
        ' Merged D2:M3 holds the title; B2:C7 is merged separately, and the picture added below is
        ' placed over that area.
        XLWS.Range("D2:M3").Interior.ColorIndex = 14
        XLWS.Range("D2:M3").Font.ColorIndex = 2

        XLWS.Range("D4:J5").Merge()
        XLWS.Range("K4:M5").Merge()

        XLWS.Range("D6:E6").Merge()
        XLWS.Range("F6:G6").Merge()
        XLWS.Range("H6:I6").Merge()
        XLWS.Range("J6:K6").Merge()
        XLWS.Range("L6:M6").Merge()

        XLWS.Range("D7:E7").Merge()
        XLWS.Range("F7:G7").Merge()
        XLWS.Range("H7:I7").Merge()
        XLWS.Range("J7:K7").Merge()
        XLWS.Range("L7:M7").Merge()

        ' Cells(2, 2) through Cells(7, 13) is B2:M7, the whole header block, so every merged
        ' header cell gets a full border.
        XLWS.Range(XLWS.Cells(2, 2), XLWS.Cells(7, 13)).Borders.LineStyle = EXCEL.XlLineStyle.xlContinuous
        XLWS.Range(XLWS.Cells(2, 2), XLWS.Cells(7, 13)).WrapText = True

        XLWS.Range("D2:M7").Font.Name = "Arial"

        XLWS.Range("D2:M3").Value = "EMPRESA EJEMPLO S.A."
        XLWS.Range("D2:M3").Font.Bold = True
        XLWS.Range("D2:M3").Font.Italic = True
        XLWS.Range("D2:M3").Font.Size = 20
        XLWS.Range("D2:M3").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("D4:J5").Value = "INVENTARIO ACTUAL POR LOTE"
        XLWS.Range("D4:J5").Font.Size = 16
        XLWS.Range("D4:J5").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("K4:M5").Font.Name = "Arial Narrow"

        XLWS.Range("K4:M5").Value = "Calle Ejemplo No.1 C.P. 00000 Ciudad Ejemplo"
        XLWS.Range("K4:M5").Font.Size = 12
        XLWS.Range("K4:M5").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("D6:E6").Value = "Fecha de Emision:"
        XLWS.Range("D6:E6").Font.Size = 12
        XLWS.Range("D6:E6").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("F6:G6").Value = "Ultima Emision:"
        XLWS.Range("F6:G6").Font.Size = 12
        XLWS.Range("F6:G6").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("H6:I6").Value = "Núm. de Revisión:"
        XLWS.Range("H6:I6").Font.Size = 12
        XLWS.Range("H6:I6").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("J6:K6").Value = "PRODUCTO"
        XLWS.Range("J6:K6").Font.Size = 12
        XLWS.Range("J6:K6").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("L6:M6").Value = "Pagina:"
        XLWS.Range("L6:M6").Font.Size = 12
        XLWS.Range("L6:M6").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("D7:E7").Value = "29 JUN 2020"
        XLWS.Range("D7:E7").Font.Size = 12
        XLWS.Range("D7:E7").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("F7:G7").Value = "NA"
        XLWS.Range("F7:G7").Font.Size = 12
        XLWS.Range("F7:G7").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("H7:I7").Value = "00"
        XLWS.Range("H7:I7").Font.Size = 12
        XLWS.Range("H7:I7").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("J7:K7").Value = "Guacamole"
        XLWS.Range("J7:K7").Font.Size = 12
        XLWS.Range("J7:K7").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        XLWS.Range("L7:M7").Value = "1 de 1"
        XLWS.Range("L7:M7").Font.Size = 12
        XLWS.Range("L7:M7").Cells.HorizontalAlignment = EXCEL.Constants.xlCenter

        ' The picture is placed 70 points from the left and 25 from the top at 100 by 80 points.
        ' Its file path is absolute, so the file must exist on the machine running the report, or
        ' AddPicture throws and no rows are written.
        XLWS.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Core.MsoTriState.msoFalse, Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

        'CELDAS DE ENCABEZADO
        FilasImpresion = 10
        ' Column headers go on row 10 and each spans a pair of merged cells, covering columns 1 to
        ' 12. After the +2 that follows, data starts on row 12, which leaves row 11 blank.
        XLWS.Cells(FilasImpresion, 1) = "PRODUCTO"
        XLWS.Cells(FilasImpresion, 1).Interior.ColorIndex = 43
        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 4)).Merge()
        XLWS.Cells(FilasImpresion, 5) = "LOTE"
        XLWS.Cells(FilasImpresion, 5).Interior.ColorIndex = 43
        XLWS.Range(XLWS.Cells(FilasImpresion, 5), XLWS.Cells(FilasImpresion, 6)).Merge()
        XLWS.Cells(FilasImpresion, 7) = "EXISTENCIA KGS / PZAS"
        XLWS.Cells(FilasImpresion, 7).Interior.ColorIndex = 43
        XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 8)).Merge()
        XLWS.Cells(FilasImpresion, 9) = "EXISTENCIA LIBRAS"
        XLWS.Cells(FilasImpresion, 9).Interior.ColorIndex = 43
        XLWS.Range(XLWS.Cells(FilasImpresion, 9), XLWS.Cells(FilasImpresion, 10)).Merge()
        XLWS.Cells(FilasImpresion, 11) = "ALMACEN"
        XLWS.Cells(FilasImpresion, 11).Interior.ColorIndex = 43
        XLWS.Range(XLWS.Cells(FilasImpresion, 11), XLWS.Cells(FilasImpresion, 12)).Merge()

        'ESTILO A CELDAS
        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 12)).Borders.LineStyle = EXCEL.XlLineStyle.xlContinuous
        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 12)).WrapText = True

        'Aumentamos el contador de las filas
        FilasImpresion = FilasImpresion + 2

        '********************************* COMIENZA ANALISIS DE BD *************************************************

        '*************************************** MANEJO TODOS LOS PRODUCTOS ****************************************
        If Opcion1.Checked = True Then

            ' In the all-products path, each query gets its own SqlConnection. The outer product
            ' reader stays open while the inner commands run, and a connection with an open
            ' SqlDataReader cannot run another command.
            Dim conexionI As New SqlConnection
            Dim ComandoI As SqlCommand

            conexionI.ConnectionString = conection
            conexionI.Open()

            ' Sorting by quality and then by name sets the order in which product blocks appear on
            ' the sheet.
            ComandoI = New SqlCommand("SELECT * FROM Catalogo_Productos order by calidad_producto, Nombre_producto", conexionI)

            Dim exIProducto As SqlDataReader
            exIProducto = ComandoI.ExecuteReader
            'la primera consulta 

            'LEO LA CONSULTA DE TODOS LOS PRODUCTOS
            While exIProducto.Read
                'SACO EL ID DEL PRODUCTO
                IProducto = exIProducto.Item(0)
                ' IProducto and Producto are not local to this method, so they still hold the last
                ' product read after the handler ends.
                Producto = exIProducto.Item(1)

                Dim conexionE As New SqlConnection
                Dim ComandoE As SqlCommand

                conexionE.ConnectionString = conection
                conexionE.Open()

                ' The count query is a cheap gate: when a product has no Existencias rows, the lot
                ' query and its connection are skipped. conexionE is still opened and closed for
                ' every product.
                ComandoE = New SqlCommand("SELECT count(*) FROM Existencias where  Id_Producto = @IdProducto", conexionE)
                ComandoE.Parameters.AddWithValue("@IdProducto", IProducto)

                Dim ExistenciaExistencia As Integer
                ExistenciaExistencia = ComandoE.ExecuteScalar
                If ExistenciaExistencia <> 0 Then

                    ' Opened only after the count check passes and closed once its reader is
                    ' drained. The connection's scope is one product.
                    Dim conexionIL As New SqlConnection
                    Dim ComandoIL As SqlCommand

                    conexionIL.ConnectionString = conection
                    conexionIL.Open()

                    ' Only rows with existencia > 0 are read, one total per lot and almacen.
                    ComandoIL = New SqlCommand("SELECT distinct(Lote), sum(Existencia), sum(ExistenciaKGS), almacen FROM Existencias where Id_Producto  =  @IdProducto and existencia > 0 group by Lote, almacen", conexionIL)
                    ComandoIL.Parameters.AddWithValue("@IdProducto", IProducto)

                    Dim exIProductoLote As SqlDataReader
                    exIProductoLote = ComandoIL.ExecuteReader

                    'LEO LOS LOTES DEL PRODUCTO
                    While exIProductoLote.Read
                        ' Each column is read by position from the grouped query. Position 1 is
                        ' sum(Existencia), written under the libras header, and position 2 is
                        ' sum(ExistenciaKGS), written under the kilos/pieces header.
                        ExistenciaKGTotal = exIProductoLote.Item(2)
                        ExistenciaTotal = exIProductoLote.Item(1)
                        lote = exIProductoLote.Item(0)
                        ValorAlmacen = exIProductoLote.Item(3)

                        ' Every lot row repeats the product name in merged columns 1 to 4, so a
                        ' product with three lots in two almacenes can take several consecutive
                        ' rows.
                        XLWS.Cells.Item(FilasImpresion, 1) = Producto
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 4)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 5) = lote
                        XLWS.Range(XLWS.Cells(FilasImpresion, 5), XLWS.Cells(FilasImpresion, 6)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 7) = ExistenciaKGTotal
                        XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 8)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 9) = ExistenciaTotal
                        XLWS.Range(XLWS.Cells(FilasImpresion, 9), XLWS.Cells(FilasImpresion, 10)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 11) = ValorAlmacen
                        XLWS.Range(XLWS.Cells(FilasImpresion, 11), XLWS.Cells(FilasImpresion, 12)).Merge()

                        ' Only the kilo total decides the colour, but the colour covers both
                        ' quantity columns, 7 to 10. For example, a lot summing to -3.5 kg is
                        ' shown in red, while 0 kg or more gets near-black text.
                        If ExistenciaKGTotal < 0 Then
                            XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 10)).Font.Color = RGB(255, 0, 0)
                        Else
                            XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 10)).Font.Color = RGB(10, 10, 10)
                        End If

                        'ESTILO A CELDAS
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 12)).Borders.LineStyle = EXCEL.XlLineStyle.xlContinuous
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 12)).WrapText = True
                        FilasImpresion = FilasImpresion + 1
                    End While
                    ' After this close, control returns to the outer reader for the next product.
                    ' No blank row is added between products in this path.
                    conexionIL.Close()
                End If

                ' This close runs whether or not the lot query ran, so each product's count
                ' connection is released before the next Read.
                conexionE.Close()

            End While

            'cerramos la conexion
            conexionI.Close()
        Else
            '*************************************** MANEJO DEL PRODUCTO CONSULTADO ****************************************

            Dim conexionI As New SqlConnection
            Dim ComandoI As SqlCommand

            conexionI.ConnectionString = conection
            conexionI.Open()

            ' The match is on the exact product name typed or chosen. With no match, the loop body
            ' never runs and the sheet keeps only its headers. If several catalog rows share the
            ' name, each one is processed.
            ComandoI = New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @NombreProducto", conexionI)
            ComandoI.Parameters.AddWithValue("@NombreProducto", TxtProducto.Text)

            Dim exIProducto As SqlDataReader
            exIProducto = ComandoI.ExecuteReader
            'la primera consulta 

            'LEO LA CONSULTA DEL PRODUCTO
            While exIProducto.Read
                'SACO EL ID DEL PRODUCTO
                IProducto = exIProducto.Item(0)
                Producto = exIProducto.Item(1)

                Dim conexionE As New SqlConnection
                Dim ComandoE As SqlCommand

                conexionE.ConnectionString = conection
                conexionE.Open()

                ' Unlike the all-products path, this gate counts inventory movements, not
                ' Existencias rows. A product with movements but no stock still gets a row.
                ComandoE = New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Id_Producto= @IdProducto", conexionE)
                ComandoE.Parameters.AddWithValue("@IdProducto", IProducto)

                Dim ExistenciaExistencia As Integer
                ExistenciaExistencia = ComandoE.ExecuteScalar
                If ExistenciaExistencia <> 0 Then

                    Dim conexionIL As New SqlConnection
                    Dim ComandoIL As SqlCommand

                    conexionIL.ConnectionString = conection
                    conexionIL.Open()

                    ' The subquery picks the highest Id_Movimiento for the product, so the row
                    ' read is its most recent movement. Its Existencia and ExistenciaLbs stand for
                    ' the current balance, not a per-lot sum.
                    ComandoIL = New SqlCommand("SELECT Existencia, ExistenciaLbs  FROM Movimientos_Inventario where Id_Movimiento = (SELECT MAX(Id_movimiento) from Movimientos_Inventario where Id_Producto  =  @IdProducto)", conexionIL)
                    ComandoIL.Parameters.AddWithValue("@IdProducto", IProducto)

                    Dim exIProductoLote As SqlDataReader
                    exIProductoLote = ComandoIL.ExecuteReader

                    'LEO LA ULTIMA EXISTENCIA DEL PRODUCTO
                    While exIProductoLote.Read
                        ' Existencia goes to column 7 and ExistenciaLbs to column 9, matching the
                        ' kilos/pieces and libras headers.
                        ExistenciaKGTotal = exIProductoLote.Item(0)
                        ExistenciaTotal = exIProductoLote.Item(1)

                        XLWS.Cells.Item(FilasImpresion, 1) = Producto
                        ' Columns 1 to 5 are merged for the name here, and nothing is written to
                        ' the lot or almacen columns. Borders in this path stop at column 10.
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 5)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 7) = ExistenciaKGTotal
                        XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 8)).Merge()
                        XLWS.Cells.Item(FilasImpresion, 9) = ExistenciaTotal
                        XLWS.Range(XLWS.Cells(FilasImpresion, 9), XLWS.Cells(FilasImpresion, 10)).Merge()

                        If ExistenciaKGTotal < 0 Then
                            XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 10)).Font.Color = RGB(255, 0, 0)
                        Else
                            XLWS.Range(XLWS.Cells(FilasImpresion, 7), XLWS.Cells(FilasImpresion, 10)).Font.Color = RGB(10, 10, 10)
                        End If

                        'ESTILO A CELDAS
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 10)).Borders.LineStyle = EXCEL.XlLineStyle.xlContinuous
                        XLWS.Range(XLWS.Cells(FilasImpresion, 1), XLWS.Cells(FilasImpresion, 10)).WrapText = True
                        FilasImpresion = FilasImpresion + 1
                    End While
                    conexionIL.Close()
                    ' An extra increment after each product leaves one blank row below its balance
                    ' line.
                    FilasImpresion = FilasImpresion + 1
                End If

                conexionE.Close()

            End While

            'cerramos la conexion
            conexionI.Close()

        End If


        '********************************* TERMINA ANALISIS DE BD *************************************************


        MsgBox("Reporte generado exitosamente")


    End Sub

    Private Sub FrmInventarioActual_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' Both values are set before ShowDialog, which blocks this form until the search dialog is
        ' closed. The dialog is resized to 500 by 500 on each call.
        Buscar = "PRODUCTO"
        BusquedaProducto = "REPORTEINVENTARIOACTUAL"
        FrmBuscar.Width = 500
        FrmBuscar.Height = 500
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub Opcion1_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion1.CheckedChanged
        ' With Opcion1, the report covers the whole catalog and BtnAceptar never reads
        ' TxtProducto, so the product inputs are switched off.
        BtnBuscarProducto.Enabled = False
        TxtProducto.Enabled = False
    End Sub

    Private Sub Opcion2_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion2.CheckedChanged
        ' Opcion2 makes BtnAceptar look up TxtProducto.Text by exact name, so the text box and the
        ' search button are switched back on.
        BtnBuscarProducto.Enabled = True
        TxtProducto.Enabled = True
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closing the form does not affect a workbook already generated, because the Excel
        ' instance stays open on its own.
        Me.Close()
    End Sub
End Class
