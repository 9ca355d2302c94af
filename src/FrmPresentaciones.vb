Imports System.Data.SqlClient
Imports System.Globalization

Public Class FrmPresentaciones

    Dim Iunidad As Integer = 0
    Dim SUnidastext As String = ""

    Private Sub formato_Presentanciones()
        Datos_Presentacion.Columns.Clear()
        Datos_Presentacion.Columns.Add("CODIGO", "CODIGO PRODUCTO")
        Datos_Presentacion.Columns.Add("FORMULA", "FORMULA")
        Datos_Presentacion.Columns.Add("DESCRIPCION", "PRESENTACION")
        Datos_Presentacion.Columns.Add("MATERIAL", "MATERIAL")
        Datos_Presentacion.Columns.Add("CANTIDAD", "CANTIDAD")
        Datos_Presentacion.Columns.Add("UNODAD", "UNIDAD MEDIDA")
        Datos_Presentacion.Columns.Add("UNODAD", "PRODUCTOS POR CAJA")
        Datos_Presentacion.Columns.Add("CAJAS", "CAJAS POR PALLET")
        Datos_Presentacion.Columns.Add("ONZAS", "FAJILLAS")
        Datos_Presentacion.Columns.Add("ONZAS", "PESO BRUTO")
        Datos_Presentacion.Columns.Add("ONZAS", "ID")
        Datos_Presentacion.Columns.Add("ONZAS", "NOMBRE PRODUCTO")
        Datos_Presentacion.Columns.Add("LIBERADA", "LIBERADA")
        Datos_Presentacion.Columns.Add("VIDAUTIL", "VIDA UTIL")
        Datos_Presentacion.Columns(0).Width = 150
        Datos_Presentacion.Columns(1).Width = 210
        Datos_Presentacion.Columns(2).Width = 250
        Datos_Presentacion.Columns(3).Width = 300
        Datos_Presentacion.Columns(4).Width = 80
        Datos_Presentacion.Columns(5).Width = 120
        Datos_Presentacion.Columns(6).Width = 80
        Datos_Presentacion.Columns(7).Width = 80
        Datos_Presentacion.Columns(8).Width = 80
        Datos_Presentacion.Columns(9).Width = 80
        Datos_Presentacion.Columns(10).Visible = False
    End Sub

    Private Sub formato_Materiales()
        limpiarCajas()
        Datos_Combo.Columns.Clear()
        Datos_Combo.Columns.Add("MATERIAL", "MATERIAL")
        Datos_Combo.Columns.Add("CANTIDAD", "CANTIDAD")
        Datos_Combo.Columns.Add("UNIDAD", "UNIDAD")
        Datos_Combo.Columns.Add("POR", "POR")
        Datos_Combo.Columns.Add("POR", "USO")

        Datos_Combo.Columns(0).Width = 300
        Datos_Combo.Columns(1).Width = 80
        Datos_Combo.Columns(2).Width = 80
        Datos_Combo.Columns(3).Width = 80
        Datos_Combo.Columns(4).Width = 120

        Datos_Combo.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    Private Sub bloquear_detallepresentacion()
        BtnBuscarProducto.Enabled = False
        TxtCantidadProducto.Enabled = False
        CmbMaterialPor.Enabled = False
        BtnAgregar.Enabled = False
        BtnQuitar.Enabled = False
        BtnGuardar.Enabled = True
    End Sub
    Private Sub desbloquear_detallepresentacion()
        BtnBuscarProducto.Enabled = True
        TxtCantidadProducto.Enabled = True
        CmbMaterialPor.Enabled = True
        BtnAgregar.Enabled = True
        BtnQuitar.Enabled = True
        BtnGuardar.Enabled = False
    End Sub

    Private Sub consultafolio_presentaciones()
        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        Dim folio As Integer
        cn.Open()
        Dim cmd As New SqlClient.SqlCommand("SELECT *, ISNULL(IDENT_CURRENT('Catalogo_Presentaciones') + 1, Id_Presentacion + 1) AS Siguiente FROM Catalogo_Presentaciones ORDER BY Id_Presentacion", cn)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        Do While dr.Read
            folio = dr("Siguiente")
            LblFolio.Text = String.Format("{0:000}", folio)
            Iunidad = dr(6)
        Loop
        cn.Close()
    End Sub

    Private Sub consulta_Presentaciones()
        Dim iformula As Integer = 0
        Dim idProducto As Integer = 0
        Dim ipresentacion As Integer = 0
        Dim unidadmedida As String = ""
        Dim formula As String = ""
        formato_Presentanciones()

        Dim codpresentante As String = ""

        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlClient.SqlCommand("SELECT *, isnull(Estatus,0)Liberada FROM Catalogo_Presentaciones where Codigo_Presentacion LIKE '%' + @buscar + '%' or Descripcion LIKE '%' + @buscar + '%'", cn)
        cmd.Parameters.AddWithValue("@buscar", TxtBuscar.Text)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        Do While dr.Read
            Iunidad = dr(6)
            iformula = dr(8)
            idProducto = dr(4)
            ipresentacion = dr("Liberada")
            If dr(11) IsNot System.DBNull.Value Then
                codpresentante = dr(11)
            Else
                codpresentante = ""
            End If

            Dim cn1 As New SqlClient.SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & Iunidad & "", cn1)
            Dim dr1 As SqlDataReader = cmd1.ExecuteReader
            Do While dr1.Read
                unidadmedida = dr1(1)
            Loop
            cn1.Close()

            Dim cn3 As New SqlClient.SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cmd3 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Id_Formula = " & iformula & "", cn3)
            Dim dr3 As SqlDataReader = cmd3.ExecuteReader
            Do While dr3.Read
                formula = dr3("Codigo_Interno") + " ' " + dr3("Nombre_Formula")
            Loop
            cn3.Close()

            Dim cn4 As New SqlClient.SqlConnection
            cn4.ConnectionString = conection
            cn4.Open()
            Dim cmd4 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Id_Producto = " & idProducto & "", cn4)
            Dim dr4 As SqlDataReader = cmd4.ExecuteReader
            Do While dr4.Read
                Producto = dr4(1)
            Loop
            cn4.Close()

            Datos_Presentacion.Rows.Add(dr(9).ToString, formula, dr(1).ToString, Producto, dr(5), unidadmedida, dr(2), dr(3), dr(7), dr(10), dr(0), codpresentante, ipresentacion, dr(13))
            If ipresentacion = 1 Then
                Datos_Presentacion.Rows(Datos_Presentacion.RowCount - 1).DefaultCellStyle.BackColor = System.Drawing.Color.LightGray
            End If
        Loop
        dr.Close()
        cn.Close()
    End Sub

    Private Sub FrmPresentaciones_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RectangleShape1.Dispose()
    End Sub

    Private Sub FrmPresentaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TxtBuscar.Text = ""
        bloquear_detallepresentacion()
        consulta_Presentaciones()
        formato_Materiales()
        consultafolio_presentaciones()

        'Cargar Combobox
        If CmbUnidadMedida.Items.Count > 0 Then
        Else
            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida", cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            Do While dr.Read
                CmbUnidadMedida.Items.Add(dr(1))
            Loop
            cn.Close()
        End If
        If CmbFormula.Items.Count > 0 Then
        Else
            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas order by Codigo_Interno", cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            Do While dr.Read
                CmbFormula.Items.Add(dr("Codigo_Interno") + " ' " + dr("Nombre_Formula"))
            Loop
            cn.Close()
        End If

        If CmbMaterial.Items.Count > 0 Then
        Else
            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Familia_Producto = 'EMPAQUE Y EMBALAJE' and Estatus_Producto = 'ACTIVO' order by Nombre_Producto", cn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            Do While dr.Read
                CmbMaterial.Items.Add(dr(1))
            Loop
            cn.Close()
        End If
    End Sub

    Private Sub Txtdescripcion_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = CShort(LetrasCorreo(KeyAscii))
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtCajasxPallet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCajasxPallet.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = CShort(NumerosDecimales(KeyAscii))
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtOnzasStandar_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = CShort(NumerosDecimales(KeyAscii))
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Datos_Presentacion_Click(sender As Object, e As EventArgs) Handles Datos_Presentacion.Click

    End Sub

    Private Sub Datos_Presentacion_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Presentacion.DoubleClick

        Dim unidadmedida As String = ""
        Dim cantidad As Decimal = 0
        Dim pro As String = ""
        Dim uni As String = ""

        If Datos_Presentacion.CurrentRow Is Nothing Then Exit Sub

        Dim iforpresentante As Integer = Datos_Presentacion.Item(10, Datos_Presentacion.CurrentRow.Index).Value.ToString
        formato_Materiales()
        LblFolio.Text = String.Format("{0:000}", iforpresentante)
        TxtCodigo.Text = Datos_Presentacion.Item(0, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtDescripcion.Text = Datos_Presentacion.Item(2, Datos_Presentacion.CurrentRow.Index).Value.ToString
        CmbFormula.Text = Datos_Presentacion.Item(1, Datos_Presentacion.CurrentRow.Index).Value.ToString
        CmbMaterial.Text = Datos_Presentacion.Item(3, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtCantidad.Text = Datos_Presentacion.Item(4, Datos_Presentacion.CurrentRow.Index).Value.ToString
        CmbUnidadMedida.Text = Datos_Presentacion.Item(5, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtCajasProducto.Text = Datos_Presentacion.Item(6, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtCajasxPallet.Text = Datos_Presentacion.Item(7, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtFajillas.Text = Datos_Presentacion.Item(8, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtPesoBrutoCajas.Text = Datos_Presentacion.Item(9, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtPresentacion.Text = Datos_Presentacion.Item(11, Datos_Presentacion.CurrentRow.Index).Value.ToString
        TxtVidaUtil.Text = Datos_Presentacion.Item(13, Datos_Presentacion.CurrentRow.Index).Value.ToString

        If Datos_Presentacion.Item(12, Datos_Presentacion.CurrentRow.Index).Value = 0 Then
            Checkpresentacion.CheckState = CheckState.Unchecked
        Else
            Checkpresentacion.CheckState = CheckState.Checked
        End If


        BtnGuardar.Enabled = False

        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Detalle_Presentaciones where Id_Presentacion = @folio", cn)
        cmd.Parameters.AddWithValue("@folio", LblFolio.Text)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        Do While dr.Read
            IProducto = dr(2)
            Producto = dr(3)
            cantidad = dr(4)
            pro = dr(5)
            uni = dr(6)

            Dim cn2 As New SqlClient.SqlConnection
            cn2.ConnectionString = conection
            cn2.Open()
            Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where ID_Producto = " & IProducto & "", cn2)
            Dim dr2 As SqlDataReader = cmd2.ExecuteReader
            Do While dr2.Read
                Iunidad = dr2(4)
            Loop
            cn2.Close()

            Dim cn3 As New SqlClient.SqlConnection
            cn3.ConnectionString = conection
            cn3.Open()
            Dim cmd3 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & Iunidad & "", cn3)
            Dim dr3 As SqlDataReader = cmd3.ExecuteReader
            Do While dr3.Read
                unidadmedida = dr3(2)
            Loop
            cn3.Close()


            Datos_Combo.Rows.Add(Producto, cantidad, unidadmedida, pro, uni)
        Loop
        cn.Close()
        desbloquear_detallepresentacion()
    End Sub

    Private Sub limpiarCajas()
        TxtDescripcion.Text = ""
        TxtCajasxPallet.Text = "0.00"
        TxtCantidad.Text = "0.00"
        CmbUnidadMedida.SelectedIndex = -1
        TxtFajillas.Text = "0.00"
        TxtCodigo.Text = ""
        TxtCajasProducto.Text = "0.00"
        CmbFormula.SelectedIndex = -1
        CmbMaterial.SelectedIndex = -1
        TxtPresentacion.Text = ""
        TxtPesoBrutoCajas.Text = "0"
        TxtProducto.Text = ""
        TxtCantidadProducto.Text = "0.00"
        CmbMaterialPor.SelectedIndex = -1
        Checkpresentacion.Checked = False
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim edo As Integer
        Dim cmd As New SqlCommand("SELECT count(*) FROM Catalogo_Presentaciones where Id_Presentacion = @folio", cn)
        cmd.Parameters.AddWithValue("@folio", LblFolio.Text)
        edo = cmd.ExecuteScalar()
        cn.Close()

        If edo = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            Dim Msg As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If Msg = DialogResult.OK Then
                Dim cn1 As New SqlClient.SqlConnection
                cn1.ConnectionString = conection
                cn1.Open()
                cmd = New SqlClient.SqlCommand("DELETE FROM Catalogo_Presentaciones where Id_Presentacion  = " & CInt(LblFolio.Text) & " ", cn1)
                cmd.ExecuteNonQuery()

                cmd = New SqlClient.SqlCommand("DELETE FROM Detalle_Presentaciones where Id_Presentacion  = " & CInt(LblFolio.Text) & " ", cn1)
                cmd.ExecuteNonQuery()
                MsgBox("Registro Eliminado")
                cn1.Close()
                limpiarCajas()
                consulta_Presentaciones()
            End If
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        Dim iformula As Integer = 0
        Dim ipresentacion As Integer = 0

        If Checkpresentacion.Checked = True Then
            ipresentacion = 1
        End If

        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = conection
        cn.Open()
        Dim edo As Integer
        Dim cmd As New SqlClient.SqlCommand("SELECT count(*) FROM Catalogo_Presentaciones where Id_Presentacion = @folio", cn)
        cmd.Parameters.AddWithValue("@folio", LblFolio.Text)
        edo = cmd.ExecuteScalar()
        cn.Close()

        If edo = 0 Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else
            Dim Msg As DialogResult = MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel)
            If Msg = DialogResult.OK Then
                Dim cn1 As New SqlClient.SqlConnection
                cn1.ConnectionString = conection
                cn1.Open()
                Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", cn1)
                cmd1.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim dr1 As SqlDataReader = cmd1.ExecuteReader
                Do While dr1.Read
                    Iunidad = dr1(0)
                Loop
                cn1.Close()

                Dim cn2 As New SqlClient.SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @material", cn2)
                cmd2.Parameters.AddWithValue("@material", CmbMaterial.Text)
                Dim dr2 As SqlDataReader = cmd2.ExecuteReader
                Do While dr2.Read
                    IProducto = dr2(0)
                Loop
                cn2.Close()

                Dim vec As String() = CmbFormula.Text.Split(New Char() {"'"c})
                Dim parteString As String = ""

                For Each parteString In vec
                    parteString = parteString.Trim()
                Next parteString

                Dim cn3 As New SqlClient.SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @formula", cn3)
                cmd3.Parameters.AddWithValue("@formula", parteString)
                Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                Do While dr3.Read
                    iformula = dr3(0)
                Loop
                cn3.Close()

                Dim cn4 As New SqlClient.SqlConnection
                cn4.ConnectionString = conection
                cn4.Open()
                Dim cmd4 As New SqlClient.SqlCommand("UPDATE Catalogo_Presentaciones SET Codigo_Presentacion = @codigo, Descripcion = @descripcion, Pzas_Caja = @pzas , Cajas_Pallet = @cajas, Cantidad= @cantidad , Id_UnidadMedida = '" & Iunidad & "', Fajillas = @fajillas, Id_Paquete = " & iformula & ", Id_Material = " & IProducto & ", PesoBruto_Cajas = @peso, Presentacion = @presentacion, VidaUtil = @vida, Estatus = " & ipresentacion & " where Id_Presentacion = @folio", cn4)
                cmd4.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                cmd4.Parameters.AddWithValue("@vida", If(TxtVidaUtil.Text = "", CObj(DBNull.Value), Decimal.Parse(TxtVidaUtil.Text, CultureInfo.InvariantCulture)))
                cmd4.Parameters.AddWithValue("@descripcion", TxtDescripcion.Text)
                cmd4.Parameters.AddWithValue("@pzas", Decimal.Parse(TxtCajasProducto.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@cajas", TxtCajasxPallet.Text)
                cmd4.Parameters.AddWithValue("@cantidad", Decimal.Parse(TxtCantidad.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@fajillas", Decimal.Parse(TxtFajillas.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@peso", CDec(TxtPesoBrutoCajas.Text))
                cmd4.Parameters.AddWithValue("@presentacion", TxtPresentacion.Text)
                cmd4.Parameters.AddWithValue("@folio", LblFolio.Text)
                cmd4.ExecuteNonQuery()
                MsgBox("Registros Modificado")
                cn4.Close()
                limpiarCajas()
                formato_Materiales()
                consulta_Presentaciones()
            End If
        End If
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim iformula As Integer = 0
        Dim idProducto As Integer = 0
        If TxtDescripcion.Text <> "" And TxtCajasxPallet.Text <> "" And TxtCodigo.Text <> "" Then

            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim edo As Integer
            Dim cmd As New SqlCommand("SELECT count(*) FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", cn)
            cmd.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
            edo = cmd.ExecuteScalar()
            cn.Close()

            If edo = 0 Then
                Dim cn1 As New SqlClient.SqlConnection
                cn1.ConnectionString = conection
                cn1.Open()
                Dim cmd1 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", cn1)
                cmd1.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim dr1 As SqlDataReader = cmd1.ExecuteReader
                Do While dr1.Read
                    Iunidad = dr1(0)
                Loop
                cn1.Close()

                Dim cn2 As New SqlClient.SqlConnection
                cn2.ConnectionString = conection
                cn2.Open()
                Dim cmd2 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @material", cn2)
                cmd2.Parameters.AddWithValue("@material", CmbMaterial.Text)
                Dim dr2 As SqlDataReader = cmd2.ExecuteReader
                Do While dr2.Read
                    idProducto = dr2(0)
                Loop
                cn2.Close()

                Dim vec As String() = CmbFormula.Text.Split(New Char() {"'"c})
                Dim parteString As String = ""

                For Each parteString In vec
                    parteString = parteString.Trim()
                Next parteString

                Dim cn3 As New SqlClient.SqlConnection
                cn3.ConnectionString = conection
                cn3.Open()
                Dim cmd3 As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Formulas where Nombre_Formula = @formula", cn3)
                cmd3.Parameters.AddWithValue("@formula", parteString)
                Dim dr3 As SqlDataReader = cmd3.ExecuteReader
                Do While dr3.Read
                    iformula = dr3(0)
                Loop
                cn3.Close()

                Dim cn4 As New SqlClient.SqlConnection
                cn4.ConnectionString = conection
                cn4.Open()
                Dim cmd4 As New SqlClient.SqlCommand("INSERT INTO Catalogo_Presentaciones (VidaUtil, Descripcion, Pzas_Caja, Cajas_Pallet , Id_Material, Cantidad, Id_UnidadMedida, Fajillas, Id_Paquete, Codigo_Presentacion, PesoBruto_Cajas, Presentacion) VALUES ( @vida,@descripcion,@pzas,@cajas, " & idProducto & ",@cantidad," & Iunidad & ", @fajillas, " & iformula & ", @codigo, @peso, @presentacion)", cn4)
                cmd4.Parameters.AddWithValue("@vida", Decimal.Parse(TxtVidaUtil.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@descripcion", TxtDescripcion.Text)
                cmd4.Parameters.AddWithValue("@pzas", Decimal.Parse(TxtCajasProducto.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@cajas", Decimal.Parse(TxtCajasxPallet.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@cantidad", Decimal.Parse(TxtCantidad.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@fajillas", Decimal.Parse(TxtFajillas.Text, CultureInfo.InvariantCulture))
                cmd4.Parameters.AddWithValue("@codigo", TxtCodigo.Text)
                cmd4.Parameters.AddWithValue("@peso", CDec(TxtPesoBrutoCajas.Text))
                cmd4.Parameters.AddWithValue("@presentacion", TxtPresentacion.Text)
                cmd4.ExecuteNonQuery()
                MsgBox("Registros Satisfactorio")
                cn4.Close()
                desbloquear_detallepresentacion()
                consulta_Presentaciones()
            Else
                MsgBox("El codigo de Producto ya existe", MsgBoxStyle.OkCancel)
            End If
        Else
            MsgBox("informacion incompleta, verifica todos los campos")
        End If

    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consultafolio_presentaciones()
        formato_Presentanciones()
        consulta_Presentaciones()
        limpiarCajas()
        formato_Materiales()
        bloquear_detallepresentacion()
    End Sub

    Private Sub TxtDetalle_RecibaStandar_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub Datos_Presentacion_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Presentacion.CellContentClick

    End Sub


    Private Sub TxtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCodigo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = CShort(LetrasNumeros(KeyAscii))
        If KeyAscii = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        Buscar = "PRODUCTO" : BusquedaProducto = "PRESENTACIONES"
        FrmBuscar.Datos_Busqueda.Size = New System.Drawing.Size(550, 300)
        FrmBuscar.Datos_Busqueda.RowHeadersVisible = False
        FrmBuscar.Size = New System.Drawing.Size(550, 300)
        FrmBuscar.Show()
        Dim ubicacion As New Point
        ubicacion = GroupBox1.PointToScreen(New Point((TxtProducto.Location.X) - 5, TxtProducto.Location.Y + TxtProducto.Size.Height))
        FrmBuscar.Location = ubicacion
    End Sub

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        Dim MaterialTipo As String = ""

        If TxtProducto.Text <> "" And TxtCantidadProducto.Text <> "" And CmbMaterialPor.Text <> "" Then

            Dim cn As New SqlClient.SqlConnection
            cn.ConnectionString = conection
            cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
            cmd.Parameters.AddWithValue("@producto", TxtProducto.Text)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            Do While dr.Read
                IProducto = dr(0)
                MaterialTipo = dr(3)
            Loop
            cn.Close()

            Dim cn1 As New SqlClient.SqlConnection
            cn1.ConnectionString = conection
            cn1.Open()
            Dim cmd1 As New SqlClient.SqlCommand("INSERT INTO Detalle_Presentaciones(Id_Presentacion, Id_Producto, Nombre_Producto, Cantidad, MaterialPor, Tipo_Material) VALUES (@folio," & IProducto & ",@producto,@cantidad, @por, @tipo)", cn1)
            cmd1.Parameters.AddWithValue("@folio", LblFolio.Text)
            cmd1.Parameters.AddWithValue("@producto", TxtProducto.Text)
            cmd1.Parameters.AddWithValue("@cantidad", Decimal.Parse(TxtCantidadProducto.Text, CultureInfo.InvariantCulture))
            cmd1.Parameters.AddWithValue("@por", CmbMaterialPor.Text)
            cmd1.Parameters.AddWithValue("@tipo", MaterialTipo)
            cmd1.ExecuteNonQuery()
            cn1.Close()
            Datos_Combo.Rows.Add(TxtProducto.Text, TxtCantidadProducto.Text, LblUM.Text, CmbMaterialPor.Text)
        Else
            MsgBox("Informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles BtnQuitar.Click
        If MsgBox("¡Deseas quitar este registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

            IProducto = 0
            Dim Producto As String = ""
            Dim uni As String = ""
            If Datos_Combo.RowCount > 0 Then
                Producto = Datos_Combo.Item(0, Datos_Combo.CurrentRow.Index).Value
                Dim cn As New SqlClient.SqlConnection
                cn.ConnectionString = conection
                cn.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Productos where Nombre_Producto = @producto", cn)
                cmd.Parameters.AddWithValue("@producto", Producto)
                Dim dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    IProducto = dr(0)
                Loop
                cn.Close()

                Dim cn1 As New SqlClient.SqlConnection
                cn1.ConnectionString = conection
                cn1.Open()
                Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM Detalle_Presentaciones where Id_Producto = " & IProducto & " and Id_Presentacion = " & CDec(LblFolio.Text) & "", cn1)
                cmd1.ExecuteNonQuery()
                cn1.Close()

                Datos_Combo.Rows.Remove(Datos_Combo.CurrentRow)
            End If
        End If
    End Sub
    Private Sub TxtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtBuscar.KeyDown
        If e.KeyCode = Keys.Enter Then consulta_Presentaciones()
    End Sub

    Private Sub TxtBuscar_TextChanged(sender As Object, e As EventArgs) Handles TxtBuscar.TextChanged
    End Sub

    Private Sub TxtDescripcion_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles TxtDescripcion.KeyPress

    End Sub

    Private Sub TxtDescripcion_TextChanged(sender As Object, e As EventArgs) Handles TxtDescripcion.TextChanged

    End Sub

    Private Sub Datos_Presentacion_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles Datos_Presentacion.UserAddedRow

    End Sub

    Private Sub Datos_Combo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Combo.CellContentClick

    End Sub

    Private Sub TxtCantidad_TextChanged(sender As Object, e As EventArgs) Handles TxtCantidad.TextChanged

    End Sub

    Private Sub CmbUnidadMedida_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbUnidadMedida.SelectedIndexChanged

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        consulta_Presentaciones()
    End Sub

    Private Sub TxtCantidadProducto_Click(sender As Object, e As EventArgs) Handles TxtCantidadProducto.Click
        TxtCantidadProducto.SelectAll()
    End Sub

    Private Sub TxtCantidadProducto_GotFocus(sender As Object, e As EventArgs) Handles TxtCantidadProducto.GotFocus
        TxtCantidadProducto.SelectAll()
    End Sub
End Class
