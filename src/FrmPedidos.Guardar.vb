Imports System.Data.SqlClient
Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    Private Sub BtnQuitar_Click(sender As Object, e As EventArgs)

        If Datos_Combo.RowCount > 0 Then
            presentacion = Datos_Combo.Item(0, Datos_Combo.CurrentRow.Index).Value

            Dim conex As New SqlConnection()
            conex.ConnectionString = conection

            conex.Open()
            Dim oCmd As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Descripcion = @descripcion", conex)
            oCmd.Parameters.AddWithValue("@descripcion", If(presentacion, ""))
            Dim oDr As SqlDataReader = oCmd.ExecuteReader

            Dim encontrada As Boolean = False
            ' If no presentation matches, IPresentacion keeps the value from an earlier lookup.
            ' The delete below then runs only when a presentation was found.
            While oDr.Read
                IPresentacion = CInt(oDr.Item(0))
                encontrada = True
            End While
            conex.Close()

            Dim conex2 As New SqlConnection
            conex2.ConnectionString = conection
            conex2.Open()

            ' Only the detail row of this presentation under the current folio is deleted, not the
            ' whole order.
            Dim eliminar_pre As New SqlCommand("DELETE FROM Detalle_Pedido where Id_Pedido = @folio and Id_Presentacion= " & IPresentacion & " ", conex2)
            eliminar_pre.Parameters.AddWithValue("@folio", LblFolio.Text)
            If encontrada Then eliminar_pre.ExecuteNonQuery()
            conex2.Close()

            ' The grid row is removed only after the database delete returns. An exception above
            ' leaves the row on screen.
            Datos_Combo.Rows.Remove(Datos_Combo.CurrentRow)
        End If

    End Sub
    Private Sub Datos_Combo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub Datos_Combo_DoubleClick(sender As Object, e As EventArgs)
        Dim presentacion As String = ""

        Dim noCajas As Decimal = 0
        Dim idPaquete As Integer = 0
        Dim idProduct As Integer = 0
        Dim tipoCaja As Integer = 0
        Dim nomProduct As String = ""
        Dim porcentProduct As Decimal = 0
        Dim libras As Decimal = 0
        Dim cajasTotales As Decimal = 0
        Dim kgUnidad1002 As Decimal = 0.454D
        Dim kgUnidad5 As Decimal = 0.029D

        If Datos_Combo.RowCount > 0 Then
            presentacion = Datos_Combo.Item(0, Datos_Combo.CurrentRow.Index).Value
            ' The box count comes from column 1 of the selected row and must convert to Decimal.
            noCajas = Datos_Combo.Item(1, Datos_Combo.CurrentRow.Index).Value

            Dim conn As New SqlConnection()
            conn.ConnectionString = conection

            conn.Open()
            Dim oCmnd As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Descripcion = @descripcion", conn)
            oCmnd.Parameters.AddWithValue("@descripcion", If(presentacion, ""))
            Dim oDtr As SqlDataReader = oCmnd.ExecuteReader
            ' If several presentations share the description, the last row read wins. If none
            ' match, libras, tipoCaja and idPaquete stay 0.
            While oDtr.Read
                libras = CDec(oDtr.Item(4))
                tipoCaja = CInt(oDtr.Item(5))
                idPaquete = CInt(oDtr.Item(7))

            End While
            conn.Close()

            Dim cell As New SqlConnection()
            cell.ConnectionString = conection
            cell.Open()
            Dim oCmd As New SqlCommand("SELECT * FROM Detalle_Paquete where Id_Paquete = " & idPaquete & "", cell)
            Dim oDr As SqlDataReader = oCmd.ExecuteReader

            ' One pass per product in the package. cajasTotales is rebuilt from libras on each
            ' pass, so it holds one product's share, not a running total.
            While oDr.Read
                idProduct = CInt(oDr.Item(0))
                porcentProduct = CDec(oDr.Item(2))

                Dim celda As New SqlConnection()
                celda.ConnectionString = conection
                celda.Open()
                Dim oCmdd As New SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & idProduct & "", celda)
                Dim oDrr As SqlDataReader = oCmdd.ExecuteReader
                ' With no matching product, nomProduct keeps the name from the previous pass.
                While oDrr.Read
                    nomProduct = CStr(oDrr.Item(1))

                End While
                celda.Close()

                ' The base is libras times a fixed factor that depends on tipoCaja. Any other
                ' tipoCaja leaves cajasTotales as it was, which is 0 on the first row.
                If (tipoCaja = 1002) Then
                    cajasTotales = libras * kgUnidad1002
                ElseIf (tipoCaja = 5) Then
                    cajasTotales = libras * kgUnidad5
                End If

                ' Scales the base by this product's percentage of the package and then by the box
                ' count in the grid. For example, libras 10 with tipoCaja 5 gives 0.29; at 50%
                ' that is 0.145; with 4 boxes it is 0.58.
                cajasTotales = (porcentProduct / 100) * cajasTotales
                cajasTotales = (noCajas * cajasTotales)

            End While
            cell.Close()

        End If


    End Sub
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        ' The customer, a process type and an order number are all required before anything is
        ' written.
        If TxtCliente.Text <> "" And radioButtonSeleccionado IsNot Nothing And txtNumPedido.Text <> "" Then
            Dim conex As New SqlConnection()
            conex.ConnectionString = conection
            conex.Open()
            ' Num_Pedido must be unique. The insert below runs only when no existing order uses
            ' this number.
            Dim oCmd As New SqlCommand("select count(Num_Pedido) from Pedidos where Num_Pedido=@numPedido", conex)
            oCmd.Parameters.AddWithValue("@numPedido", txtNumPedido.Text)
            Dim result As Integer = oCmd.ExecuteScalar
            conex.Close()

            If (result = 0) Then

                Dim proceso As String = ""

                ' The process text comes from the selected radio button's Name. Renaming either
                ' button leaves proceso empty.
                Select Case radioButtonSeleccionado.Name
                    Case "RadioButtonProduccion"
                        proceso = "PRODUCCION"
                    Case "RadioButtonID"
                        proceso = "I+D"
                End Select

                ' The picker Text is parsed back to a Date under the current culture, so the
                ' picker's display format must be one that culture can parse.
                Dim fPedido As Date = FechaPedido.Text
                Dim fEmbarque As Date = FechaEmbarque.Text

                Dim fLlegada As Date = FechaLlegada.Text

                Dim conexcliente As New SqlConnection()
                conexcliente.ConnectionString = conection
                conexcliente.Open()
                Dim cmdcliente As New SqlCommand("SELECT * FROM Catalogo_Clientes where Nombre_Cliente = @cliente", conexcliente)
                cmdcliente.Parameters.AddWithValue("@cliente", TxtCliente.Text)
                Dim drcliente As SqlDataReader = cmdcliente.ExecuteReader
                ' If no customer has this exact name, the order is saved with customer 0, not the
                ' id left from an earlier save or edit.
                Icliente = 0
                While drcliente.Read
                    Icliente = CInt(drcliente.Item(0))
                End While
                conexcliente.Close()

                Dim conex3 As New SqlConnection()
                conex3.ConnectionString = conection
                conex3.Open()
                ' New orders always start with status INCOMPLETO. Id_Pedido is the folio shown in
                ' LblFolio.
                Dim oCmnd As New SqlCommand("INSERT INTO Pedidos(Id_Pedido, Id_Cliente, Fecha_Pedido, Fecha_Entrega, Num_Pedido, Tipo_Proceso, Estatus, Fecha_Llegada) VALUES (@folio, " & Icliente & ",'" & Format(fPedido, "yyyy/MM/dd") & "', '" & Format(fEmbarque, "yyyy/MM/dd") & "',@numPedido, '" & proceso & "', '" & "INCOMPLETO" & "','" & Format(fLlegada, "yyyy/MM/dd") & "')", conex3)
                oCmnd.Parameters.AddWithValue("@folio", LblFolio.Text)
                oCmnd.Parameters.AddWithValue("@numPedido", txtNumPedido.Text)
                oCmnd.ExecuteNonQuery()
                conex3.Close()

                Dim conex2 As New SqlConnection
                conex2.ConnectionString = conection
                conex2.Open()
                ' The folio counter is updated only after the order row is inserted. The update
                ' has no WHERE, so every row of Folios gets this folio.
                Dim cmdfolio As New SqlCommand("UPDATE Folios SET Folio_Pedidos = @folio", conex2)
                cmdfolio.Parameters.AddWithValue("@folio", LblFolio.Text)
                cmdfolio.ExecuteNonQuery()
                conex2.Close()

                ' Once saved, the order number and process type are locked and product search
                ' opens. Those fields change only through BtnNuevo.
                BtnGuardar.Enabled = False
                BtnBuscarProducto.Enabled = True
                BtnBuscarProducto.Focus()
                txtNumPedido.Enabled = False
                RadioButtonID.Enabled = False
                RadioButtonProduccion.Enabled = False
                lblEstatus.Text = "INCOMPLETO"

                ' Refreshes the order list form so the new order shows without reopening it.
                FrmListadoPedidos.consulta_Pedidos()
            Else
                MsgBox("El No. de Pedido ya se capturó, favor de verificar.")
            End If

        Else
            MsgBox(" Falta Informacion, favor de verificar.")
        End If


    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        Dim conex As New SqlConnection
        conex.ConnectionString = conection
        conex.Open()
        ' An edit is only allowed when the folio on screen already exists in Pedidos.
        Dim cmdconsulta As New SqlCommand("SELECT count(*) FROM Pedidos where Id_Pedido = @folio", conex)
        cmdconsulta.Parameters.AddWithValue("@folio", LblFolio.Text)
        Dim resultadoconsulta As Integer = cmdconsulta.ExecuteScalar()
        conex.Close()

        If resultadoconsulta = 0 Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else
            ' Without a selected process type, nothing is updated and no message is shown.
            If Not radioButtonSeleccionado Is Nothing Then
            Dim proceso As String = ""

            Select Case radioButtonSeleccionado.Name
                Case "RadioButtonProduccion"
                    proceso = "PRODUCCION"
                Case "RadioButtonID"
                    proceso = "I+D"
            End Select

                Dim conexcliente As New SqlConnection()
                conexcliente.ConnectionString = conection
                conexcliente.Open()
                Dim cmdcliente As New SqlCommand("SELECT * FROM Catalogo_Clientes where Nombre_Cliente = @cliente", conexcliente)
                cmdcliente.Parameters.AddWithValue("@cliente", TxtCliente.Text)
                Dim drcliente As SqlDataReader = cmdcliente.ExecuteReader
                Icliente = 0
                While drcliente.Read
                    Icliente = CInt(drcliente.Item(0))
                End While
                conexcliente.Close()

                Dim conex2 As New SqlConnection
                conex2.ConnectionString = conection
                conex2.Open()
                ' Editing uses the picker Value, not its Text. The order number and status are
                ' never changed here.
                Dim updatePedido As New SqlCommand("UPDATE Pedidos SET Id_Cliente = '" & Icliente & "', Fecha_Pedido = '" & Format(FechaPedido.Value, "yyyy-MM-dd") & "', Fecha_Entrega = '" & Format(FechaEmbarque.Value, "yyyy-MM-dd") & "', Fecha_Llegada = '" & Format(FechaLlegada.Value, "yyyy-MM-dd") & "' , Tipo_Proceso='" & proceso & "' where Id_Pedido = @folio", conex2)
                updatePedido.Parameters.AddWithValue("@folio", LblFolio.Text)
                updatePedido.ExecuteNonQuery()
                conex2.Close()

                MsgBox("Informacion Actualizada")

                FrmListadoPedidos.consulta_Pedidos()

            End If
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim consecutivo As Integer = 0
        Dim conex As New SqlConnection()
        conex.ConnectionString = conection
        conex.Open()
        Dim cmdconsulta As New SqlCommand("SELECT count(*) FROM Pedidos where Id_Pedido = @folio", conex)
        cmdconsulta.Parameters.AddWithValue("@folio", LblFolio.Text)
        Dim resultadoconsulta As Integer = cmdconsulta.ExecuteScalar()
        conex.Close()


        If resultadoconsulta = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            Dim resultado As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If resultado = DialogResult.OK Then

                Dim conex2 As New SqlConnection()
                conex2.ConnectionString = conection
                conex2.Open()
                ' Each delete opens its own connection and commits on its own. If a later one
                ' fails, the rows already deleted stay deleted.
                Dim sentencia As New SqlCommand("DELETE FROM Pedidos where Id_Pedido = @folio ", conex2)
                sentencia.Parameters.AddWithValue("@folio", LblFolio.Text)
                sentencia.ExecuteNonQuery()
                conex2.Close()

                Dim conexdetalle As New SqlConnection()
                conexdetalle.ConnectionString = conection
                conexdetalle.Open()
                Dim sentencia3 As New SqlCommand("DELETE FROM Detalle_Pedido where Id_Pedido = @folio ", conexdetalle)
                sentencia3.Parameters.AddWithValue("@folio", LblFolio.Text)
                sentencia3.ExecuteNonQuery()
                conexdetalle.Close()

                Dim conexdetalleproducto As New SqlConnection()
                conexdetalleproducto.ConnectionString = conection
                conexdetalleproducto.Open()
                Dim sentencia4 As New SqlCommand("DELETE FROM Detalle_ProductosPedido where No_Pedido = @folio ", conexdetalleproducto)
                sentencia4.Parameters.AddWithValue("@folio", LblFolio.Text)
                sentencia4.ExecuteNonQuery()
                conexdetalleproducto.Close()


                MsgBox("Registro Eliminado")
                Dim conex3 As New SqlConnection()
                conex3.ConnectionString = conection
                conex3.Open()
                ' After a delete, the folio counter is reset from what remains. With no orders
                ' left it goes back to 0.
                Dim cmdconsultaFolio As New SqlCommand("SELECT count(*) FROM Pedidos", conex3)
                Dim resultadoFolio As Integer = cmdconsultaFolio.ExecuteScalar()
                conex3.Close()

                If (resultadoFolio > 0) Then
                    Dim conex4 As New SqlConnection()
                    conex4.ConnectionString = conection
                    conex4.Open()
                    ' With orders remaining, the counter follows the highest Id_Pedido still
                    ' present. For example, if 3, 5 and 7 remain, Folio_Pedidos becomes 7.
                    Dim cmdFolio2 As New SqlCommand("SELECT MAX(Id_Pedido) FROM Pedidos", conex4)
                    Dim drFolio As SqlDataReader = cmdFolio2.ExecuteReader

                    While drFolio.Read
                        consecutivo = CInt(drFolio.Item(0))
                    End While
                    drFolio.Close()
                    conex4.Close()

                    If (consecutivo = LblFolio.Text) Then
                        consecutivo = consecutivo - 1
                    End If
                Else
                    consecutivo = 0
                End If

                Dim conex2Folio As New SqlConnection
                conex2Folio.ConnectionString = conection
                conex2Folio.Open()
                ' The counter is written for every row of Folios, as in the save.
                Dim cmdfolio As New SqlCommand("UPDATE Folios SET Folio_Pedidos = " & consecutivo & "", conex2Folio)
                cmdfolio.ExecuteNonQuery()
                conex2Folio.Close()


                limpiacajas()
                consulta_pedidos()

                FrmListadoPedidos.consulta_Pedidos()

            End If
        End If

    End Sub
    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' Resetting the fields and reloading the folio runs first. Then saving is enabled and
        ' product search stays off until the order exists.
        limpiacajas()
        consulta_pedidos()
        BtnGuardar.Enabled = True
        BtnBuscarProducto.Enabled = False
        lblLibras.Text = 0
        lblCajas.Text = 0
        lblPiezas.Text = 0
        txtNumPedido.Text = ""
        txtNumPedido.Enabled = True
    End Sub

    Private Sub FrmPedidos_Load(sender As Object, e As EventArgs) Handles Me.Load
        consulta_pedidos()
        Datos_Combo.Columns.Add("LIBRAS", "LIBRAS")
        Datos_Combo.Columns.Add("CAJAS", "CAJAS")
        Datos_Combo.Columns.Add("PIEZAS", "PIEZAS")
        Datos_Combo.Columns.Add("CODIGO", "CODIGO")
        Datos_Combo.Columns.Add("PRESENTACION", "PRESENTACION")
        Datos_Combo.Columns(4).Width = 300
        ComboUnidad.Items.AddRange(New String() {"PIEZAS", "CAJAS", "LIBRAS"})
        lblLibras.Text = 0
        lblCajas.Text = 0
        lblPiezas.Text = 0
    End Sub

    Private Sub consulta_pedidos()
        Dim cone As New SqlConnection
        cone.ConnectionString = conection
        cone.Open()
        Dim cmd As New SqlCommand("SELECT Folio_Pedidos FROM Folios", cone)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            LblFolio.Text = String.Format("{0:000}", dr(0) + 1)
        End While
        cone.Close()
    End Sub

    Private Sub limpiacajas()
        TxtCliente.Text = ""
        TxtRFC.Text = ""
        TxtProducto.Text = ""
        TxtCodigo.Text = ""
        TxtCantidad.Text = ""
        Datos_Combo.Rows.Clear()
        RadioButtonProduccion.Checked = False
        RadioButtonID.Checked = False
        RadioButtonProduccion.Enabled = True
        RadioButtonID.Enabled = True
        radioButtonSeleccionado = Nothing
        lblEstatus.Text = ""
    End Sub

End Class
