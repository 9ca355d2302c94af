' Builds an Excel workbook through Office interop that shows how one order breaks down into
' presentations, formula ingredients and packaging materials, then adds a summary table of total
' materials beside it. The click handler first draws a fixed header and the client, folio,
' order-number and ship-date fields taken from the form. It then reads the order's detail rows,
' and for each one chains lookups through the presentation, unit-of-measure, formula, product and
' presentation-detail tables, writing one block of rows per detail. A single row counter, Fila,
' tracks the write position and each block advances it. A second query groups the order's product
' lines into the right-hand summary with live Excel formulas, and a Finally block closes the
' connections and hands Excel back to the user.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core.MsoTriState
Imports System.Data.SqlClient


Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The workbook is left open in a visible Excel instance and is never saved or closed here, so
    ''' the user receives it as a new unsaved document.
    ''' </summary>
    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click
        Dim Fila As Integer = 2
        Dim Columna As Integer = 1
        Dim Costo As Decimal = 0
        Dim CostoTotal As Decimal = 0
        Dim appExcel As Microsoft.Office.Interop.Excel.Application
        Dim libro As Microsoft.Office.Interop.Excel.Workbook
        Dim UnidadMedida, Codigo As String
        Dim UMedida, UnidadMedidaProducto As String
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet
        Dim IFormula As Integer = 0
        Dim CantidadNecesaria As Decimal = 0
        Dim Porcentaje As Decimal = 0
        Dim CantidadLibras As Decimal = 0
        Dim IUnidadMedida As Integer = 0
        Dim IPallet As Integer = 0
        Dim IRegPorPallet As Integer = 0
        Dim IRegPorCaja As Integer = 0
        Dim PesoCaja As Decimal = 0
        Dim IProduccion As Integer = 0
        Dim CNAZUL As Color = Color.FromArgb(0, 191, 191, 191)
        Dim CNAZULCL As Color = Color.FromArgb(0, 219, 219, 219)
        Dim CNAMARILLO As Color = Color.FromArgb(0, 255, 217, 102)
        Dim CNAMARILLOC As Color = Color.FromArgb(0, 255, 242, 204)
        Dim CNVERDE As Color = Color.FromArgb(0, 84, 130, 53)
        Dim CNVERDEC As Color = Color.FromArgb(0, 169, 208, 142)
        Dim CNAZULC As Color = Color.FromArgb(0, 142, 169, 219)
        Dim Pallet As Decimal
        ' Declared before the Try so the Finally block can reach them; any lookup that never ran
        ' leaves its connection Nothing, which is why the Finally checks for Nothing before
        ' closing.
        Dim conn_pres, conn_um, conn_detall_form, conn_producto, conn_pres_deta, conn_prodd As SqlConnection

        appExcel = New Microsoft.Office.Interop.Excel.Application
        appExcel.Visible = True
        appExcel.WindowState = XlWindowState.xlMinimized
        appExcel.WindowState = XlWindowState.xlMaximized
        ' The wait cursor and Interactive = False keep the user from editing while cells are
        ' written; both are restored in the Finally block even if a query throws.
        appExcel.Cursor = XlMousePointer.xlWait
        appExcel.Interactive = False
        libro = appExcel.Workbooks.Add
        hoja = libro.Worksheets.Add
        hoja.Name = "DISPERSION PEDIDO"
        ' The header spans rows 2 to 6 (Fila to Fila + 4) across columns 7 to 17, with the banner
        ' text in rows 2 and 3.
        hoja.Range(hoja.Cells(Fila, 7), hoja.Cells(Fila + 4, 17)).Font.Name = "Arial Narrow"
        hoja.Range(hoja.Cells(Fila, 7), hoja.Cells(Fila + 4, 17)).Cells.HorizontalAlignment = XlHAlign.xlHAlignCenter
        hoja.Range(hoja.Cells(Fila, 7), hoja.Cells(Fila + 4, 8)).Merge()
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Merge()
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Value = "EMPRESA EJEMPLO SA"
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Font.Bold = True
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Font.Italic = True
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Font.Size = 20
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Interior.Color = RGB(0, 102, 0)
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).Font.ColorIndex = 2
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 1, 17)).VerticalAlignment = XlVAlign.xlVAlignCenter
        ' Fila is now 4, so the title and the address fill rows 4 to 6 below the banner.
        Fila = Fila + 2
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 2, 13)).Merge()
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 2, 13)).Value = "DISPERSIÓN  DE PEDIDO"
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 2, 13)).Font.Size = 16
        hoja.Range(hoja.Cells(Fila, 9), hoja.Cells(Fila + 2, 13)).VerticalAlignment = XlVAlign.xlVAlignCenter
        hoja.Range(hoja.Cells(Fila, 14), hoja.Cells(Fila + 2, 17)).Merge()
        ' Chr(10) puts a line break inside the cell, and the WrapText set just below makes it show
        ' as two lines.
        hoja.Range(hoja.Cells(Fila, 14), hoja.Cells(Fila + 2, 17)).Value = "Av. Ficticia 123, Centro" & Chr(10) & "CP 00000 Ciudad Demo"
        hoja.Range(hoja.Cells(Fila, 14), hoja.Cells(Fila + 2, 17)).Font.Size = 11
        hoja.Range(hoja.Cells(Fila, 14), hoja.Cells(Fila + 2, 17)).VerticalAlignment = XlVAlign.xlVAlignCenter
        ' Fila - 2 is row 2 here, so the double border frames the whole header block from row 2 to
        ' row 6.
        hoja.Range(hoja.Cells(Fila - 2, 7), hoja.Cells(Fila + 2, 17)).Borders.LineStyle = XlLineStyle.xlDouble
        hoja.Range(hoja.Cells(Fila - 2, 7), hoja.Cells(Fila + 2, 17)).WrapText = True
        hoja.Range(hoja.Cells(Fila - 2, 7), hoja.Cells(Fila + 2, 17)).VerticalAlignment = XlVAlign.xlVAlignCenter
        ' The picture is embedded rather than linked (LinkToFile false, SaveWithDocument true);
        ' the left, top, width and height values are in points.
        hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", msoFalse, msoCTrue, 365, 21, 112, 73.08)
        ''PRIMER ROW DE LABELS
        Fila = Fila + 4
        hoja.Range(hoja.Cells(1, 9), hoja.Cells(1, 9)).Columns.ColumnWidth = 11.57
        ' Fila is 8 at this point: row 8 holds the client, and row 9 holds the folio, order number
        ' and scheduled ship date.
        hoja.Cells(Fila, 1).Value = "CLIENTE:"
        hoja.Cells(Fila, 1).Font.Bold = True
        hoja.Cells(Fila, 1).Interior.Color = CNAZUL
        hoja.Cells(Fila + 1, 1).Value = "FOLIO:"
        hoja.Cells(Fila + 1, 1).Font.Bold = True
        hoja.Cells(Fila + 1, 1).Interior.Color = CNAZUL
        hoja.Cells(Fila + 1, 6).Value = "FECHA PROGRAMADA EMBARQUE:"
        hoja.Cells(Fila + 1, 6).Font.Bold = True
        hoja.Cells(Fila + 1, 6).Interior.Color = CNAZUL
        hoja.Range(hoja.Cells(Fila + 1, 6), hoja.Cells(Fila + 1, 8)).Merge()
        hoja.Cells(Fila + 1, 3).Value = "No. PEDIDO:"
        hoja.Cells(Fila + 1, 3).Font.Bold = True
        hoja.Cells(Fila + 1, 3).Interior.Color = CNAZUL


        ''SEGUNDO ROW DE LABELS
        hoja.Cells(Fila, 2).Value = TxtCliente.Text
        hoja.Range(hoja.Cells(Fila, 2), hoja.Cells(Fila, 10)).Merge()

        hoja.Cells(Fila + 1, 2).Value = LblFolio.Text
        hoja.Cells(Fila + 1, 2).HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' The date is written as yyyy-MM-dd text so Excel can read it as a date, and the cell
        ' format then shows it as dd-mmm-yyyy.
        hoja.Range(hoja.Cells(Fila + 1, 9), hoja.Cells(Fila + 1, 9)).Cells.NumberFormat = "dd-mmm-yyyy"
        hoja.Cells(Fila + 1, 9).Value = Strings.Format(FechaEmbarque.Value, "yyyy-MM-dd")
        hoja.Cells(Fila + 1, 9).HorizontalAlignment = XlHAlign.xlHAlignLeft
        hoja.Range(hoja.Cells(Fila + 1, 9), hoja.Cells(Fila + 1, 10)).Merge()
        hoja.Cells(Fila + 1, 4).Value = txtNumPedido.Text
        hoja.Range(hoja.Cells(Fila + 1, 4), hoja.Cells(Fila + 1, 5)).Merge()


        ''REQUERIDO PARA HACER EL BORDE INFERIOR
        hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila + 1, 10)).Borders.LineStyle = XlLineStyle.xlContinuous
        ' The medium bottom edge under row 9 closes off the order fields from the detail blocks
        ' below.
        hoja.Range(hoja.Cells(Fila + 1, 1), hoja.Cells(Fila + 1, 10)).Borders(XlBordersIndex.xlEdgeBottom).Weight = XlBorderWeight.xlMedium
        hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila + 1, 10)).Font.Bold = True

        ' Fila becomes 12, and the first detail block puts its pounds label one row above, on row
        ' 11.
        Fila = Fila + 4

        Dim CodigoProductoPedido As String = ""
        Dim conn_detall As SqlConnection
        Dim query_detall As SqlCommand
        Dim dr_detall As SqlDataReader
        conn_detall = New SqlConnection
        conn_detall.ConnectionString = conection
        Try
        conn_detall.Open()
        query_detall = New SqlCommand("SELECT * FROM Detalle_Pedido WHERE Id_Pedido = @Id_Pedido", conn_detall)
        ' The folio label holds the order id, and every Detalle_Pedido row for it produces one
        ' block on the sheet.
        query_detall.Parameters.AddWithValue("@Id_Pedido", Me.LblFolio.Text)

        Dim query_pres As SqlCommand
        Dim dr_pres As SqlDataReader

        ' This reader stays open for the whole outer loop; a SqlConnection allows only one open
        ' reader by default, so each nested lookup below opens its own connection.
        dr_detall = query_detall.ExecuteReader()

        ' Block layout relative to Fila: Fila - 1 holds the pounds required, Fila the green
        ' presentation header, Fila + 1 the presentation data, Fila + 3 the blue ingredient
        ' header, and rows from Fila + 4 on hold ingredients and packaging.
        Do While dr_detall.Read()

            hoja.Cells(Fila - 1, 1).Value = "LIBRAS REQUERIDAS:"
            hoja.Cells(Fila - 1, 1).Interior.Color = CNAMARILLO
            hoja.Range(hoja.Cells(Fila - 1, 1), hoja.Cells(Fila - 1, 2)).Merge()
            hoja.Range(hoja.Cells(Fila - 1, 1), hoja.Cells(Fila - 1, 3)).Borders.LineStyle = XlLineStyle.xlContinuous


            hoja.Cells(Fila, 1).Value = "CÓDIGO"
            hoja.Cells(Fila, 1).Interior.Color = CNVERDE
            hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila, 2)).Merge()
            hoja.Cells(Fila, 3).Value = "PRESENTACIÓN"
            hoja.Cells(Fila, 3).Interior.Color = CNVERDE
            hoja.Range(hoja.Cells(Fila, 3), hoja.Cells(Fila, 7)).Merge()
            hoja.Cells(Fila, 8).Value = "PZAS"
            hoja.Cells(Fila, 8).Interior.Color = CNVERDE
            hoja.Cells(Fila, 9).Value = "CAJAS"
            hoja.Cells(Fila, 9).Interior.Color = CNVERDE
            hoja.Cells(Fila, 10).Value = "PALLETS"
            hoja.Cells(Fila, 10).Interior.Color = CNVERDE
            hoja.Cells(Fila, 1).Font.Bold = True
            hoja.Cells(Fila, 3).Font.Bold = True
            hoja.Cells(Fila, 8).Font.Bold = True
            hoja.Cells(Fila, 9).Font.Bold = True
            hoja.Cells(Fila, 10).Font.Bold = True
            hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila + 1, 10)).Borders.LineStyle = XlLineStyle.xlContinuous
            ' For the first block, Fila - 3 is row 9, which gives the order fields a medium bottom
            ' border; for later blocks it is the first blank row after the previous block's last
            ' line.
            hoja.Range(hoja.Cells(Fila - 3, 1), hoja.Cells(Fila - 3, 10)).Borders(XlBordersIndex.xlEdgeBottom).Weight = XlBorderWeight.xlMedium


            hoja.Cells(Fila + 3, 1).Value = "CÓDIGO"
            hoja.Cells(Fila + 3, 1).Interior.Color = CNAZULC
            hoja.Cells(Fila + 3, 2).Value = "PRODUCTO"
            hoja.Cells(Fila + 3, 2).Interior.Color = CNAZULC
            hoja.Range(hoja.Cells(Fila + 3, 2), hoja.Cells(Fila + 3, 8)).Merge()
            hoja.Cells(Fila + 3, 9).Value = "PORCENTAJE"
            hoja.Cells(Fila + 3, 9).Interior.Color = CNAZULC
            hoja.Cells(Fila + 3, 10).Value = "CANTIDAD"
            hoja.Cells(Fila + 3, 10).Interior.Color = CNAZULC
            hoja.Cells(Fila + 3, 1).Font.Bold = True
            hoja.Cells(Fila + 3, 2).Font.Bold = True
            hoja.Cells(Fila + 3, 9).Font.Bold = True
            hoja.Cells(Fila + 3, 10).Font.Bold = True
            hoja.Cells(Fila - 1, 1).Font.Bold = True
            hoja.Range(hoja.Cells(Fila + 3, 1), hoja.Cells(Fila + 3, 10)).Borders.LineStyle = XlLineStyle.xlContinuous

            ' Column 3 of the label row shows the same pound amount that is read into
            ' CantidadLibras below.
            hoja.Cells(Fila - 1, 3).Value = dr_detall.Item(3)
            hoja.Cells(Fila - 1, 3).Interior.Color = CNAMARILLOC
            hoja.Cells(Fila - 1, 3).HorizontalAlignment = XlHAlign.xlHAlignLeft

            ' After this step the presentation data row is Fila - 3, and Fila points at the first
            ' ingredient row.
            Fila = Fila + 4

            ' Item(2) of the detail row is the presentation id and Item(3) is the required pounds,
            ' which drives all the quantities in the block.
            IPresentacion = dr_detall.Item(2)
            CantidadLibras = dr_detall.Item(3)

            conn_pres = New SqlConnection
            conn_pres.ConnectionString = conection
            conn_pres.Open()
            query_pres = New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Id_Presentacion = @Id_Presentacion", conn_pres)
            query_pres.Parameters.AddWithValue("@Id_Presentacion", IPresentacion)
            dr_pres = query_pres.ExecuteReader()
            ' If several presentation rows match, each one overwrites the same data row and the
            ' same variables, so the last row read is the one that counts.
            Do While dr_pres.Read()


                hoja.Cells(Fila - 3, 1).Value = dr_pres.Item(9)
                hoja.Range(hoja.Cells(Fila - 3, 3), hoja.Cells(Fila - 3, 7)).Merge()
                hoja.Cells(Fila - 3, 3).Value = dr_pres.Item(1)
                hoja.Range(hoja.Cells(Fila - 3, 1), hoja.Cells(Fila - 3, 10)).Interior.Color = CNVERDEC
                ' cantidad holds the content per piece here, measured in the unit looked up next;
                ' it is reused further down for packaging amounts once the piece count is known.
                cantidad = dr_pres.Item(5)

                IFormula = dr_pres.Item(8)
                IUnidadMedida = dr_pres.Item(6)
                IRegPorPallet = dr_pres.Item(3)
                IRegPorCaja = dr_pres.Item(2)


                Dim query_um As SqlCommand
                Dim dr_um As SqlDataReader

                conn_um = New SqlConnection
                conn_um.ConnectionString = conection
                conn_um.Open()
                query_um = New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = @Id_UnidadMedida", conn_um)
                query_um.Parameters.AddWithValue("@Id_UnidadMedida", IUnidadMedida)
                dr_um = query_um.ExecuteReader()
                ' Only the text of the unit is kept, and it must read exactly LIBRAS or ONZAS for
                ' the piece count below to be non-zero.
                Do While dr_um.Read()
                    UnidadMedida = dr_um.Item(1)
                Loop
                conn_um.Close()

                ' Pieces needed: pounds divided by content per piece, with ounces at 16 per pound.
                ' Example: 1000 lb in 16 oz pieces gives 1000*16/16 = 1000 pieces. Any other unit
                ' gives 0, and a zero content raises DivideByZeroException.
                CantidadNecesaria = 0
                If UnidadMedida = "LIBRAS" Then
                    CantidadNecesaria = CantidadLibras / cantidad
                ElseIf UnidadMedida = "ONZAS" Then
                    CantidadNecesaria = (CantidadLibras * 16) / cantidad
                End If

                hoja.Cells(Fila - 3, 8).Value = CantidadNecesaria
                ' Boxes and pallets round up so that a partial box or pallet still counts.
                ' Example: 1000 pieces at 12 per box gives 83.33, which becomes 84 boxes; at 40
                ' boxes per pallet that is 2.1, which becomes 3 pallets. A per-box or per-pallet
                ' value of 0 raises DivideByZeroException.
                PesoCaja = CantidadNecesaria / IRegPorCaja
                hoja.Cells(Fila - 3, 9).Value = System.Math.Ceiling(System.Convert.ToDouble(PesoCaja))
                ' The rounded box and pallet counts are kept in PesoCaja and Pallet because the
                ' packaging section scales CAJA and PALLET quantities by them.
                PesoCaja = System.Convert.ToDecimal(System.Math.Ceiling(System.Convert.ToDouble(PesoCaja)))
                Pallet = PesoCaja / IRegPorPallet
                hoja.Cells(Fila - 3, 10).Value = System.Math.Ceiling(System.Convert.ToDouble(Pallet))
                Pallet = System.Convert.ToDecimal(System.Math.Ceiling(System.Convert.ToDouble(Pallet)))
            Loop
                ' Closed after the loop because the formula lookup needs only IFormula, and that
                ' is already taken from the presentation row.
                conn_pres.Close()

                Dim query_detall_form As SqlCommand
                Dim dr_detall_form As SqlDataReader

                conn_detall_form = New SqlConnection
                conn_detall_form.ConnectionString = conection
                conn_detall_form.Open()
                query_detall_form = New SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = @Id_Formula", conn_detall_form)
                query_detall_form.Parameters.AddWithValue("@Id_Formula", IFormula)

                dr_detall_form = query_detall_form.ExecuteReader()
                ' Each formula row names one ingredient product (Item 1) and its share of the
                ' total weight as a percentage (Item 3).
                Do While dr_detall_form.Read()
                    IProducto = dr_detall_form.Item(1)
                    Porcentaje = dr_detall_form.Item(3)

                    Dim query_producto As SqlCommand
                    Dim dr_producto As SqlDataReader

                    conn_producto = New SqlConnection
                    conn_producto.ConnectionString = conection
                    conn_producto.Open()
                    query_producto = New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", conn_producto)
                    query_producto.Parameters.AddWithValue("@Id_Producto", IProducto)

                    dr_producto = query_producto.ExecuteReader()
                    Do While dr_producto.Read()
                        ' Item(1) is the product name and Item(7) is the code shown in column 1 of
                        ' the sheet.
                        Producto = dr_producto.Item(1)
                        CodigoProductoPedido = dr_producto.Item(7)
                    Loop
                    conn_producto.Close()

                    ' The ingredient weight is its percentage of the pounds required; for example,
                    ' 25 percent of 1000 lb gives 250 lb in the CANTIDAD column.
                    CostoTotal = Porcentaje / 100 * CantidadLibras

                    hoja.Cells(Fila, 1).Value = CodigoProductoPedido
                    hoja.Cells(Fila, 2).Value = Producto
                    hoja.Range(hoja.Cells(Fila, 2), hoja.Cells(Fila, 8)).Merge()
                    hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila, 10)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila, 1)).HorizontalAlignment = XlHAlign.xlHAlignLeft
                    ' The percentage is written as text with a percent sign, for example "25%",
                    ' rather than as a number.
                    hoja.Cells(Fila, 9).Value = CStr(Porcentaje) & "%"
                    hoja.Cells(Fila, 10).Value = CostoTotal
                    Fila = Fila + 1
                Loop
                conn_detall_form.Close()


                Dim query_pres_deta As SqlCommand
                Dim dr_pres_deta As SqlDataReader

                conn_pres_deta = New SqlConnection
                conn_pres_deta.ConnectionString = conection
                conn_pres_deta.Open()
                query_pres_deta = New SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = @Id_Presentacion", conn_pres_deta)
                query_pres_deta.Parameters.AddWithValue("@Id_Presentacion", IPresentacion)

                dr_pres_deta = query_pres_deta.ExecuteReader()
                ' Each presentation-detail row is one packaging material: Item(2) is the product,
                ' Item(4) the amount per unit and Item(5) the unit it is counted by.
                Do While dr_pres_deta.Read()
                    IProducto = dr_pres_deta.Item(2)
                    cantidad = dr_pres_deta.Item(4)
                    UnidadMedidaProducto = dr_pres_deta.Item(5)

                    Dim query_producto As SqlCommand
                    Dim dr_producto As SqlDataReader

                    conn_producto = New SqlConnection
                    conn_producto.ConnectionString = conection
                    conn_producto.Open()
                    query_producto = New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = @Id_Producto", conn_producto)
                    query_producto.Parameters.AddWithValue("@Id_Producto", IProducto)

                    dr_producto = query_producto.ExecuteReader()
                    Do While dr_producto.Read()
                        Producto = dr_producto.Item(1)
                        CodigoProductoPedido = dr_producto.Item(7)
                    Loop
                    conn_producto.Close()
                    ' The amount per unit is scaled by the pallet, box or piece count worked out
                    ' above; for example, 2 labels per PIEZA with 1000 pieces gives 2000. Any
                    ' other unit text leaves the amount as read.
                    If UnidadMedidaProducto = "PALLET" Then
                        cantidad = cantidad * Pallet
                    ElseIf UnidadMedidaProducto = "CAJA" Then
                        cantidad = cantidad * PesoCaja
                    ElseIf UnidadMedidaProducto = "PIEZA" Then
                        cantidad = CantidadNecesaria * cantidad
                    End If

                    hoja.Cells(Fila, 1).Value = CodigoProductoPedido
                    hoja.Cells(Fila, 2).Value = Producto
                    hoja.Range(hoja.Cells(Fila, 2), hoja.Cells(Fila, 8)).Merge()
                    hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila, 10)).Borders.LineStyle = XlLineStyle.xlContinuous
                    hoja.Range(hoja.Cells(Fila, 1), hoja.Cells(Fila, 1)).HorizontalAlignment = XlHAlign.xlHAlignLeft
                    ' Column 9 carries no percentage for packaging rows and is only shaded to set
                    ' them apart from the ingredient rows.
                    hoja.Cells(Fila, 9).Interior.Color = CNAZULCL
                    hoja.Cells(Fila, 10).Value = cantidad
                    Fila = Fila + 1
                Loop
                conn_pres_deta.Close()

                ' The extra three rows leave a gap, and the next block's pounds label lands on
                ' Fila - 1, so two blank rows separate the blocks.
                Fila = Fila + 3
        Loop

        conn_detall.Close()

        ' The summary restarts at row 8 but uses columns 12 and higher, to the right of the
        ' blocks, which only use columns 1 to 10.
        Fila = 8
        hoja.Cells(Fila, 15).Font.Size = 14
        hoja.Cells(Fila, 15).Font.Bold = True
        hoja.Cells(Fila, 15).Value = "Total de Materiales e Ingredientes Requeridos"
        Fila = Fila + 1

        hoja.Cells(Fila, 15).Value = "CÓDIGO"
        hoja.Cells(Fila, 16).Value = "PRODUCTO"
        hoja.Cells(Fila, 17).Value = "LIBRAS"
        hoja.Cells(Fila, 18).Value = "KGS"
        hoja.Cells(Fila, 19).Value = "TIPO PRODUCTO"
        hoja.Cells(Fila, 20).Value = "INV LBS"
        hoja.Cells(Fila, 21).Value = "INV KGS"
        hoja.Cells(Fila, 22).Value = "COMPROMETIDO"
        hoja.Cells(Fila, 23).Value = "NECESARIO LB"
        hoja.Cells(Fila, 24).Value = "R %"
        hoja.Cells(Fila, 25).Value = "R LB"
        hoja.Cells(Fila, 26).Value = "M %"
        hoja.Cells(Fila, 27).Value = "M LB"
        hoja.Cells(Fila, 28).Value = "AJ. %"
        hoja.Cells(Fila, 29).Value = "AJ. LB"
        hoja.Cells(Fila, 30).Value = "T LBS"
        hoja.Cells(Fila, 31).Value = "T KGS"
        hoja.Cells(Fila, 33).Value = "ULTIMO COSTO"

        hoja.Cells(Fila, 15).HorizontalAlignment = XlHAlign.xlHAlignCenter
        hoja.Cells(Fila, 15).Font.Bold = True
        hoja.Cells(Fila, 16).Font.Bold = True
        hoja.Cells(Fila, 19).Font.Bold = True
        hoja.Cells(Fila, 20).Font.Bold = True
        Fila = Fila + 1


        Dim query_prodd As SqlCommand
        Dim dr_prodd As SqlDataReader
        conn_prodd = New SqlConnection
        conn_prodd.ConnectionString = conection
        conn_prodd.Open()
        ' Sums pounds and kilograms of the order's product lines for each product, type, internal
        ' code, client, order number and delivery date, ordered by product type; ISNULL keeps a
        ' missing internal code from coming back as DBNull, so assigning it to a String does not
        ' fail.
        query_prodd = New SqlCommand("SELECT DPP.producto, sum(DPP.Cantidad), sum(DPP.CantidadKG), DPP.Tproducto, ISNULL(CP.CodigoInterno, '') as CodigoInterno, Nombre_Cliente,Num_Pedido,Fecha_Entrega FROM Detalle_ProductosPedido DPP inner JOIN Catalogo_Productos CP on DPP.Id_Producto=CP.Id_Producto inner join Pedidos AS PED on DPP.No_Pedido=PED.Id_Pedido inner join Catalogo_Clientes AS CLI on PED.Id_Cliente=CLI.Id_Cliente where No_Pedido = @No_Pedido GROUP BY DPP.Producto, DPP.Tproducto, CP.CodigoInterno,Nombre_Cliente,Num_Pedido,Fecha_Entrega ORDER BY DPP.Tproducto", conn_prodd)
        query_prodd.Parameters.AddWithValue("@No_Pedido", Me.LblFolio.Text)
        dr_prodd = query_prodd.ExecuteReader()

        ' Data rows start at row 10, right under the column headers on row 9.
        While dr_prodd.Read()
            Dim celda As Integer = 7

            ' Columns 12 to 14 repeat the client name, order number and delivery date on every
            ' summary row.
            hoja.Cells(Fila, 12).Value = dr_prodd.Item(5)
            hoja.Cells(Fila, 13).Value = dr_prodd.Item(6)
            hoja.Range(hoja.Cells(Fila, 14), hoja.Cells(Fila, 14)).Cells.NumberFormat = "dd-mmm-yyyy"
            hoja.Cells(Fila, 14).Value = dr_prodd.Item(7)
            hoja.Cells(Fila, 15).Value = dr_prodd.Item("CodigoInterno")
            Codigo = dr_prodd.Item("CodigoInterno")
            hoja.Cells(Fila, 16).Value = dr_prodd.Item(0)
            ' The "#.00" format returns text with two decimals and no leading zero, so 1234.5
            ' becomes "1234.50" and 0.5 becomes ".50".
            hoja.Cells(Fila, 17).Value = Strings.Format(dr_prodd.Item(1), "#.00")
            hoja.Cells(Fila, 18).Value = Strings.Format(dr_prodd.Item(2), "#.00")
            hoja.Cells(Fila, 19).Value = dr_prodd.Item(3)
            ' INV LBS is INV KGS (column 21) times 2.2046. Columns 21, 22, 24, 26 and 28 are left
            ' empty for values typed into the sheet later.
            hoja.Cells(Fila, 20).FormulaR1C1 = "=RC[1]*2.2046"
            ' NECESARIO LB = LIBRAS + COMPROMETIDO - INV LBS (columns 17, 22 and 20); for example,
            ' 100 + 20 - 50 gives 70.
            hoja.Cells(Fila, 23).FormulaR1C1 = "=RC[-6]+RC[-1]-RC[-3]"
            ' T LBS adds NECESARIO LB to the R, M and AJ pound columns (23, 25, 27 and 29); with
            ' 70 needed and R % of 0.1 it starts at 70 + 7.
            hoja.Cells(Fila, 30).FormulaR1C1 = "=RC[-7]+RC[-5]+RC[-3]+RC[-1]"
            ' The R, M and AJ pound columns each multiply NECESARIO LB (column 23) by the
            ' percentage in the column just to their left.
            hoja.Cells(Fila, 25).FormulaR1C1 = "=RC[-2]*RC[-1]"
            hoja.Cells(Fila, 27).FormulaR1C1 = "=RC[-4]*RC[-1]"
            hoja.Cells(Fila, 29).FormulaR1C1 = "=RC[-6]*RC[-1]"
            ' T KGS converts T LBS to kilograms using 0.4536.
            hoja.Cells(Fila, 31).FormulaR1C1 = "=RC[-1]*0.4536"
            Fila = Fila + 1

        End While
        conn_prodd.Close()

        ' Fila now points one row past the last data row, so the alignment and AutoFit ranges
        ' include one extra empty row.
        hoja.Range(hoja.Cells(9, 12), hoja.Cells(Fila, 12)).Cells.HorizontalAlignment = XlHAlign.xlHAlignRight
        hoja.Range(hoja.Cells(9, 12), hoja.Cells(Fila, 33)).Columns.AutoFit()
        Finally
            ' Calling Close on a connection that the Try block already closed is harmless, so
            ' every connection that was created is simply closed again here.
            If conn_prodd IsNot Nothing Then conn_prodd.Close()
            If conn_pres_deta IsNot Nothing Then conn_pres_deta.Close()
            If conn_producto IsNot Nothing Then conn_producto.Close()
            If conn_detall_form IsNot Nothing Then conn_detall_form.Close()
            If conn_um IsNot Nothing Then conn_um.Close()
            If conn_pres IsNot Nothing Then conn_pres.Close()
            ' conn_detall is created before the Try, so it is never Nothing here and needs no
            ' check.
            conn_detall.Close()
            ' Restores the normal cursor and user input that were switched off at the start,
            ' whether the report finished or a query failed.
            appExcel.Cursor = XlMousePointer.xlDefault
            appExcel.Interactive = True
        End Try
    End Sub

End Class
