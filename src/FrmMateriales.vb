' Maintains the Catalogo_Productos table: it lists products in the Datos_Productos grid, loads a
' chosen row into the edit controls, and inserts, updates or deletes records. The product list is
' filtered by the search box and the shared FamiliaAlmacen value. LblFolio holds the Id_Producto
' being worked on: consulta_folio sets it to the next id for a new record, a grid double-click
' sets it to the selected row's id, and the edit and delete buttons send it as @id. Each database
' step opens its own SqlConnection from the shared conection string. After a successful write,
' limpiarCajas clears the inputs and consulta_producto reloads the grid.
Imports System.Data.SqlClient


Public Class FrmMateriales

    ''' <summary>
    ''' Holds "ACTIVO" or "INACTIVO". A grid double-click sets it from column 6, and Guardar and
    ''' Editar recompute it from the radio buttons before writing.
    ''' </summary>
    Dim SEstatus As String = ""
    ''' <summary>
    ''' Id_UnidadMedida found from the unit name in CmbUnidadMedida. It is a field, so if a lookup
    ''' returns no row, the value from the earlier lookup stays.
    ''' </summary>
    Dim IUnidad As Integer = 0


    ''' <summary>
    ''' Shows the next product number, which is the largest Id_Producto plus one. The aggregate
    ''' query returns a single row, so the loop body runs once.
    ''' </summary>
    Private Sub consulta_folio()
        Dim ifolio As Integer = 0
        Dim sqlresult As SqlDataReader
        Dim sqlConnection1 As New SqlConnection
        sqlConnection1.ConnectionString = conection
        sqlConnection1.Open()
        Dim sqlcomand As New SqlCommand("SELECT max(Id_Producto) FROM Catalogo_Productos", sqlConnection1)
        sqlresult = sqlcomand.ExecuteReader()
        While sqlresult.Read
            ifolio = sqlresult.Item(0) + 1
        End While
        sqlConnection1.Close()
        ' The three-digit format only pads: a maximum of 41 shows "042", and a maximum of 1234
        ' shows "1235".
        LblFolio.Text = String.Format("{0:000}", ifolio)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid, then picks one of two queries by FamiliaAlmacen. "INGREDIENTES" lists
    ''' every family except 'EMPAQUE Y EMBALAJE', and any other value lists only that exact family.
    ''' TextBox1 is matched as a substring of the name or the internal code. An empty search gives
    ''' the pattern '%%', which matches every row in scope.
    ''' </summary>
    Private Sub consulta_producto()
        Dim sUnidad As String
        formato_Productos()
        If FamiliaAlmacen = "INGREDIENTES" Then
            Dim sqlConnection1 As New SqlConnection
            sqlConnection1.ConnectionString = conection
            sqlConnection1.Open()
            Dim sqlcomand As New SqlCommand("SELECT * FROM Catalogo_Productos  where  Familia_Producto <> 'EMPAQUE Y EMBALAJE' and (Nombre_Producto like '%' + @buscar + '%' or CodigoInterno like '%' + @buscar + '%' ) order by Nombre_Producto", sqlConnection1)
            sqlcomand.Parameters.AddWithValue("@buscar", TextBox1.Text)
            Dim sqlresult As SqlDataReader = sqlcomand.ExecuteReader()
            While sqlresult.Read
                ' Reader item 4 is the unit id, and it is resolved to a display name below. The
                ' lookup uses a second connection because the first reader is still open on
                ' sqlConnection1.
                Dim iunidadmedida As Integer = sqlresult.Item(4)
                Dim sqlConnection2 As New SqlConnection
                sqlConnection2.ConnectionString = conection
                sqlConnection2.Open()
                Dim sqlcomand2 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & iunidadmedida & "", sqlConnection2)
                Dim sqlresult2 As SqlDataReader = sqlcomand2.ExecuteReader()
                ' Reset for each product, so a unit id with no matching row shows blank instead of
                ' the previous product's unit.
                sUnidad = ""
                While sqlresult2.Read
                    sUnidad = sqlresult2.Item(1)
                End While
                sqlConnection2.Close()
                ' Reader columns are reordered to the grid layout from formato_Productos. Item 0
                ' goes to ID, item 7 to CODIGO, items 1 to 3 to PRODUCTO, FAMILIA and CALIDAD, the
                ' looked-up name to UM, item 5 to ESTATUS and item 6 to DESCRIPCION. The
                ' double-click handler reads them back by these grid positions.
                Datos_Productos.Rows.Add(sqlresult.Item(0).ToString, sqlresult.Item(7).ToString, sqlresult.Item(1).ToString, sqlresult.Item(2), sqlresult.Item(3), sUnidad, sqlresult.Item(5), sqlresult.Item(6))
                ' Inactive products get a light gray background so they stand out from active
                ' ones.
                If sqlresult.Item(5) = "INACTIVO" Then
                    Datos_Productos.Rows(Datos_Productos.RowCount - 1).DefaultCellStyle.BackColor = Color.LightGray
                End If
            End While
            sqlConnection1.Close()
        Else
            Dim sqlConnection1 As New SqlConnection
            sqlConnection1.ConnectionString = conection
            sqlConnection1.Open()
            Dim sqlcomand As New SqlCommand("SELECT * FROM Catalogo_Productos where  Familia_Producto = @familia and (Nombre_Producto like '%' + @buscar + '%' or CodigoInterno like '%' + @buscar + '%') order by Nombre_Producto", sqlConnection1)
            sqlcomand.Parameters.AddWithValue("@familia", If(FamiliaAlmacen, ""))
            sqlcomand.Parameters.AddWithValue("@buscar", TextBox1.Text)
            Dim sqlresult As SqlDataReader = sqlcomand.ExecuteReader()
            While sqlresult.Read
                Dim iunidadmedida As Integer = sqlresult.Item(4)
                Dim sqlConnection2 As New SqlConnection
                sqlConnection2.ConnectionString = conection
                sqlConnection2.Open()
                Dim sqlcomand2 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Id_UnidadMedida = " & iunidadmedida & "", sqlConnection2)
                Dim sqlresult2 As SqlDataReader = sqlcomand2.ExecuteReader()
                sUnidad = ""
                While sqlresult2.Read
                    sUnidad = sqlresult2.Item(1)
                End While
                sqlConnection2.Close()
                Datos_Productos.Rows.Add(sqlresult.Item(0).ToString, sqlresult.Item(7).ToString, sqlresult.Item(1).ToString, sqlresult.Item(2), sqlresult.Item(3), sUnidad, sqlresult.Item(5), sqlresult.Item(6))
                If sqlresult.Item(5) = "INACTIVO" Then
                    Datos_Productos.Rows(Datos_Productos.RowCount - 1).DefaultCellStyle.BackColor = Color.LightGray
                End If
            End While
            sqlConnection1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears and re-adds the eight columns on every call, so repeated searches do not stack
    ''' duplicate columns. Removing all columns also empties the rows, so each search starts from an
    ''' empty grid.
    ''' </summary>
    Private Sub formato_Productos()
        Datos_Productos.Columns.Clear()
        Datos_Productos.Columns.Add("ID", "ID")
        Datos_Productos.Columns.Add("CODIGO", "CODIGO INTERN0")
        Datos_Productos.Columns.Add("PRODUCTO", "PRODUCTO")
        Datos_Productos.Columns.Add("FAMILIA", "FAMILIA")
        Datos_Productos.Columns.Add("CALIDAD", "CALIDAD")
        Datos_Productos.Columns.Add("UM", "UNIDAD MEDIDA")
        Datos_Productos.Columns.Add("ESTATUS", "ESTATUS PRODUCTO")
        Datos_Productos.Columns.Add("DESCRIPCION", "DESCRIPCION")
        ' ID and DESCRIPCION are hidden but kept, because the double-click handler copies them
        ' into LblFolio and TxtObsevaciones.
        Datos_Productos.Columns(0).Visible = False
        Datos_Productos.Columns(7).Visible = False
        Datos_Productos.Columns(1).Width = 100
        Datos_Productos.Columns(2).Width = 320
        Datos_Productos.Columns(3).Width = 120
        Datos_Productos.Columns(4).Width = 180
        Datos_Productos.Columns(5).Width = 100
        Datos_Productos.Columns(6).Width = 100
    End Sub

    ''' <summary>
    ''' Every key handler here follows the same pattern. Enter is swallowed and sent on as Tab to
    ''' move focus to the next control. The key code then goes through a filter function, and a
    ''' result of zero cancels the keystroke.
    ''' </summary>
    Private Sub TxtClave_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim n As Int16
        n = Convert.ToInt16(Asc(e.KeyChar))
        n = LetrasNumeros(n)
        If (n = 0) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The product name is filtered with LetrasDomicilio instead of LetrasNumeros.
    ''' </summary>
    Private Sub TxtProducto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtProducto.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim n As Int16
        n = Convert.ToInt16(Asc(e.KeyChar))
        n = LetrasDomicilio(n)
        If (n = 0) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' NumerosDecimales decides which keystrokes are accepted.
    ''' </summary>
    Private Sub TxtRIVA_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim n As Int16
        n = Convert.ToInt16(Asc(e.KeyChar))
        n = NumerosDecimales(n)
        If (n = 0) Then e.Handled = True
    End Sub

    Private Sub TxtIVA_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim n As Int16
        n = Convert.ToInt16(Asc(e.KeyChar))
        n = NumerosDecimales(n)
        If (n = 0) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The observations text is filtered with LetrasNumeros, the same filter as TxtClave.
    ''' </summary>
    Private Sub TxtObsevaciones_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtObsevaciones.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
        Dim n As Int16
        n = Convert.ToInt16(Asc(e.KeyChar))
        n = LetrasNumeros(n)
        If (n = 0) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Prepares a new record. It clears the inputs, puts the next free id in LblFolio, and reloads
    ''' the grid for the current search.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles BtnNuevo.Click
        limpiarCajas()
        consulta_folio()
        consulta_producto()
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the edit controls. It also puts the row's id in LblFolio,
    ''' so Editar and Eliminar act on this product. An empty grid has no current row, so the handler
    ''' exits.
    ''' </summary>
    Private Sub Datos_Productos_DoubleClick(sender As Object, e As System.EventArgs) Handles Datos_Productos.DoubleClick
        If Datos_Productos.CurrentRow Is Nothing Then Exit Sub
        ' Any status other than "ACTIVO" checks RInactivo.
        SEstatus = Datos_Productos.Item(6, Datos_Productos.CurrentRow.Index).Value.ToString
        If SEstatus = "ACTIVO" Then
            RActivo.Checked = True
        Else
            RInactivo.Checked = True
        End If
        ' The id text is converted to Integer so the "000" format can pad it: "7" becomes "007".
        ' Editar and Eliminar later send this padded text as @id.
        Dim icodigo As Integer = Datos_Productos.Item(0, Datos_Productos.CurrentRow.Index).Value.ToString
        LblFolio.Text = String.Format("{0:000}", icodigo)
        TxtCodigoInterno.Text = Datos_Productos.Item(1, Datos_Productos.CurrentRow.Index).Value
        TxtProducto.Text = Datos_Productos.Item(2, Datos_Productos.CurrentRow.Index).Value
        ' Family, quality and unit are set through Text. The unit name comes from the same
        ' Catalogo_UnidadMedida column that the form's Load uses to fill CmbUnidadMedida.
        CmbFamilia.Text = Datos_Productos.Item(3, Datos_Productos.CurrentRow.Index).Value
        CmbTipoProducto.Text = Datos_Productos.Item(4, Datos_Productos.CurrentRow.Index).Value.ToString
        CmbUnidadMedida.Text = Datos_Productos.Item(5, Datos_Productos.CurrentRow.Index).Value
        TxtObsevaciones.Text = Datos_Productos.Item(7, Datos_Productos.CurrentRow.Index).Value.ToString
    End Sub

    ''' <summary>
    ''' Clears the text inputs and the combo boxes. Setting both Text and SelectedIndex drops typed
    ''' text as well as any selection. LblFolio, the radio buttons and the minimum and maximum boxes
    ''' are left unchanged.
    ''' </summary>
    Private Sub limpiarCajas()
        TxtCodigoInterno.Text = ""
        TxtProducto.Text = ""
        CmbTipoProducto.Text = ""
        CmbTipoProducto.SelectedIndex = -1
        CmbFamilia.Text = ""
        CmbFamilia.SelectedIndex = -1
        CmbUnidadMedida.Text = ""
        CmbUnidadMedida.SelectedIndex = -1
        TxtObsevaciones.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the record named by LblFolio, but only if a product name is showing and the id
    ''' exists. The user must confirm, and the product must not appear in Detalle_Formulas or
    ''' Detalle_Presentaciones. Each check ends with its own message, and the DELETE runs only when
    ''' all of them pass.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As System.Object, e As System.EventArgs) Handles BtnEliminar.Click
        If TxtProducto.Text <> "" Then
            Dim sqlConnection1 As New SqlConnection
            sqlConnection1.ConnectionString = conection
            sqlConnection1.Open()
            Dim sqlcomand As New SqlCommand("SELECT count(*) FROM Catalogo_Productos where Id_Producto = @id", sqlConnection1)
            sqlcomand.Parameters.AddWithValue("@id", LblFolio.Text)
            Dim icontador As Integer = sqlcomand.ExecuteScalar()
            If icontador = 0 Then
                MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.Critical)
            Else
                Dim result As DialogResult = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
                If result = DialogResult.OK Then
                    Dim sqlConnection2 As New SqlConnection
                    sqlConnection2.ConnectionString = conection
                    sqlConnection2.Open()
                    Dim sqlcomand2 As New SqlCommand("SELECT count(*) FROM Detalle_Formulas where Id_Producto = @id", sqlConnection2)
                    sqlcomand2.Parameters.AddWithValue("@id", LblFolio.Text)
                    Dim icontador2 As Integer = sqlcomand2.ExecuteScalar()
                    If icontador2 = 0 Then
                        Dim sqlConnection3 As New SqlConnection
                        sqlConnection3.ConnectionString = conection
                        sqlConnection3.Open()
                        Dim sqlcomand3 As New SqlCommand("SELECT count(*) FROM Detalle_Presentaciones where Id_Producto = @id", sqlConnection3)
                        sqlcomand3.Parameters.AddWithValue("@id", LblFolio.Text)
                        Dim icontador3 As Integer = sqlcomand3.ExecuteScalar()
                        If icontador3 = 0 Then
                            Dim sqlConnection4 As New SqlConnection
                            sqlConnection4.ConnectionString = conection
                            sqlConnection4.Open()
                            Dim sqlcomand4 As New SqlCommand("DELETE FROM Catalogo_Productos where Id_Producto = @id ", sqlConnection4)
                            sqlcomand4.Parameters.AddWithValue("@id", LblFolio.Text)
                            sqlcomand4.ExecuteNonQuery()
                            MsgBox("Registro Eliminado")
                            sqlConnection4.Close()
                            limpiarCajas()
                            consulta_producto()
                            ' Recomputing the folio after the reload replaces the deleted id in
                            ' LblFolio. A second click on Eliminar then finds no such record.
                            consulta_folio()
                        Else
                            MsgBox("Este producto esta configurado en una o mas presentaciones", MsgBoxStyle.Critical)
                        End If
                    Else
                        MsgBox("Este producto esta configurado en una o mas formulas", MsgBoxStyle.Critical)
                    End If
                End If
            End If
        Else
            MsgBox("No existe Registro para eliminar", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Updates the record in LblFolio when both the name and the internal code are filled in;
    ''' otherwise it does nothing and shows no message. A unit must be chosen. The unit name is
    ''' resolved to IUnidad before the existence check and the user's confirmation.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As System.Object, e As System.EventArgs) Handles BtnEditar.Click
        If TxtProducto.Text <> "" And TxtCodigoInterno.Text <> "" Then
            If RActivo.Checked = True Then
                SEstatus = "ACTIVO"
            Else
                SEstatus = "INACTIVO"
            End If
            If CmbUnidadMedida.Text <> "" Then
                Dim sqlConnection3 As New SqlConnection
                sqlConnection3.ConnectionString = conection
                sqlConnection3.Open()
                Dim sqlcomand2 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", sqlConnection3)
                sqlcomand2.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                Dim sqlresult2 As SqlDataReader = sqlcomand2.ExecuteReader()
                While sqlresult2.Read
                    IUnidad = sqlresult2.Item(0)
                End While
                sqlConnection3.Close()
                Dim sqlConnection1 As New SqlConnection
                sqlConnection1.ConnectionString = conection
                sqlConnection1.Open()
                Dim sqlcomand As New SqlCommand("SELECT count(*) FROM Catalogo_Productos where Id_Producto = @id", sqlConnection1)
                sqlcomand.Parameters.AddWithValue("@id", LblFolio.Text)
                Dim icontador As Integer = sqlcomand.ExecuteScalar()
                If icontador = 0 Then
                    ' Although OkCancel buttons are shown, the answer is not used.
                    MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
                Else
                    Dim result As DialogResult = MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel)
                    If result = DialogResult.OK Then
                        Dim sqlConnection2 As New SqlConnection
                        sqlConnection2.ConnectionString = conection
                        sqlConnection2.Open()
                        ' Every value except the unit id is passed as a parameter. IUnidad is
                        ' written into the SQL text as a number.
                        Dim sqlcomand3 As New SqlCommand("UPDATE Catalogo_Productos SET  Nombre_Producto = @producto, familia_Producto = @familia, Calidad_Producto = @calidad, Id_UnidadMedida = " & IUnidad & ",  Estatus_Producto = @estatus, Descripcion_Producto = @descripcion, CodigoInterno = @codigo where Id_Producto = @id", sqlConnection2)
                        sqlcomand3.Parameters.AddWithValue("@producto", TxtProducto.Text)
                        sqlcomand3.Parameters.AddWithValue("@familia", CmbFamilia.Text)
                        sqlcomand3.Parameters.AddWithValue("@calidad", CmbTipoProducto.Text)
                        sqlcomand3.Parameters.AddWithValue("@estatus", SEstatus)
                        sqlcomand3.Parameters.AddWithValue("@descripcion", TxtObsevaciones.Text)
                        sqlcomand3.Parameters.AddWithValue("@codigo", TxtCodigoInterno.Text)
                        sqlcomand3.Parameters.AddWithValue("@id", LblFolio.Text)
                        sqlcomand3.ExecuteNonQuery()

                        ' Reuses the same connection to copy the new name, and the quality as
                        ' Tipo_Material, into every presentation row for this product. This keeps
                        ' those stored copies in step with the catalog.
                        sqlcomand3 = New SqlCommand("UPDATE Detalle_Presentaciones SET  Nombre_Producto = @producto, Tipo_Material = @tipo where Id_Producto = @id", sqlConnection2)
                        sqlcomand3.Parameters.AddWithValue("@producto", TxtProducto.Text)
                        sqlcomand3.Parameters.AddWithValue("@tipo", CmbTipoProducto.Text)
                        sqlcomand3.Parameters.AddWithValue("@id", LblFolio.Text)
                        sqlcomand3.ExecuteNonQuery()

                        MsgBox("Registros Modificado")
                        sqlConnection2.Close()
                        limpiarCajas()
                        consulta_producto()
                        consulta_folio()
                    End If
                End If
            Else
                MsgBox("No se ha seleccionado Unidad de medida favor de verificar", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new product after two duplicate checks: the internal code must be unused, and the
    ''' name plus family pair must be new. It needs both the name and the code. The unit is optional
    ''' here and is stored as id 0 when none is chosen, while Editar refuses an empty unit.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click
        If TxtProducto.Text <> "" And TxtCodigoInterno.Text <> "" Then
            Dim sqlConnection As New SqlConnection
            sqlConnection.ConnectionString = conection
            sqlConnection.Open()
            Dim sqlcomand As New SqlCommand("SELECT count(*) FROM Catalogo_Productos where CodigoInterno = @codigo", sqlConnection)
            sqlcomand.Parameters.AddWithValue("@codigo", TxtCodigoInterno.Text)
            Dim icontador As Integer = sqlcomand.ExecuteScalar()
            If icontador = 0 Then
                Dim sqlcnp As New SqlConnection
                sqlcnp.ConnectionString = conection
                sqlcnp.Open()
                Dim sqlcmp2 As New SqlCommand("SELECT count(*) FROM Catalogo_Productos where Nombre_Producto = @producto and Familia_Producto = @familia ", sqlcnp)
                sqlcmp2.Parameters.AddWithValue("@producto", TxtProducto.Text)
                sqlcmp2.Parameters.AddWithValue("@familia", CmbFamilia.Text)
                Dim ip As Integer = sqlcmp2.ExecuteScalar()
                ' Matching is exact on the name and family text, so the same name under another
                ' family is allowed.
                If ip = 0 Then
                    If RActivo.Checked = True Then
                        SEstatus = "ACTIVO"
                    Else
                        SEstatus = "INACTIVO"
                    End If

                    If CmbUnidadMedida.Text <> "" Then
                        Dim sqlConnection3 As New SqlConnection
                        sqlConnection3.ConnectionString = conection
                        sqlConnection3.Open()
                        Dim sqlcomand3 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida where Unidad_Medida = @unidad", sqlConnection3)
                        sqlcomand3.Parameters.AddWithValue("@unidad", CmbUnidadMedida.Text)
                        Dim sqlresult2 As SqlDataReader = sqlcomand3.ExecuteReader()
                        While sqlresult2.Read
                            IUnidad = sqlresult2.Item(0)
                        End While
                        sqlConnection3.Close()
                    Else
                        IUnidad = 0
                    End If
                    Dim sqlConnection2 As New SqlConnection
                    sqlConnection2.ConnectionString = conection
                    sqlConnection2.Open()
                    ' Id_Producto is not in the column list, so the database assigns it. The
                    ' minimum and maximum are sent as the raw text of TxtMinimo and TxtMaximo.
                    Dim sqlcomand2 As New SqlCommand("INSERT INTO Catalogo_Productos ( Nombre_Producto, Familia_producto, Calidad_Producto, Id_UnidadMedida ,  Estatus_Producto, Descripcion_Producto, CodigoInterno, Min, Max) VALUES (@producto, @familia, @calidad, " & IUnidad & " , @estatus, @descripcion, @codigo, @minimo, @maximo)", sqlConnection2)
                    sqlcomand2.Parameters.AddWithValue("@producto", TxtProducto.Text)
                    sqlcomand2.Parameters.AddWithValue("@familia", CmbFamilia.Text)
                    sqlcomand2.Parameters.AddWithValue("@calidad", CmbTipoProducto.Text)
                    sqlcomand2.Parameters.AddWithValue("@estatus", SEstatus)
                    sqlcomand2.Parameters.AddWithValue("@descripcion", TxtObsevaciones.Text)
                    sqlcomand2.Parameters.AddWithValue("@codigo", TxtCodigoInterno.Text)
                    sqlcomand2.Parameters.AddWithValue("@minimo", TxtMinimo.Text)
                    sqlcomand2.Parameters.AddWithValue("@maximo", TxtMaximo.Text)
                    sqlcomand2.ExecuteNonQuery()
                    MsgBox("Registros Satisfactorio")
                    sqlConnection2.Close()
                    limpiarCajas()
                    consulta_producto()
                Else
                    MsgBox("El Poducto ya esta en la lista", MsgBoxStyle.Critical)
                End If
                ' This connection closes on both branches of the name check. The outer
                ' sqlConnection closes after the code check's If ends.
                sqlcnp.Close()
            Else
                MsgBox("Codigo de producto ya existe, favor de verificar", MsgBoxStyle.Critical)
            End If
            sqlConnection.Close()
        Else
            MsgBox("informacion incompleta, verifica todos los campos")
        End If
    End Sub

    ''' <summary>
    ''' Clears the search box as the form closes.
    ''' </summary>
    Private Sub FrmMateriales_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Fills CmbUnidadMedida with column 1 of each unit row, the same name column that
    ''' consulta_producto shows in the grid. A double-clicked row's unit name therefore matches a
    ''' combo entry. It then lists products and gives focus to RActivo.
    ''' </summary>
    Private Sub FrmMateriales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlresult As SqlDataReader
        CmbUnidadMedida.Items.Clear()
        Dim sqlConnection2 As New SqlConnection
        sqlConnection2.ConnectionString = conection
        sqlConnection2.Open()
        Dim sqlcomand2 As New SqlCommand("SELECT * FROM Catalogo_UnidadMedida", sqlConnection2)
        sqlresult = sqlcomand2.ExecuteReader()
        While sqlresult.Read
            CmbUnidadMedida.Items.Add(sqlresult(1))
        End While
        sqlConnection2.Close()

        consulta_producto()
        RActivo.Select()
    End Sub

    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub Datos_Productos_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datos_Productos.CellContentClick

    End Sub

    ''' <summary>
    ''' Enter in the search box reruns consulta_producto with the current text. With an empty box,
    ''' every product in scope is listed.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            consulta_producto()
        End If
    End Sub
End Class
