''' <summary>
''' Maintains the client catalog in Catalogo_Clientes through a grid and three edit fields.
''' consulta_Clientes reloads every row into the grid, empties the fields and enables Guardar again,
''' and it runs on load, on Nuevo and after each save, edit or delete. Double-clicking a row copies
''' its id, name and RFC into the fields and disables Guardar, so a loaded client can only be edited
''' or deleted. Editar and Eliminar take the id from LblFolio, and an empty LblFolio means no client
''' is loaded.
''' </summary>
Public Class FrmClientes
    ' Catalogo de clientes, hecho como FrmAlmacenes sobre Catalogo_Clientes (FrmBuscar lee Id_Cliente y Nombre_Cliente).

    Private Sub consulta_Clientes()
        ' Clearing the columns also empties the rows, so each call rebuilds the grid from scratch
        ' without duplicate columns.
        Datos_Clientes.Columns.Clear()
        Datos_Clientes.Columns.Add("FOLIO", "FOLIO")
        Datos_Clientes.Columns.Add("NOMBRE", "NOMBRE CLIENTE")
        Datos_Clientes.Columns.Add("RFC", "RFC")
        Datos_Clientes.Columns(1).Width = 250
        Datos_Clientes.RowHeadersVisible = False
        Dim conn As New SqlClient.SqlConnection(conection)
        conn.Open()
        ' Values are read by position, so the table's first three columns must be the id, name and
        ' RFC in that order.
        Dim reader As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT * FROM Catalogo_Clientes", conn).ExecuteReader
        While reader.Read
            Datos_Clientes.Rows.Add(reader(0).ToString(), reader(1).ToString(), reader(2).ToString())
        End While
        conn.Close()
        LblFolio.Text = ""
        TxtNombre.Text = "" : TxtRFC.Text = ""
        ' Enabling Guardar again returns the form to new-client mode after a double-click had
        ' disabled it.
        BtnGuardar.Enabled = True
    End Sub

    Private Sub FrmClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_Clientes()
    End Sub

    Private Sub Datos_Clientes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Clientes.DoubleClick
        If Datos_Clientes.CurrentRow Is Nothing Then Exit Sub
        ' Cell 0 holds the id that Editar and Eliminar later send as @id.
        LblFolio.Text = Datos_Clientes.Item(0, Datos_Clientes.CurrentRow.Index).Value.ToString
        TxtNombre.Text = Datos_Clientes.Item(1, Datos_Clientes.CurrentRow.Index).Value.ToString
        TxtRFC.Text = Datos_Clientes.Item(2, Datos_Clientes.CurrentRow.Index).Value.ToString
        BtnGuardar.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only the name is required, and an empty RFC is saved as an empty string.
        If TxtNombre.Text <> "" Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            ' Id_Cliente is left to the table, so a new client's id is shown only after the reload
            ' that follows.
            Dim insert As New SqlClient.SqlCommand("INSERT INTO Catalogo_Clientes (Nombre_Cliente, RFC) VALUES (@nombre, @rfc)", conn)
            insert.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            insert.Parameters.AddWithValue("@rfc", TxtRFC.Text)
            insert.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Satisfactorio", MsgBoxStyle.OkOnly)
            consulta_Clientes()
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' An empty LblFolio means no row has been double-clicked since the last reload, so there
        ' is no id to update.
        If LblFolio.Text = "" Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim r As New SqlClient.SqlCommand("UPDATE Catalogo_Clientes SET Nombre_Cliente = @nombre, RFC = @rfc where Id_Cliente = @id", conn)
            r.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            r.Parameters.AddWithValue("@rfc", TxtRFC.Text)
            ' The id is sent as the label's text, and SQL Server converts it for the comparison.
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Modificado", MsgBoxStyle.OkOnly)
            consulta_Clientes()
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If LblFolio.Text = "" Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim r As New SqlClient.SqlCommand("DELETE FROM Catalogo_Clientes where Id_Cliente = @id", conn)
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)
            consulta_Clientes()
        End If
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consulta_Clientes()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
