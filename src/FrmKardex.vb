' Builds a kardex of inventory movements in a new, visible Excel workbook from SQL Server data
' when BtnAceptar is clicked. The click handler draws a fixed title block and column headers. It
' then walks either the whole product catalog (Opcion1) or the catalog rows whose name equals
' TxtProducto. For each product with movements in the chosen warehouse, it writes a heading, one
' row per active movement between the two dates, and rows totalling entries, exits and all
' movements. A single counter, NumeroHoja, holds the next free sheet row, so the blocks must be
' written in the order shown. The other handlers switch the product inputs on and off, open the
' product search dialog and close the form.
Imports System.Data.SqlClient
Public Class FrmKardex
    ''' <summary>
    ''' Runs the whole report in one pass on the UI thread. Many of the locals declared below are
    ''' never read; the ones that matter are the row counter, the date range, the per-row fields and
    ''' the six per-product totals.
    ''' </summary>
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click

        ' NumeroHoja is the sheet row counter despite its name. Its starting value of 6 is
        ' overwritten with 10 before any row is written.
        Dim NumeroHoja As Integer = 6
        Dim NumeroPagina As Integer = 0
        Dim Folio As Integer = 0
        Dim PaginaActual As Integer = 1
        Dim Total As Decimal = 0.0
        Dim TotalIva As Decimal = 0.0
        Dim TotalIeps As Decimal = 0.0
        Dim Acumulado As Decimal = 0.0
        'Instanciar libro de trabajo y hoja de trabajo
        Dim libro As Microsoft.Office.Interop.Excel.Application
        Dim libroReporte As Microsoft.Office.Interop.Excel.Workbook
        Dim NombreArchivo As String = ""
        Dim hojaReporte As Microsoft.Office.Interop.Excel.Worksheet
        Dim NombreHoja As String = ""
        Dim Orden As Integer = 0
        Dim Cantidad As Decimal = 0
        Dim CantidadKilo As Decimal = 0
        Dim NumeroFila As Integer = 0
        Dim Total_caja As Integer = 0
        Dim cantidadpallet As Integer = 0
        Dim cantidadtarima As Integer = 0
        Dim Total_cantidad As Decimal = 0
        Dim Total_Kilos As Decimal = 0
        Dim Numero_Folio As Integer = 0
        Dim Total_tarima As Decimal = 0
        Dim operacion As String = ""
        Dim CantidadE As Decimal = 0
        Dim cantidadS As Decimal = 0
        Dim cantidadA As Decimal = 0
        Dim TotalCantidadE As Decimal = 0
        Dim TotalCantidadS As Decimal = 0
        Dim CantidadEKGS As Decimal = 0
        Dim CantidadKDES As Decimal = 0
        Dim TotalCantidad As Decimal = 0
        Dim TotalKGS As Decimal = 0
        Dim BI As String = ""
        Dim Notas As String = ""
        Dim Detalle As String = ""
        ' The start and end dates are converted from the controls' text with culture-dependent
        ' parsing. Text that does not parse as a date throws here, before Excel is opened.
        Dim FI As Date = FechaInicio.Text
        Dim FF As Date = FechaFin.Text
        Dim PrecioCompra As Decimal = 0
        '
        'Obtenemos el libro y la hoja
        '
        libro = New Microsoft.Office.Interop.Excel.Application()
        ' Making Excel visible lets the user watch the sheet fill. Nothing in this method saves
        ' the workbook or quits Excel, so it stays open for the user afterwards.
        libro.Visible = True
        libroReporte = libro.Workbooks.Add

        ' Worksheets.Add with no arguments inserts the new sheet before the active one in the
        ' fresh workbook. All later writes go through hojaReporte, not through the default sheets.
        hojaReporte = CType(libroReporte.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)

        hojaReporte.Name = "KARDEX"
        ' The second assignment replaces the first, so the tab ends up titled REPORTE.
        hojaReporte.Name = "REPORTE"

        ' The title block spans B2:M7. B2:C7 is one merged cell, and D:M is split into a banner, a
        ' subtitle and an address, plus two rows of label/value pairs each two columns wide.
        hojaReporte.Range("B2:C7").Merge() '(izquierda , abajo)
        hojaReporte.Range("D2:M3").Merge() '(derecha , abajo)

        hojaReporte.Range("D2:M3").Interior.ColorIndex = 14
        hojaReporte.Range("D2:M3").Font.ColorIndex = 2
        hojaReporte.Range("D4:J5").Merge()
        hojaReporte.Range("K4:M5").Merge()
        hojaReporte.Range("D6:E6").Merge()
        hojaReporte.Range("F6:G6").Merge()
        hojaReporte.Range("H6:I6").Merge()
        hojaReporte.Range("J6:K6").Merge()
        hojaReporte.Range("L6:M6").Merge()
        hojaReporte.Range("D7:E7").Merge()
        hojaReporte.Range("F7:G7").Merge()
        hojaReporte.Range("H7:I7").Merge()
        hojaReporte.Range("J7:K7").Merge()
        hojaReporte.Range("L7:M7").Merge()
        ' One border and text-wrap setting covers the whole block from row 2, column B to row 7,
        ' column M, so every merged piece inside it gets a grid line.
        hojaReporte.Range(hojaReporte.Cells(2, 2), hojaReporte.Cells(7, 13)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hojaReporte.Range(hojaReporte.Cells(2, 2), hojaReporte.Cells(7, 13)).WrapText = True
        hojaReporte.Range("D2:M7").Font.Name = "Arial"
        hojaReporte.Range("D2:M3").Value = "COMERCIALIZADORA EJEMPLO"
        hojaReporte.Range("D2:M3").Font.Bold = True
        hojaReporte.Range("D2:M3").Font.Italic = True
        hojaReporte.Range("D2:M3").Font.Size = 20
        hojaReporte.Range("D2:M3").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("D4:J5").Value = "KARDEX DE MOVIMIENTOS"
        hojaReporte.Range("D4:J5").Font.Size = 16
        hojaReporte.Range("D4:J5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        'DATOS
        hojaReporte.Range("K4:M5").Font.Name = "Arial Narrow"
        hojaReporte.Range("K4:M5").Value = "Calle Ejemplo No.1 Col. Centro C.P. 00000 Ciudad Ejemplo"
        hojaReporte.Range("K4:M5").Font.Size = 12
        hojaReporte.Range("K4:M5").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("D6:E6").Value = "Fecha de Emision:"
        hojaReporte.Range("D6:E6").Font.Size = 12
        hojaReporte.Range("D6:E6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("F6:G6").Value = "Ultima Emision:"
        hojaReporte.Range("F6:G6").Font.Size = 12
        hojaReporte.Range("F6:G6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("H6:I6").Value = "Núm. de Revisión:"
        hojaReporte.Range("H6:I6").Font.Size = 12
        hojaReporte.Range("H6:I6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("J6:K6").Value = "PRODUCTO"
        hojaReporte.Range("J6:K6").Font.Size = 12
        hojaReporte.Range("J6:K6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("L6:M6").Value = "Pagina:"
        hojaReporte.Range("L6:M6").Font.Size = 12
        hojaReporte.Range("L6:M6").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' The header values in row 7 are fixed literals, not values taken from the form or the
        ' data. The "1 de 1" page text does not change with how many rows are written.
        hojaReporte.Range("D7:E7").Value = "29 JUN 2020"
        hojaReporte.Range("D7:E7").Font.Size = 12
        hojaReporte.Range("D7:E7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("F7:G7").Value = "NA"
        hojaReporte.Range("F7:G7").Font.Size = 12
        hojaReporte.Range("F7:G7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("H7:I7").Value = "00"
        hojaReporte.Range("H7:I7").Font.Size = 12
        hojaReporte.Range("H7:I7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("J7:K7").Value = "Guacamole"
        hojaReporte.Range("J7:K7").Font.Size = 12
        hojaReporte.Range("J7:K7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        hojaReporte.Range("L7:M7").Value = "1 de 1"
        hojaReporte.Range("L7:M7").Font.Size = 12
        hojaReporte.Range("L7:M7").Cells.HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter

        ' Embeds, rather than links, an image from a fixed local file at 70 points from the left
        ' and 25 from the top, sized 100 by 80 points. If the file is missing, the call throws and
        ' the report stops with the header half built.
        hojaReporte.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, 70, 25, 100, 80)

        NumeroHoja = 10
        hojaReporte.Cells(NumeroHoja, 1) = "FECHA"
        hojaReporte.Cells(NumeroHoja, 1).Interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 6) = "FOLIO"
        hojaReporte.Cells(NumeroHoja, 6).interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 2) = "ALMACEN"
        hojaReporte.Cells(NumeroHoja, 2).interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 3) = "SUBALMACEN"
        hojaReporte.Cells(NumeroHoja, 3).interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 4) = "TIPO OPERACION"
        hojaReporte.Cells(NumeroHoja, 4).Interior.ColorIndex = 43
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 4), (hojaReporte.Cells(NumeroHoja, 5))).Merge()

        hojaReporte.Cells(NumeroHoja, 7) = "PRESENTACION"
        hojaReporte.Cells(NumeroHoja, 7).Interior.ColorIndex = 43
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()

        hojaReporte.Cells(NumeroHoja, 7) = "PRESENTACION"
        hojaReporte.Cells(NumeroHoja, 7).Interior.ColorIndex = 43
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()

        hojaReporte.Cells(NumeroHoja, 9) = "LOTE"
        hojaReporte.Cells(NumeroHoja, 9).Interior.ColorIndex = 43

        hojaReporte.Cells(NumeroHoja, 10) = "SACO"
        hojaReporte.Cells(NumeroHoja, 10).Interior.ColorIndex = 43

        hojaReporte.Cells(NumeroHoja, 11) = "ENTRADAS"
        hojaReporte.Cells(NumeroHoja, 11).Interior.ColorIndex = 43
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 11), (hojaReporte.Cells(NumeroHoja, 12))).Merge()

        hojaReporte.Cells(NumeroHoja, 13) = "SALIDAS"
        hojaReporte.Cells(NumeroHoja, 13).Interior.ColorIndex = 43
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 13), (hojaReporte.Cells(NumeroHoja, 14))).Merge()

        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True
        ' Row 11 is a second header row that splits ENTRADAS (K, L) and SALIDAS (M, N) into KGS
        ' and LBS unit columns.
        NumeroHoja = NumeroHoja + 1

        hojaReporte.Cells(NumeroHoja, 11) = "KGS"
        hojaReporte.Cells(NumeroHoja, 11).Interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 12) = "LBS"
        hojaReporte.Cells(NumeroHoja, 12).Interior.ColorIndex = 43

        hojaReporte.Cells(NumeroHoja, 13) = "KGS"
        hojaReporte.Cells(NumeroHoja, 13).Interior.ColorIndex = 43
        hojaReporte.Cells(NumeroHoja, 14) = "LBS"
        hojaReporte.Cells(NumeroHoja, 14).Interior.ColorIndex = 43

        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 9), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 9), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True

        ' Skipping two rows leaves row 12 blank, so the first product heading lands on row 13.
        NumeroHoja = NumeroHoja + 2

        ' Opcion1 checked means every catalog product; any other state falls to the single-product
        ' branch. In both branches an empty warehouse combo skips all queries, leaving only the
        ' headers before the success message.
        If Opcion1.Checked = True Then
            If cmbalmacen.Text <> "" Then
                '-----------PRODUCTOS------------------

                Dim sqlconPro As New SqlConnection
                sqlconPro.ConnectionString = conection
                sqlconPro.Open()

                ' Products come out alphabetically by name. The loop takes column 0 as the product
                ' id and column 1 as the display name.
                Dim commandPro As New SqlCommand("SELECT * FROM Catalogo_Productos order by Nombre_producto", sqlconPro)
                Dim LectorPro As SqlDataReader = commandPro.ExecuteReader

                While LectorPro.Read

                    ' The six totals must be reset for each product. They are assigned only when a
                    ' count query finds rows, so without the reset a product with no exits would
                    ' show the previous product's exit figures.
                    TotalCantidadE = 0
                    CantidadEKGS = 0
                    TotalCantidadS = 0
                    CantidadKDES = 0
                    TotalCantidad = 0
                    TotalKGS = 0

                    ' The id is concatenated straight into every movement query below, so it has
                    ' to be a value that reads as a number in SQL.
                    IProducto = LectorPro(0)
                    Producto = LectorPro(1)

                    Dim sqlcontarproducto As New SqlConnection
                    sqlcontarproducto.ConnectionString = conection
                    sqlcontarproducto.Open()

                    ' ExecuteScalar returns the first column of the first matching row, or Nothing
                    ' when no active movement of this product in this warehouse falls in the date
                    ' range. Nothing converts to 0, and 0 skips the product entirely: no heading
                    ' and no totals rows.
                    Dim commandcontarP As New SqlCommand("SELECT * FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO' order by Fecha_Movimiento", sqlcontarproducto)
                    commandcontarP.Parameters.AddWithValue("@almacen", cmbalmacen.Text)

                    Dim Numeroproducto As Integer = commandcontarP.ExecuteScalar

                    If Numeroproducto <> 0 Then
                        ' The connection is closed early once the check passes. The Close after
                        ' End If covers the skipped case, and a second Close on an already closed
                        ' SqlConnection does nothing.
                        sqlcontarproducto.Close()

                        ' The product heading goes in B:D of its own row, bold and italic, and the
                        ' counter moves down so the movement rows start just below it.
                        hojaReporte.Cells(NumeroHoja, 2) = Producto
                        hojaReporte.Cells(NumeroHoja, 2).Font.Bold = True
                        hojaReporte.Cells(NumeroHoja, 2).Font.Italic = True

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).Merge()
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).WrapText = True
                        NumeroHoja = NumeroHoja + 1

                        'ENTRADAS 

                        Dim sqlcon As New SqlConnection '(CONSULTA)
                        sqlcon.ConnectionString = conection
                        sqlcon.Open()

                        ' Uses the same filter as the existence check, ordered by movement date,
                        ' so the rows appear chronologically within each product.
                        Dim command As New SqlCommand("SELECT * FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO' order by Fecha_Movimiento", sqlcon)
                        command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim Lector As SqlDataReader = command.ExecuteReader

                        While Lector.Read

                            ' Fields are read by column position from SELECT *, so changing the
                            ' column order of Movimientos_Inventario shifts every one of them. A
                            ' NULL in any of these columns throws on assignment and ends the
                            ' report partway through.
                            Fecha = Lector(1)
                            operacion = Lector(2)
                            Orden = Lector(3)
                            ' Producto is overwritten from the movement row. The heading has
                            ' already been written, so this changes only the variable, not the
                            ' sheet.
                            Producto = Lector(5)
                            Cantidad = Lector(6)
                            CantidadKilo = Lector(8)
                            codigopresentacion = Lector(10)
                            lote = Lector(11)
                            BI = Lector(13)
                            Notas = Lector(14)
                            Detalle = Lector(15)

                            ' In this layout, column B holds movement column 13, column C holds
                            ' column 14, D:E holds the operation, and F holds the folio read from
                            ' column 3.
                            hojaReporte.Cells(NumeroHoja, 1) = Fecha
                            hojaReporte.Cells(NumeroHoja, 2) = BI
                            hojaReporte.Cells(NumeroHoja, 3) = Notas
                            hojaReporte.Cells(NumeroHoja, 4) = operacion
                            hojaReporte.Cells(NumeroHoja, 6) = Orden

                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 4), (hojaReporte.Cells(NumeroHoja, 5))).Merge()

                            hojaReporte.Cells(NumeroHoja, 7) = codigopresentacion
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()


                            ' A leading apostrophe makes Excel store the value as text. For
                            ' example, a lot of 0042 keeps its zeros instead of becoming 42.
                            hojaReporte.Cells(NumeroHoja, 9) = "'" & lote
                            hojaReporte.Cells(NumeroHoja, 10) = "'" & Detalle
                            'caso q sea una entrada todo lo que se aya comprado (numeros)


                            If operacion = "ENTRADA" Then
                                ' Only the exact text ENTRADA puts the quantities under ENTRADAS;
                                ' every other operation value goes under SALIDAS. Column 6 goes in
                                ' the KGS column and column 8 in the LBS column. "0.####" prints
                                ' up to four decimals without trailing zeros, so 12.5000 shows as
                                ' 12.5.
                                hojaReporte.Cells(NumeroHoja, 11) = Format(Cantidad, "0.####")
                                hojaReporte.Cells(NumeroHoja, 12) = Format(CantidadKilo, "0.###")
                                ' Font colour marks the kind of movement: blue for entries and red
                                ' for everything else. It is applied to columns E:F, which here
                                ' are the right half of the merged operation cell and the folio.
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(0, 0, 255)
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(0, 0, 255)

                            Else


                                hojaReporte.Cells(NumeroHoja, 13) = Format(Cantidad, "0.####")
                                hojaReporte.Cells(NumeroHoja, 14) = Format(CantidadKilo, "0.###")
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(255, 0, 0)

                            End If

                            ' Every movement row gets borders and wrapping across A:N, whichever
                            ' side its quantities went to.
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True

                            NumeroHoja = NumeroHoja + 1

                        End While
                        sqlcon.Close()

                        Dim sqlcona As New SqlConnection '(CONSULTA)
                        sqlcona.ConnectionString = conection
                        sqlcona.Open()

                        ' The row count comes before the sum because SUM over no rows returns
                        ' NULL, and assigning that to a Decimal would throw. With the guard, a
                        ' product with no entries keeps the zeros set at the top of the loop.
                        Dim commanda As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion = 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO' ", sqlcona)
                        commanda.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim Numero As Integer = commanda.ExecuteScalar

                        If Numero <> 0 Then
                            ' The sum runs on the same connection as the count. That works because
                            ' ExecuteScalar has finished and left the connection free.
                            commanda = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion = 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlcona)
                            commanda.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorE As SqlDataReader = commanda.ExecuteReader

                            While lectorE.Read
                                ' The aggregate returns exactly one row, so this loop assigns
                                ' once. sum(cantidad) feeds the KGS total and sum(cantidadlbs) the
                                ' LBS total.
                                TotalCantidadE = lectorE(0)
                                CantidadEKGS = lectorE(1)

                            End While

                        End If
                        sqlcona.Close()

                        'SALIDAS 

                        Dim sqlconS As New SqlConnection '(CONSULTA)
                        sqlconS.ConnectionString = conection
                        sqlconS.Open()

                        ' Exits are every active operation other than ENTRADA, the same split used
                        ' for the per-row colouring. Rows whose Operacion is NULL match neither
                        ' this filter nor the entries filter.
                        Dim commandS As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion <> 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO' ", sqlconS)
                        commandS.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim NumeroS As Integer = commandS.ExecuteScalar

                        If NumeroS <> 0 Then
                            commandS = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion <> 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlconS)
                            commandS.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorS As SqlDataReader = commandS.ExecuteReader

                            While lectorS.Read
                                TotalCantidadS = lectorS(0)
                                CantidadKDES = lectorS(1)
                            End While

                        End If
                        sqlconS.Close()

                        'Existencia 
                        Dim sqlconExist As New SqlConnection '(CONSULTA)
                        sqlconExist.ConnectionString = conection
                        sqlconExist.Open()

                        ' The existence figure sums every active movement in range, whatever the
                        ' operation. It equals entries minus exits only if exits are stored as
                        ' negative quantities. For example, entries of 100 and an exit stored as
                        ' -30 give 70; the same exit stored as 30 gives 130.
                        Dim commandExist As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO' ", sqlconExist)
                        commandExist.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim NumeroA As Integer = commandExist.ExecuteScalar

                        If NumeroA <> 0 Then
                            commandExist = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO'", sqlconExist)
                            commandExist.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorA As SqlDataReader = commandExist.ExecuteReader

                            While lectorA.Read
                                TotalCantidad = lectorA(0)
                                TotalKGS = lectorA(1)
                            End While

                        End If
                        sqlconExist.Close()

                        ' The EXISTENCIAS row shows the entry totals under K:L and the exit totals
                        ' under M:N, matching the unit columns of header row 11.
                        hojaReporte.Cells(NumeroHoja, 7) = "EXISTENCIAS:"
                        hojaReporte.Cells(NumeroHoja, 7).Interior.ColorIndex = 43
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()

                        hojaReporte.Cells(NumeroHoja, 11) = Format(TotalCantidadE, "0.####")
                        hojaReporte.Cells(NumeroHoja, 12) = Format(CantidadEKGS, "0.###")
                        hojaReporte.Cells(NumeroHoja, 13) = Format(TotalCantidadS, "0.####")
                        hojaReporte.Cells(NumeroHoja, 14) = Format(CantidadKDES, "0.###")

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 12))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 12))).WrapText = True

                        NumeroHoja = NumeroHoja + 1

                        ' The next row holds the overall sum under M:N. All four quantity cells
                        ' K:N are shaded, and F:N is set in bold italic.
                        hojaReporte.Cells(NumeroHoja, 6) = "EXISTENCIA TOTAL"
                        hojaReporte.Cells(NumeroHoja, 6).Interior.ColorIndex = 43
                        hojaReporte.Cells(NumeroHoja, 13).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 14).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 11).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 12).Interior.ColorIndex = 33
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 8))).Merge()

                        hojaReporte.Cells(NumeroHoja, 13) = Format(TotalCantidad, "0.####")
                        hojaReporte.Cells(NumeroHoja, 14) = Format(TotalKGS, "0.###")

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Font.Bold = True
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Font.Italic = True

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True

                        ' Moving down two rows leaves one blank row between one product's totals
                        ' and the next product's heading.
                        NumeroHoja = NumeroHoja + 2
                    End If
                    sqlcontarproducto.Close()

                End While
                sqlconPro.Close()
            End If
        Else
            ' The single-product branch uses the same sequence of queries, with a different match
            ' rule and a narrower row layout.
            If cmbalmacen.Text <> "" Then
                '-----------PRODUCTOS------------------

                Dim sqlconPro As New SqlConnection
                sqlconPro.ConnectionString = conection
                sqlconPro.Open()

                ' Matches the typed name exactly. No match writes nothing, and several catalog
                ' rows with the same name each get their own section.
                Dim commandPro As New SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_producto = @producto", sqlconPro)
                commandPro.Parameters.AddWithValue("@producto", TxtProducto.Text)
                Dim LectorPro As SqlDataReader = commandPro.ExecuteReader

                While LectorPro.Read

                    TotalCantidadE = 0
                    CantidadEKGS = 0
                    TotalCantidadS = 0
                    CantidadKDES = 0
                    TotalCantidad = 0
                    TotalKGS = 0

                    IProducto = LectorPro(0)
                    Producto = LectorPro(1)

                    Dim sqlcontarproducto As New SqlConnection
                    sqlcontarproducto.ConnectionString = conection
                    sqlcontarproducto.Open()

                    ' Unlike the all-products check, this count ignores dates and status. A
                    ' product with any movement in the warehouse therefore gets a heading and
                    ' totals rows, showing zeros when none of its movements fall in the range.
                    Dim commandcontarP As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Id_Producto= " & IProducto & " and almacen = @almacen", sqlcontarproducto)
                    commandcontarP.Parameters.AddWithValue("@almacen", cmbalmacen.Text)

                    Dim Numeroproducto As Integer = commandcontarP.ExecuteScalar

                    If Numeroproducto <> 0 Then
                        sqlcontarproducto.Close()

                        hojaReporte.Cells(NumeroHoja, 2) = Producto
                        hojaReporte.Cells(NumeroHoja, 2).Font.Bold = True
                        hojaReporte.Cells(NumeroHoja, 2).Font.Italic = True

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).Merge()
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 2), (hojaReporte.Cells(NumeroHoja, 4))).WrapText = True
                        NumeroHoja = NumeroHoja + 1

                        'ENTRADAS 

                        Dim sqlcon As New SqlConnection '(CONSULTA)
                        sqlcon.ConnectionString = conection
                        sqlcon.Open()

                        ' Only active rows are listed and totalled. Rows come out in Id_Movimiento
                        ' order rather than by date.
                        Dim command As New SqlCommand("SELECT * FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO' order by Id_Movimiento", sqlcon)
                        command.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim Lector As SqlDataReader = command.ExecuteReader

                        While Lector.Read

                            ' Only the date, operation, folio, quantities and presentation code
                            ' are read here. Lot, detail and the two fields shown in columns B and
                            ' C by the other branch do not appear in this layout.
                            Fecha = Lector(1)
                            operacion = Lector(2)
                            Orden = Lector(3)
                            Producto = Lector(5)
                            Cantidad = Lector(6)
                            CantidadKilo = Lector(8)
                            codigopresentacion = Lector(10)

                            ' The layout here is date in A:B, folio in C:D, operation in E:F and
                            ' presentation in G:H. The colouring of E:F below therefore tints the
                            ' operation text itself.
                            hojaReporte.Cells(NumeroHoja, 1) = Fecha
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 2))).Merge()

                            hojaReporte.Cells(NumeroHoja, 3) = Orden
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 3), (hojaReporte.Cells(NumeroHoja, 4))).Merge()

                            hojaReporte.Cells(NumeroHoja, 5) = operacion
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Merge()


                            hojaReporte.Cells(NumeroHoja, 7) = codigopresentacion
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()
                            'caso q sea una entrada todo lo que se aya comprado (numeros)
                            If operacion = "ENTRADA" Then
                                ' The quantity placement and number formats are the same as in the
                                ' all-products branch. "0.###" rounds the LBS value to three
                                ' decimals, so 3.14159 shows as 3.142.
                                hojaReporte.Cells(NumeroHoja, 11) = Format(Cantidad, "0.####")
                                hojaReporte.Cells(NumeroHoja, 12) = Format(CantidadKilo, "0.###")
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(0, 0, 255)
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(0, 0, 255)

                            Else


                                hojaReporte.Cells(NumeroHoja, 13) = Format(Cantidad, "0.####")
                                hojaReporte.Cells(NumeroHoja, 14) = Format(CantidadKilo, "0.###")
                                hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 5), (hojaReporte.Cells(NumeroHoja, 6))).Font.Color = RGB(255, 0, 0)

                            End If

                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 1), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True

                            NumeroHoja = NumeroHoja + 1

                        End While
                        sqlcon.Close()

                        Dim sqlcona As New SqlConnection '(CONSULTA)
                        sqlcona.ConnectionString = conection
                        sqlcona.Open()

                        ' The count-then-sum guard keeps the entry totals at zero when there are
                        ' no entries, as in the other branch.
                        Dim commanda As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion = 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlcona)
                        commanda.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim Numero As Integer = commanda.ExecuteScalar

                        If Numero <> 0 Then
                            commanda = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion = 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlcona)
                            commanda.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorE As SqlDataReader = commanda.ExecuteReader

                            While lectorE.Read
                                TotalCantidadE = lectorE(0)
                                CantidadEKGS = lectorE(1)
                            End While

                        End If

                        sqlcona.Close()

                        'SALIDAS 

                        Dim sqlconS As New SqlConnection '(CONSULTA)
                        sqlconS.ConnectionString = conection
                        sqlconS.Open()

                        ' Exits are every active operation other than ENTRADA in the range,
                        ' guarded the same way so a NULL sum is never assigned.
                        Dim commandS As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion <> 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlconS)
                        commandS.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim NumeroS As Integer = commandS.ExecuteScalar

                        If NumeroS <> 0 Then
                            commandS = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and Operacion <> 'ENTRADA' and almacen = @almacen and estatus = 'ACTIVO'", sqlconS)
                            commandS.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorS As SqlDataReader = commandS.ExecuteReader

                            While lectorS.Read
                                TotalCantidadS = lectorS(0)
                                CantidadKDES = lectorS(1)
                            End While

                        End If
                        sqlconS.Close()

                        'Existencia 
                        Dim sqlconExist As New SqlConnection '(CONSULTA)
                        sqlconExist.ConnectionString = conection
                        sqlconExist.Open()

                        ' Sums all active movements in the range regardless of operation, like the
                        ' other branch, and goes into the EXISTENCIA TOTAL row.
                        Dim commandExist As New SqlCommand("SELECT count(*) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO'", sqlconExist)
                        commandExist.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                        Dim NumeroA As Integer = commandExist.ExecuteScalar

                        If NumeroA <> 0 Then
                            commandExist = New SqlCommand("SELECT sum(cantidad), sum(cantidadlbs) FROM Movimientos_Inventario  where  Fecha_Movimiento BETWEEN '" & Format(FI, "yyyy-MM-dd") & "' and '" & Format(FF, "yyyy-MM-dd") & "' and Id_Producto  = " & IProducto & " and almacen = @almacen and estatus = 'ACTIVO'", sqlconExist)
                            commandExist.Parameters.AddWithValue("@almacen", cmbalmacen.Text)
                            Dim lectorA As SqlDataReader = commandExist.ExecuteReader

                            While lectorA.Read
                                TotalCantidad = lectorA(0)
                                TotalKGS = lectorA(1)
                            End While

                        End If
                        sqlconExist.Close()

                        ' The totals rows use the same positions as the other branch, so both
                        ' reports line up under the shared headers.
                        hojaReporte.Cells(NumeroHoja, 7) = "EXISTENCIAS:"
                        hojaReporte.Cells(NumeroHoja, 7).Interior.ColorIndex = 43
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 7), (hojaReporte.Cells(NumeroHoja, 8))).Merge()


                        hojaReporte.Cells(NumeroHoja, 11) = Format(TotalCantidadE, "0.####")
                        hojaReporte.Cells(NumeroHoja, 12) = Format(CantidadEKGS, "0.###")
                        hojaReporte.Cells(NumeroHoja, 13) = Format(TotalCantidadS, "0.####")
                        hojaReporte.Cells(NumeroHoja, 14) = Format(CantidadKDES, "0.###")

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 12))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 12))).WrapText = True

                        NumeroHoja = NumeroHoja + 1

                        hojaReporte.Cells(NumeroHoja, 6) = "EXISTENCIA TOTAL"
                        hojaReporte.Cells(NumeroHoja, 6).Interior.ColorIndex = 43
                        hojaReporte.Cells(NumeroHoja, 13).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 14).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 11).Interior.ColorIndex = 33
                        hojaReporte.Cells(NumeroHoja, 12).Interior.ColorIndex = 33
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 8))).Merge()

                        hojaReporte.Cells(NumeroHoja, 13) = Format(TotalCantidad, "0.####")
                        hojaReporte.Cells(NumeroHoja, 14) = Format(TotalKGS, "0.###")

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Font.Bold = True
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Font.Italic = True

                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        hojaReporte.Range(hojaReporte.Cells(NumeroHoja, 6), (hojaReporte.Cells(NumeroHoja, 14))).WrapText = True

                        NumeroHoja = NumeroHoja + 2
                    End If
                    sqlcontarproducto.Close()

                End While
                sqlconPro.Close()
            End If

        End If

        ' Shown after both branches, including when the warehouse was empty or no product matched,
        ' so it does not by itself mean that any rows were written.
        MsgBox("Reporte generado exitosamente")

    End Sub

    ''' <summary>
    ''' The handler is empty, so no control is set up when the form loads.
    ''' </summary>
    Private Sub FrmKardex_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' The two shared flags are set before ShowDialog so they are in place while the search
        ' dialog runs. This handler reads nothing back after the dialog closes.
        Buscar = "PRODUCTO"
        BusquedaProducto = "REPORTEKARDEX"
        FrmBuscar.Width = 500
        FrmBuscar.Height = 500
        FrmBuscar.ShowDialog()

    End Sub

    Private Sub Opcion1_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion1.CheckedChanged
        ' Runs whenever Opcion1's checked state changes, in either direction. It always disables
        ' the product inputs, which the all-products report never reads.
        BtnBuscarProducto.Enabled = False
        TxtProducto.Enabled = False

    End Sub

    Private Sub Opcion2_CheckedChanged(sender As Object, e As EventArgs) Handles Opcion2.CheckedChanged
        ' Runs whenever Opcion2's checked state changes, in either direction, and always enables
        ' the product name and search button that the single-product report uses.
        BtnBuscarProducto.Enabled = True
        TxtProducto.Enabled = True

    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        ' Closing the form drops nothing in progress, because the report is built entirely within
        ' the BtnAceptar click.
        Me.Close()
    End Sub


End Class
