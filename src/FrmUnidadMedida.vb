''' <summary>
''' Keeps the units of measure catalog in Catalogo_UnidadMedida, with one grid for listing and text
''' fields for entry. The form works in two modes. In new-entry mode the folio is empty and Guardar
''' is enabled. In edit mode a double-click has loaded a grid row, so the folio is set and Guardar
''' is disabled. Every successful insert, update or delete calls consulta_Unidades, which rebuilds
''' the grid and puts the form back into new-entry mode.
''' </summary>
Public Class FrmUnidadMedida
    ' Catalogo de unidades de medida, hecho como FrmAlmacenes sobre Catalogo_UnidadMedida.

    Private Sub consulta_Unidades()
        ' Clearing the columns also drops every grid row, so each reload starts from an empty grid
        ' and rows never pile up.
        Datos_Unidades.Columns.Clear()
        Datos_Unidades.Columns.Add("FOLIO", "FOLIO")
        Datos_Unidades.Columns.Add("NOMBRE", "UNIDAD DE MEDIDA")
        Datos_Unidades.Columns.Add("ABREVIACION", "ABREVIACION")
        Datos_Unidades.Columns(1).Width = 250
        Datos_Unidades.RowHeadersVisible = False
        Dim conn As New SqlClient.SqlConnection(conection)
        conn.Open()
        ' Rows are read by position from SELECT *, so the table must keep id, name and
        ' abbreviation as its first three columns, in that order.
        Dim reader As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT * FROM Catalogo_UnidadMedida", conn).ExecuteReader
        While reader.Read
            Datos_Unidades.Rows.Add(reader(0).ToString(), reader(1).ToString(), reader(2).ToString())
        End While
        conn.Close()
        ' The fields are cleared and Guardar is enabled again, so after any write the form is
        ' ready for a fresh entry.
        LblFolio.Text = ""
        TxtNombre.Text = "" : TxtAbreviacion.Text = ""
        BtnGuardar.Enabled = True
    End Sub

    Private Sub FrmUnidadMedida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        consulta_Unidades()
    End Sub

    Private Sub Datos_Unidades_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Unidades.DoubleClick
        ' A double-click on an empty grid has no current row, and reading its cells would throw.
        If Datos_Unidades.CurrentRow Is Nothing Then Exit Sub
        LblFolio.Text = Datos_Unidades.Item(0, Datos_Unidades.CurrentRow.Index).Value.ToString
        TxtNombre.Text = Datos_Unidades.Item(1, Datos_Unidades.CurrentRow.Index).Value.ToString
        TxtAbreviacion.Text = Datos_Unidades.Item(2, Datos_Unidades.CurrentRow.Index).Value.ToString
        ' With Guardar disabled, a loaded row can only be edited or deleted and not inserted again
        ' as a duplicate. Nuevo, or any reload, enables it again.
        BtnGuardar.Enabled = False
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        ' Only the name is required; an empty abbreviation is stored as an empty string.
        If TxtNombre.Text <> "" Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim insert As New SqlClient.SqlCommand("INSERT INTO Catalogo_UnidadMedida (Unidad_Medida, Abreviacion_UnidadMedida) VALUES (@nombre, @abrev)", conn)
            insert.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            insert.Parameters.AddWithValue("@abrev", TxtAbreviacion.Text)
            insert.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Satisfactorio", MsgBoxStyle.OkOnly)
            consulta_Unidades()
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click
        ' The folio is only filled by a double-click and emptied by every reload, so an empty
        ' folio means no row is loaded.
        If LblFolio.Text = "" Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim r As New SqlClient.SqlCommand("UPDATE Catalogo_UnidadMedida SET Unidad_Medida = @nombre, Abreviacion_UnidadMedida = @abrev where Id_UnidadMedida = @id", conn)
            r.Parameters.AddWithValue("@nombre", TxtNombre.Text)
            r.Parameters.AddWithValue("@abrev", TxtAbreviacion.Text)
            ' The id is passed as the label's text, and SQL Server converts it when comparing to
            ' Id_UnidadMedida.
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registros Modificado", MsgBoxStyle.OkOnly)
            consulta_Unidades()
        End If
    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If LblFolio.Text = "" Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        ElseIf MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim conn As New SqlClient.SqlConnection(conection)
            conn.Open()
            Dim r As New SqlClient.SqlCommand("DELETE FROM Catalogo_UnidadMedida where Id_UnidadMedida = @id", conn)
            r.Parameters.AddWithValue("@id", LblFolio.Text)
            r.ExecuteNonQuery()
            conn.Close()
            MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)
            consulta_Unidades()
        End If
    End Sub

    ''' <summary>
    ''' Reloading also clears the fields and enables Guardar, which is all that starting a new entry
    ''' needs.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        consulta_Unidades()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub
End Class
