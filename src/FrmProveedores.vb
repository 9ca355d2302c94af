''' <summary>
''' Keeps the supplier table Catalogo_Proveedores in step with a grid and a set of edit fields.
''' consulta_Proveedores rebuilds the grid from the table and clears the fields. It runs on load,
''' after each insert, update and delete, and from the new button. Double-clicking a row loads it
''' into the fields and sets the folio label. Edit and delete act on the row named by that folio,
''' and an empty folio means no row is selected. Each database action opens its own connection.
''' </summary>
Public Class FrmProveedores
    ' Catalogo de clientes, hecho como FrmAlmacenes sobre Catalogo_Proveedores (FrmBuscar lee Id_Proveedor y Nombre_Proveedor).

    Private Sub consulta_Proveedores()
        ' Clearing the columns first lets repeated calls rebuild the grid without adding duplicate
        ' columns.
        Datos_Proveedores.Columns.Clear()
        Datos_Proveedores.Columns.Add("FOLIO", "FOLIO")
        Datos_Proveedores.Columns.Add("NOMBRE", "NOMBRE PROVEEDOR")
        Datos_Proveedores.Columns.Add("RFC", "RFC")
        Datos_Proveedores.Columns.Add("TIPO", "TIPO PROVEEDOR")
        Datos_Proveedores.Columns(1).Width = 250
        Datos_Proveedores.RowHeadersVisible = False
        Dim conn As New SqlClient.SqlConnection(conection)
        conn.Open()
        Dim reader As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Proveedores", conn).ExecuteReader
        While reader.Read
            ' Grid columns take reader ordinals 0, 1, 2 and 4, so ordinal 3 is never shown.
            ' Double-click later reads the grid back by these same positions.
            Datos_Proveedores.Rows.Add(reader(0).ToString(), reader(1).ToString(), reader(2).ToString(), reader(4).ToString())
        End While
        conn.Close()
        ' Clearing the folio and enabling save puts the form back in new-record mode, so edit and
        ' delete refuse to run until a row is picked again.
        LblFolio.Text = ""
        TxtNombre.Text = "" : TxtRFC.Text = "" : CmbTipo.Text = "" : CmbTipo.SelectedIndex = -1
        BtnGuardar.Enabled = True
    End Sub

    Private Sub FrmProveedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_Proveedores()
    End Sub

    Private Sub Datos_Proveedores_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Proveedores.DoubleClick
        ' A double-click with no current row does nothing.
        If Datos_Proveedores.CurrentRow Is Nothing Then Exit Sub
        LblFolio.Text = Datos_Proveedores.Item(0, Datos_Proveedores.CurrentRow.Index).Value.ToString
        TxtNombre.Text = Datos_Proveedores.Item(1, Datos_Proveedores.CurrentRow.Index).Value.ToString
        TxtRFC.Text = Datos_Proveedores.Item(2, Datos_Proveedores.CurrentRow.Index).Value.ToString
        CmbTipo.Text = Datos_Proveedores.Item(3, Datos_Proveedores.CurrentRow.Index).Value.ToString
        ' Saving stays off while a loaded record is shown, so it cannot be inserted again as a
        ' duplicate. Loading the grid again turns it back on.
        BtnGuardar.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only the name is checked, so RFC and type may be saved empty.
        If TxtNombre.Text <> "" Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            ' Id_Proveedor is not given here, and the grid reload afterwards shows the value the
            ' table holds.
            Dim insert As New SqlClient.SqlCommand("INSERT INTO Catalogo_Proveedores (Nombre_Proveedor, RFC, Tipo_Proveedor) VALUES (@nombre, @rfc, @tipo)", conn)
            insert.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            insert.Parameters.AddWithValue("@rfc", TxtRFC.Text)
            insert.Parameters.AddWithValue("@tipo", CmbTipo.Text)
            insert.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Satisfactorio", MsgBoxStyle.OkOnly)
            consulta_Proveedores()
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        If LblFolio.Text = "" Then
            ' Only the message is shown on this path, whichever button is pressed.
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim r As New SqlClient.SqlCommand("UPDATE Catalogo_Proveedores SET Nombre_Proveedor = @nombre, RFC = @rfc, Tipo_Proveedor = @tipo where Id_Proveedor = @id", conn)
            r.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            r.Parameters.AddWithValue("@rfc", TxtRFC.Text)
            r.Parameters.AddWithValue("@tipo", CmbTipo.Text)
            ' The folio text comes from grid column 0 of the double-clicked row and selects the
            ' row to update.
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Modificado", MsgBoxStyle.OkOnly)
            consulta_Proveedores()
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If LblFolio.Text = "" Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            ' The delete uses the same folio check and confirmation as edit.
            Dim r As New SqlClient.SqlCommand("DELETE FROM Catalogo_Proveedores where Id_Proveedor = @id", conn)
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)
            consulta_Proveedores()
        End If
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consulta_Proveedores()
    End Sub

    Private Sub BtnBuscarProducto_Click(sender As Object, e As EventArgs) Handles BtnBuscarProducto.Click
        ' Both shared values are set before FrmBuscar opens. ShowDialog blocks this form until
        ' that dialog closes.
        Buscar = "PRODUCTO"
        BusquedaProducto = "PROVEEDORES"
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
