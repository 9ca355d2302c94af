' Builds the detail lines of the order whose folio is in LblFolio. The search buttons open
' FrmBuscar just under the client or code box. BtnAgregar turns the entered quantity into pounds,
' pieces and boxes, then writes a Detalle_Pedido row and one Detalle_ProductosPedido row for each
' packaging material and each formula ingredient; BtnQuitar deletes those rows for the selected
' grid line and undoes its totals. Both handlers depend on the same grid column order and the
' numeric text in lblLibras, lblCajas and lblPiezas. Button1 exports active products with their
' latest cost to a new Excel sheet.
Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    Private WithEvents Label9 As System.Windows.Forms.Label

    Private Sub TxtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Enter is swallowed and replaced by a Tab, so it moves to the next control instead of
        ' reaching the box.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Modulo.NumerosDecimales receives the key code and returns 0 for a key it rejects; a 0
        ' result suppresses the keystroke, so only keys it lets through reach the text.
        KeyAscii = Modulo.NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtCantidad_LostFocus(sender As Object, e As EventArgs)
        ' An emptied box shows 0.00 on leaving; BtnAgregar accepts that text at its first check,
        ' but it parses as zero and nothing is added.
        If TxtCantidad.Text = "" Then
            TxtCantidad.Text = "0.00"
        End If
    End Sub

    Private Sub TxtCantidad_TextChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub BtnBuscaCliente_Click_1(sender As Object, e As EventArgs) Handles BtnBuscaCliente.Click
        ' Buscar and BusquedaProducto are set before FrmBuscar is shown, together with its label
        ' and the grid and window sizes used for a client search.
        Buscar = "CLIENTE"
        BusquedaProducto = "PEDIDOS"
        FrmBuscar.Label9.Text = "Codigo Cliente"
        FrmBuscar.Datos_Busqueda.Size = New Size(395, 290)
        FrmBuscar.Size() = New Size(422, 337)
        FrmBuscar.Show()
        ' PointToScreen turns the text box's form coordinates into screen coordinates, so the
        ' search window opens just below TxtCliente, 5 pixels to its left.
        Dim host As Point = Me.PointToScreen(New Point(TxtCliente.Location.X - 5, TxtCliente.Location.Y + TxtCliente.Size.Height))
        FrmBuscar.Location = host
    End Sub

    Private Sub BtnBuscarProducto_Click_1(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' The presentation search opens only once a client is filled in; otherwise the click does
        ' nothing.
        If TxtCliente.Text <> "" Then
            Buscar = "PRESENTACIONES"
            BusquedaProducto = "PEDIDOS2"
            FrmBuscar.Label9.Text = "Codigo Presentacion"
            FrmBuscar.Datos_Busqueda.Size = New Size(495, 192)
            FrmBuscar.Size() = New Size(513, 235)
            FrmBuscar.Show()
            Dim host As Point = Me.PointToScreen(New Point(TxtCodigo.Location.X - 5, TxtCodigo.Location.Y + TxtCodigo.Size.Height))
            FrmBuscar.Location = host
        End If
    End Sub

    Private Sub BtnAgregar_Click_1(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        Dim fileserial As Integer = 0
        Dim Capnet As Integer = 0
        Dim CapBrut As Integer = 0
        Dim IFormula As Integer = 0
        Dim Unidad_Medida As String = ""
        Dim Cantidad_Cajap As Decimal = 0
        Dim Cantidad_Piezasp As Decimal = 0
        Dim CantidadCajasI As Decimal = 0
        Dim Proceso As Decimal = 0
        Dim CantidadMedidaI As Decimal = 0
        Dim CantidadMedida As Decimal = 0
        Dim CD_Presentacion As String
        Dim unidadproducto As String = ""
        Dim Proporcion As Decimal = 0
        Dim CantidadIngredientesI As Decimal = 0
        Dim CantidadProductoI As Decimal = 0
        Dim CantidadMedidaI2 As Decimal = 0
        Dim CantidadPedido As Decimal = 0
        ' And evaluates all three tests without short-circuiting; text such as 0.00 passes here
        ' and is stopped by the zero test after parsing.
        If TxtProducto.Text <> "" And TxtCantidad.Text <> "" And TxtCantidad.Text <> "0" Then
            CD_Presentacion = TxtCodigo.Text
            presentacion = TxtProducto.Text
            Try
                ' If parsing fails the message is shown and CantidadPedido stays 0, so the check
                ' below skips all database work.
                CantidadPedido = CDec(TxtCantidad.Text)
            Catch ex As Exception
                MessageBox.Show("La cantidad no es correcta.")
            End Try
            If CantidadPedido <> 0 Then
                Dim cn12 As SqlClient.SqlConnection
                Dim dr4 As SqlClient.SqlDataReader
                cn12 = New SqlClient.SqlConnection
                cn12.ConnectionString = Modulo.conection
                cn12.Open()
                Try
                ' Only the last matching row's first column ends up in IPresentacion; with no
                ' match it keeps whatever an earlier lookup left there.
                Dim cmd12 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", cn12)
                cmd12.Parameters.AddWithValue("@Codigo", CD_Presentacion)
                dr4 = cmd12.ExecuteReader
                While dr4.Read() = True
                    IPresentacion = dr4.Item(0)
                End While
                Finally
                cn12.Close()
                End Try
                Dim cn2 As SqlClient.SqlConnection
                Dim cmd2 As SqlClient.SqlCommand
                cn2 = New SqlClient.SqlConnection
                cn2.ConnectionString = Modulo.conection
                cn2.Open()
                Try
                ' Counts the lines already holding this presentation in the current folio; a
                ' nonzero count shows the duplicate message instead of inserting anything.
                cmd2 = New SqlClient.SqlCommand("SELECT count(*) FROM Detalle_Pedido where Id_Presentacion = " & IPresentacion & " and Id_Pedido = @Folio ", cn2)
                cmd2.Parameters.AddWithValue("@Folio", LblFolio.Text)
                Dim count As Integer = CInt(cmd2.ExecuteScalar.ToString)
                If count = 0 Then
                    Dim cn As SqlClient.SqlConnection
                    Dim dr As SqlClient.SqlDataReader
                    cn = New SqlClient.SqlConnection
                    cn.ConnectionString = Modulo.conection
                    cn.Open()
                    Try
                    ' Rereads the presentation with its unit name; by position, as the steps below
                    ' use them, column 5 is the weight per piece, 2 the pieces per box, 3 the
                    ' boxes per pallet and 8 the formula id.
                    Dim cmd As New SqlClient.SqlCommand("SELECT CP.*,UM.Unidad_Medida FROM Catalogo_Presentaciones CP inner join Catalogo_UnidadMedida UM on CP.Id_UnidadMedida=UM.Id_UnidadMedida where Codigo_Presentacion = @Codigo", cn)
                    cmd.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                    dr = cmd.ExecuteReader
                    While dr.Read() = True
                        IPresentacion = dr.Item(0)
                        cantidad = dr.Item(5)
                        IFormula = dr.Item(8)
                        Capnet = dr.Item(6)
                        CapBrut = dr.Item(2)
                        fileserial = dr.Item(3)
                        Unidad_Medida = dr.Item("Unidad_Medida")
                    End While
                    Finally
                    cn.Close()
                    End Try

                    'Libras o onzas
                    Select Case ComboUnidad.SelectedItem
                        ' The entered amount becomes pounds. PIEZAS multiplies by the weight per
                        ' piece, dividing by 16 when that weight is in ounces, and CAJAS also
                        ' multiplies by pieces per box: 3 boxes of 10 pieces at 2 pounds give 3 ×
                        ' 2 × 10 = 60. Any other selection, or another unit name, leaves the
                        ' amount as entered.
                        Case "PIEZAS"
                            If Unidad_Medida = "LIBRAS" Then
                                CantidadPedido *= cantidad
                            ElseIf Unidad_Medida = "ONZAS" Then
                                CantidadPedido = (CantidadPedido * cantidad) / 16
                            End If
                        Case "CAJAS"
                            If Unidad_Medida = "LIBRAS" Then
                                CantidadPedido = (CantidadPedido * cantidad) * CapBrut
                            ElseIf Unidad_Medida = "ONZAS" Then
                                CantidadPedido = ((CantidadPedido * cantidad) / 16) * CapBrut
                            End If
                    End Select

                    ' Pieces are derived back from the pound total and rounded up: 60 pounds at 2
                    ' pounds each give 30; at 8 ounces each, 1.5 pounds give ceiling(1.5 × 16 / 8)
                    ' = 3. A unit other than LIBRAS or ONZAS leaves pieces, and so boxes, at 0.
                    If Unidad_Medida = "LIBRAS" Then
                        Cantidad_Piezasp = (Math.Ceiling(CantidadPedido / cantidad))
                    ElseIf Unidad_Medida = "ONZAS" Then
                        Cantidad_Piezasp = Math.Ceiling(((CantidadPedido * 16) / cantidad))
                    End If
                    ' Boxes are also rounded up, so a partial box counts as a whole one: 30 pieces
                    ' at 10 per box give 3, and 31 give 4.
                    Cantidad_Cajap = Math.Ceiling((Cantidad_Piezasp / CapBrut))
                    Dim cn_2 As SqlClient.SqlConnection
                    Dim cmd_2 As SqlClient.SqlCommand
                    cn_2 = New SqlClient.SqlConnection
                    cn_2.ConnectionString = Modulo.conection
                    cn_2.Open()
                    Try
                    ' The new line starts with processed, packed and missing pounds and status at
                    ' 0; Cantidad holds pounds, not the unit chosen in ComboUnidad.
                    cmd_2 = New SqlClient.SqlCommand("INSERT INTO Detalle_Pedido(Id_Pedido, Id_Presentacion, Cantidad, Lbs_Procesadas, Lbs_Empacadas, Lbs_Faltantes, Estatus, Cajas, Piezas) VALUES (@Folio," & IPresentacion & ", " & CantidadPedido & ", " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", " & Cantidad_Cajap & ", " & Cantidad_Piezasp & ")", cn_2)
                    cmd_2.Parameters.AddWithValue("@Folio", LblFolio.Text)
                    cmd_2.ExecuteNonQuery()
                    Finally
                    cn_2.Close()
                    End Try
                    ' BtnQuitar reads this column order back by index: pounds, boxes, pieces,
                    ' code, name. The format drops the leading zero, so 0.5 shows as .5.
                    Datos_Combo.Rows.Add(Format(CantidadPedido, "######.#####"), Format(Cantidad_Cajap, "######.#####"), Format(Cantidad_Piezasp, "######.#####"), CD_Presentacion, presentacion)
                    ' Because one operand is numeric, += adds the label text as a number and
                    ' stores the sum back as text, so these labels must already hold numbers.
                    lblLibras.Text += Convert.ToDouble(CantidadPedido)
                    lblCajas.Text += Convert.ToDouble(Cantidad_Cajap)
                    lblPiezas.Text += Convert.ToDouble(Cantidad_Piezasp)
                    ' Proceso keeps the pound total for the ingredient shares; CantidadMedida is
                    ' the same amount in kilograms at 0.4536 per pound, rounded to four decimals,
                    ' so 60 pounds give 27.2160.
                    Proceso = CantidadPedido
                    CantidadMedida = CDec(Format((Convert.ToDouble(Proceso) * 0.4536), "#.0000"))

                    ''Proporcion del producto
                    Dim cn9 As SqlClient.SqlConnection
                    Dim dr32 As SqlClient.SqlDataReader
                    cn9 = New SqlClient.SqlConnection
                    Dim cmd302 As SqlClient.SqlCommand
                    cn9.ConnectionString = Modulo.conection
                    cn9.Open()
                    Try
                    ' Each packaging material of the presentation becomes one order product row.
                    ' cantidad is overwritten here with the material's amount per unit, because
                    ' the presentation's value is no longer needed once pieces and boxes are
                    ' computed.
                    cmd302 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = " & IPresentacion & "", cn9)
                    dr32 = cmd302.ExecuteReader
                    While dr32.Read()
                        IProducto = dr32.Item(2)
                        cantidad = dr32.Item(4)
                        CantidadMedidaI = 0
                        unidadproducto = dr32.Item(5)
                        Dim cn10 As SqlClient.SqlConnection
                        Dim dr33 As SqlClient.SqlDataReader
                        cn10 = New SqlClient.SqlConnection
                        Dim cmd303 As SqlClient.SqlCommand
                        cn10.ConnectionString = Modulo.conection
                        cn10.Open()
                        Try
                        ' The name lookup runs on its own connection because cn9's reader is still
                        ' open on the outer one.
                        cmd303 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn10)
                        dr33 = cmd303.ExecuteReader
                        While dr33.Read()
                            Producto = dr33.Item(1)
                        End While
                        Finally
                        cn10.Close()
                        End Try
                        ' The material amount per unit is scaled by this line's pallets (boxes over
                        ' boxes per pallet, rounded up, as the printed order counts them), boxes or
                        ' pieces. For example, 2 per box on a 10-box line stores 20. An unknown unit
                        ' keeps the per-unit amount; a presentation without boxes per pallet stores 0.
                        If unidadproducto = "PALLET" Then
                            If fileserial > 0 Then CantidadCajasI = Math.Ceiling((Cantidad_Cajap / fileserial))
                            cantidad *= CantidadCajasI
                        ElseIf unidadproducto = "CAJA" Then
                            cantidad *= Cantidad_Cajap
                        ElseIf unidadproducto = "PIEZA" Then
                            cantidad = Cantidad_Piezasp * cantidad
                        End If
                        ' Rounded to six decimals by going through text before the value is
                        ' written into the SQL.
                        cantidad = CDec(Format(cantidad, "#.000000"))
                        Dim cn320 As SqlClient.SqlConnection
                        Dim cmd320 As SqlClient.SqlCommand
                        cn320 = New SqlClient.SqlConnection
                        cn320.ConnectionString = Modulo.conection
                        cn320.Open()
                        Try
                        ' Material rows store percentage and kilograms as 0 and the type M.
                        ' ENVASADO, keyed by folio and presentation code, the same keys BtnQuitar
                        ' deletes by.
                        cmd320 = New SqlClient.SqlCommand("INSERT INTO Detalle_ProductosPedido(No_Pedido, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG) VALUES (@Folio,@Codigo," & IProducto & ", @Producto," & cantidad & "," & 0 & ", '" & "M. ENVASADO" & "', " & 0 & ")", cn320)
                        cmd320.Parameters.AddWithValue("@Folio", LblFolio.Text)
                        cmd320.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                        cmd320.Parameters.AddWithValue("@Producto", If(Producto, ""))
                        cmd320.ExecuteNonQuery()
                        Finally
                        cn320.Close()
                        End Try
                    End While
                    Finally
                    cn9.Close()
                    End Try
                    ''Ingredientes
                    Dim cn2546 As SqlClient.SqlConnection
                    Dim dr2255 As SqlClient.SqlDataReader
                    cn2546 = New SqlClient.SqlConnection
                    Dim cmd302255 As SqlClient.SqlCommand
                    cn2546.ConnectionString = Modulo.conection
                    cn2546.Open()
                    Try
                    ' Each ingredient of the presentation's formula becomes a row whose amount is
                    ' its percentage of the pound total; the accumulators are reset per row so no
                    ' value carries over.
                    cmd302255 = New SqlClient.SqlCommand("SELECT * FROM Detalle_Formulas where Id_Formula = " & IFormula & "", cn2546)
                    dr2255 = cmd302255.ExecuteReader
                    While dr2255.Read()
                        CantidadIngredientesI = 0
                        CantidadMedidaI2 = 0
                        CantidadMedidaI = 0
                        CantidadProductoI = 0
                        IProducto = dr2255.Item(1)
                        Proporcion = dr2255.Item(3)
                        Dim cn2544 As SqlClient.SqlConnection
                        Dim dr22552 As SqlClient.SqlDataReader
                        cn2544 = New SqlClient.SqlConnection
                        Dim cmd3022552 As SqlClient.SqlCommand
                        cn2544.ConnectionString = Modulo.conection
                        cn2544.Open()
                        Try
                        cmd3022552 = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & IProducto & "", cn2544)
                        dr22552 = cmd3022552.ExecuteReader
                        While dr22552.Read()
                            Producto = dr22552.Item(1)
                        End While
                        Finally
                        cn2544.Close()
                        End Try
                        CantidadIngredientesI = (Proporcion / 100) * Proceso
                        ' A 25 percent ingredient on 60 pounds gives 15.000000 pounds and, from
                        ' 27.2160 kg, 6.804000 kg; both results are rounded to six decimals.
                        CantidadIngredientesI = CDec(Format(((Proporcion / 100) * Proceso), "#.000000"))
                        CantidadMedidaI2 = CDec(Format(((Proporcion / 100) * CantidadMedida), "#.000000"))
                        Dim cn3204 As SqlClient.SqlConnection
                        Dim cmd3204 As SqlClient.SqlCommand
                        cn3204 = New SqlClient.SqlConnection
                        cn3204.ConnectionString = Modulo.conection
                        cn3204.Open()
                        Try
                        ' Ingredient rows store the pounds, the percentage and the kilograms,
                        ' typed INGREDIENTES, under the same folio and code keys as the material
                        ' rows.
                        cmd3204 = New SqlClient.SqlCommand("INSERT INTO Detalle_ProductosPedido(No_Pedido, Codigo_Presentacion, Id_Producto, Producto, Cantidad, Porcentaje, TProducto, CantidadKG) VALUES (@Folio,@Codigo," & IProducto & ", @Producto," & CantidadIngredientesI & "," & Proporcion & ", '" & "INGREDIENTES" & "', " & CantidadMedidaI2 & ")", cn3204)
                        cmd3204.Parameters.AddWithValue("@Folio", LblFolio.Text)
                        cmd3204.Parameters.AddWithValue("@Codigo", TxtCodigo.Text)
                        cmd3204.Parameters.AddWithValue("@Producto", If(Producto, ""))
                        cmd3204.ExecuteNonQuery()
                        Finally
                        cn3204.Close()
                        End Try
                    End While
                    Finally
                    cn2546.Close()
                    End Try
                Else
                    MsgBox("Este Producto ya esta en la lista", MsgBoxStyle.Information)
                End If
                Finally
                cn2.Close()
                End Try
            End If
        Else
            MsgBox("Algunos campos estan vacios", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub BtnQuitar_Click_1(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If Datos_Combo.RowCount > 0 Then
            ' Column 3 of the current grid row holds the presentation code that BtnAgregar wrote
            ' there.
            Modulo.codigopresentacion = Datos_Combo.Item(3, Datos_Combo.CurrentRow.Index).Value
            Dim cn As SqlClient.SqlConnection
            Dim dr As SqlClient.SqlDataReader
            cn = New SqlClient.SqlConnection
            cn.ConnectionString = Modulo.conection
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @Codigo", cn)
            cmd.Parameters.AddWithValue("@Codigo", If(Modulo.codigopresentacion, ""))
            dr = cmd.ExecuteReader
            ' With no match, IPresentacion keeps an earlier lookup's value, so the Detalle_Pedido
            ' delete runs only when this code was found.
            Dim encontrada As Boolean = False
            While dr.Read() = True
                IPresentacion = dr.Item(0)
                encontrada = True
            End While
            cn.Close()

            Dim cn5 As SqlClient.SqlConnection
            Dim cmd5 As SqlClient.SqlCommand
            cn5 = New SqlClient.SqlConnection
            cn5.ConnectionString = Modulo.conection
            cn5.Open()
            cmd5 = New SqlClient.SqlCommand("DELETE FROM Detalle_Pedido where Id_Pedido = @Folio and Id_Presentacion= " & IPresentacion & " ", cn5)
            cmd5.Parameters.AddWithValue("@Folio", LblFolio.Text)
            If encontrada Then cmd5.ExecuteNonQuery()
            cn5.Close()

            Dim cn2212 As SqlClient.SqlConnection
            Dim cmd2212 As SqlClient.SqlCommand
            cn2212 = New SqlClient.SqlConnection
            cn2212.ConnectionString = Modulo.conection
            cn2212.Open()
            ' One statement removes every material and ingredient row of this presentation in the
            ' folio, matching the keys BtnAgregar used.
            cmd2212 = New SqlClient.SqlCommand("DELETE FROM Detalle_ProductosPedido where No_Pedido = @Folio and codigo_Presentacion= @Codigo ", cn2212)
            cmd2212.Parameters.AddWithValue("@Folio", LblFolio.Text)
            cmd2212.Parameters.AddWithValue("@Codigo", If(Modulo.codigopresentacion, ""))
            cmd2212.ExecuteNonQuery()
            cn2212.Close()


            ' Totals go down by the row's own pounds, boxes and pieces; prefixing 0 turns .5 into
            ' 0.5 and an empty cell into 0 before the conversion.
            lblLibras.Text -= CDec("0" & Datos_Combo.CurrentRow.Cells(0).Value)
            lblCajas.Text -= CDec("0" & Datos_Combo.CurrentRow.Cells(1).Value)
            lblPiezas.Text -= CDec("0" & Datos_Combo.CurrentRow.Cells(2).Value)

            ' The row is removed last because the lines above still read CurrentRow.
            Datos_Combo.Rows.Remove(Datos_Combo.CurrentRow)
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filter as TxtCantidad_KeyPress: Enter moves on, and keys the helper rejects
    ''' are suppressed.
    ''' </summary>
    Private Sub TxtCapacidad_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        KeyAscii = Modulo.NumerosDecimales(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub RadioButtonProduccion_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonProduccion.CheckedChanged
        ' radioButtonSeleccionado records whichever of the two buttons was checked last; Checked
        ' is reached late-bound through sender.
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub
    Private Sub RadioButtonID_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonID.CheckedChanged
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub
    Private Sub TxtCantidad_Click(sender As Object, e As EventArgs) Handles TxtCantidad.Click
        ' Selecting the whole text on click and on focus lets a typed value replace the old one.
        TxtCantidad.SelectAll()
    End Sub

    Private Sub TxtCantidad_GotFocus(sender As Object, e As EventArgs) Handles TxtCantidad.GotFocus
        TxtCantidad.SelectAll()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '########################Exportar a Execel
        Dim c As Integer = 2
        Dim d As Integer = 1
        Dim IAdmProducto As Decimal = 0
        Dim CostoMateria As Decimal = 0
        Dim xs As Microsoft.Office.Interop.Excel.Application
        Dim xt As Microsoft.Office.Interop.Excel.Workbook
        Dim TxtUnidad As String = ""
        Dim CantidadMateria As Decimal = 0
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim N As Integer = 0
        Dim CantidadMedidaI As Decimal = 0
        Dim CantidadPresentacion As Decimal = 0
        Dim fi As Integer = 0
        Dim ce As Integer = 0
        Dim CantidadProductos As Decimal = 0
        Dim CantidadIngredientes As Decimal = 0
        Dim CantidadPiezas As Decimal = 0
        Dim CantidadProductoMedida As Decimal = 0
        Dim CantidadIngredientesMedida As Decimal = 0
        Dim RFCComercial As Integer = 2
        Dim Comercial As Integer = 3
        Dim RazonComercial As String = ""
        Dim PrecioComercial As Decimal = 0
        Dim UnidadesComercial As String = ""
        Dim CodigoProducto As String = ""
        ' Start Excel and get Application object.
        xs = New Microsoft.Office.Interop.Excel.Application()
        ' Excel is shown at once, but Interactive False and a wait cursor block input while the
        ' sheet fills; both are restored at the end.
        xs.Visible = True
        xs.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMinimized
        xs.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        xs.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
        xs.Interactive = False

        ' Creates a new workbook
        xt = xs.Workbooks.Add

        'Creates a new Worksheet
        sheet = xt.Worksheets.Add
        Dim cn As SqlClient.SqlConnection
        Dim dr As SqlClient.SqlDataReader
        cn = New SqlClient.SqlConnection
        cn.ConnectionString = Modulo.conection
        cn.Open()
        ' Walks every product with estatus ACTIVO; column 7 is the code matched against the
        ' commercial database.
        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where estatus_producto = 'ACTIVO'", cn)
        dr = cmd.ExecuteReader
        While dr.Read() = True
            IProducto = dr.Item(0)
            Producto = dr.Item(1)
            CodigoProducto = dr.Item(7)
            PrecioComercial = 0
            UnidadesComercial = ""
            Dim cn2 As SqlClient.SqlConnection
            Dim dr2 As SqlClient.SqlDataReader
            cn2 = New SqlClient.SqlConnection
            ' The cost comes from a second database through Modulo.conectionCOMERCIAL, opened on a
            ' separate connection while the outer reader stays open.
            cn2.ConnectionString = Modulo.conectionCOMERCIAL
            cn2.Open()
            ' Top 1 ordered by cost date descending gives at most the most recent historic cost
            ' and base unit for the code; a product with no match there writes no sheet row.
            Dim cmd2 As New SqlClient.SqlCommand("select top 1 cultimocostoh, cnombreproducto, cnombreunidad from admProductos P inner join admCostosHistoricos CH on P.CIDPRODUCTO  = CH.CIDPRODUCTO inner join admUnidadesMedidaPeso UM on P.CIDUNIDADBASE  = UM.CIDUNIDAD  where  ccodigoproducto = @Codigo order by  CH.CFECHACOSTOH desc", cn2)
            cmd2.Parameters.AddWithValue("@Codigo", CodigoProducto)
            dr2 = cmd2.ExecuteReader
            While dr2.Read() = True
                UnidadesComercial = dr2.Item(2)
                PrecioComercial = dr2.Item(0)
                ' Rows are written from row 2 on, since c starts at 2, with columns code, name,
                ' TxtUnidad (still empty here), cost and unit.
                sheet.Cells(c, 1) = CodigoProducto
                sheet.Cells(c, 2) = Producto
                sheet.Cells(c, 3) = TxtUnidad
                sheet.Cells(c, 4) = PrecioComercial
                sheet.Cells(c, 5) = UnidadesComercial
                c += 1
            End While
            cn2.Close()
        End While
        cn.Close()
        xs.Interactive = True
        xs.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub
End Class
