''' <summary>
''' Maintains the Catalogo_Almacenes warehouse table from a form. A grid lists the rows, three text
''' boxes hold name, type and location, and LblFolio holds the row id that edit and delete act on.
''' consulta_Almacenes rebuilds the grid and reloads every row, and save, edit, delete and new all
''' end by calling it, so the grid and the folio label match the table after each change.
''' Double-clicking a row copies it into the boxes and label and disables save until limpiarCajas
''' turns it back on. Each database step opens its own connection from the shared conection string
''' and closes it when done.
''' </summary>
Public Class FrmAlmacenes

    ''' <summary>
    ''' Reloads from scratch: formato_Almacenes clears the columns, which also drops the existing
    ''' rows, so a reload never duplicates rows.
    ''' </summary>
    Private Sub consulta_Almacenes()
        formato_Almacenes()
        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        Dim render As New SqlClient.SqlCommand("SELECT * FROM Catalogo_Almacenes", conn)
        Dim reader As SqlClient.SqlDataReader = render.ExecuteReader
        Dim cont As Integer
        While reader.Read
            ' cont ends as the last row's id plus one, so the label proposes a next folio; if the
            ' last row read has id 7, cont is 8 and the label shows "008". With no rows the loop
            ' never runs and the label keeps its previous text.
            cont = reader(0) + 1
            LblFolio.Text = String.Format("{0:000}", cont)
            ' Grid column 0 receives the table's first column, which the double-click handler
            ' reads back as the id.
            Datos_Almacenes.Rows.Add(reader(0).ToString(), reader(1).ToString(), reader(2), reader(3))
        End While
        conn.Close()
    End Sub

    Private Sub FrmAlmacenes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BtnGuardar.Enabled = True
        consulta_Almacenes()
    End Sub

    Private Sub formato_Almacenes()
        Datos_Almacenes.Columns.Clear()
        Datos_Almacenes.Columns.Add("FOLIO", "FOLIO")
        Datos_Almacenes.Columns.Add("NOMBRE", "NOMBRE ALMACEN")
        Datos_Almacenes.Columns.Add("TIPO", "TIPO ALMACEN")
        Datos_Almacenes.Columns.Add("UBICACION", "UBICACION ALMACEN")
        Datos_Almacenes.Columns(0).Width = 40
        Datos_Almacenes.Columns(1).Width = 160
        Datos_Almacenes.Columns(2).Width = 130
        Datos_Almacenes.Columns(3).Width = 160
        Datos_Almacenes.RowHeadersVisible = False
    End Sub

    Private Sub TxtNombreAlmacen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNombreAlmacen.KeyPress
        ' Enter is swallowed and sent on as Tab to move focus to the next control; the key still
        ' goes through the character filter below.
        If e.KeyChar = ControlChars.Cr Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim tecla As Short = Asc(e.KeyChar)
        ' A result of 0 from LetrasNumeros cancels the keystroke, so the character never reaches
        ' the box.
        tecla = LetrasNumeros(tecla)
        If tecla = 0 Then e.Handled = True
    End Sub

    Private Sub TxtTipoAlmacen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTipoAlmacen.KeyPress
        If e.KeyChar = ControlChars.Cr Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim tecla As Short = Asc(e.KeyChar)
        tecla = LetrasNumeros(tecla)
        If tecla = 0 Then e.Handled = True
    End Sub

    Private Sub TxtUbicacionAlmacen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtUbicacionAlmacen.KeyPress
        If e.KeyChar = ControlChars.Cr Then e.Handled = True : SendKeys.Send("{TAB}")
        Dim tecla As Short = Asc(e.KeyChar)
        ' Location is filtered with Letras instead of LetrasNumeros, with 0 again rejecting the
        ' key.
        tecla = Letras(tecla)
        If tecla = 0 Then e.Handled = True
    End Sub

    Private Sub Datos_Almacenes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Almacenes.CellContentClick

    End Sub


    Private Sub Datos_Almacenes_DoubleClick(sender As Object, e As EventArgs) Handles Datos_Almacenes.DoubleClick

        ' Skips an empty grid and the blank new-row line, whose cells hold no values to read.
        If Datos_Almacenes.CurrentRow Is Nothing OrElse Datos_Almacenes.CurrentRow.IsNewRow Then Exit Sub
        ' The id is converted to Integer so it can be zero-padded, e.g. 12 becomes "012", the text
        ' edit and delete send as @id.
        Dim id As Integer = (Datos_Almacenes.Item(0, Datos_Almacenes.CurrentRow.Index).Value.ToString)
        LblFolio.Text = String.Format("{0:000}", id)
        TxtNombreAlmacen.Text = (Datos_Almacenes.Item(1, Datos_Almacenes.CurrentRow.Index).Value.ToString)
        TxtTipoAlmacen.Text = (Datos_Almacenes.Item(2, Datos_Almacenes.CurrentRow.Index).Value.ToString)
        TxtUbicacionAlmacen.Text = (Datos_Almacenes.Item(3, Datos_Almacenes.CurrentRow.Index).Value.ToString)
        ' With a record loaded, only edit and delete apply; limpiarCajas re-enables save.
        BtnGuardar.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the boxes but not LblFolio; callers reset the label by calling consulta_Almacenes
    ''' afterwards.
    ''' </summary>
    Private Sub limpiarCajas()

        TxtNombreAlmacen.Text = ""
        TxtTipoAlmacen.Text = ""
        TxtUbicacionAlmacen.Text = ""
        BtnGuardar.Enabled = True

    End Sub

    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click

        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        ' Confirms the folio in the label names an existing row; a folio with no matching row
        ' counts 0 and the delete is refused.
        Dim r As New SqlClient.SqlCommand("SELECT count(*) FROM Catalogo_Almacenes where Id_Almacen = @id", conn)
        r.Parameters.AddWithValue("@id", LblFolio.Text)
        Dim found As Integer = CInt(r.ExecuteScalar())
        conn.Close()
        If found = 0 Then
            MsgBox("No se ha seleccionado registro para eliminar", MsgBoxStyle.OkCancel)
        Else
            Dim resul As System.Windows.Forms.DialogResult
            ' Only OK proceeds; Cancel leaves the table and the form unchanged.
            resul = MsgBox("¿Deseas eliminar el registro?", MsgBoxStyle.OkCancel)
            If resul = System.Windows.Forms.DialogResult.OK Then
                Dim conn2 As New SqlClient.SqlConnection
                conn2.ConnectionString = conection
                conn2.Open()
                r = New SqlClient.SqlCommand("DELETE FROM Catalogo_Almacenes where Id_Almacen  = @id ", conn2)
                r.Parameters.AddWithValue("@id", LblFolio.Text)
                r.ExecuteNonQuery()
                MsgBox("Registro Eliminado", MsgBoxStyle.OkOnly)
                conn2.Close()
                ' Clearing before the reload means the boxes are empty while the reload sets the
                ' label to a new folio.
                limpiarCajas()
                consulta_Almacenes()
            End If
        End If

    End Sub

    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        Dim conn As New SqlClient.SqlConnection
        conn.ConnectionString = conection
        conn.Open()
        ' Same existence check as delete, so an update can only target a row that exists.
        Dim r As New SqlClient.SqlCommand("SELECT count(*) FROM Catalogo_Almacenes where Id_Almacen = @id", conn)
        r.Parameters.AddWithValue("@id", LblFolio.Text)
        Dim found As Integer = CInt(r.ExecuteScalar())
        conn.Close()
        If found = 0 Then
            MsgBox("No se ha seleccionado registro para modificar", MsgBoxStyle.OkCancel)
        Else
            Dim res As System.Windows.Forms.DialogResult
            res = MsgBox("¿Deseas modificar el registro?", MsgBoxStyle.OkCancel)
            If res = System.Windows.Forms.DialogResult.OK Then
                Dim conn2 As New SqlClient.SqlConnection
                conn2.ConnectionString = conection
                conn2.Open()
                ' All three boxes overwrite the stored row, an empty location included; the row is
                ' chosen by the label, not by the grid selection.
                r = New SqlClient.SqlCommand("UPDATE Catalogo_Almacenes SET Nombre_Almacen = @nombre, Tipo_Almacen= @tipo , Ubicacion_Almacen = @ubicacion where Id_Almacen = @id", conn2)
                r.Parameters.AddWithValue("@nombre", TxtNombreAlmacen.Text)
                r.Parameters.AddWithValue("@tipo", TxtTipoAlmacen.Text)
                r.Parameters.AddWithValue("@ubicacion", TxtUbicacionAlmacen.Text)
                r.Parameters.AddWithValue("@id", LblFolio.Text)
                r.ExecuteNonQuery()
                MsgBox("Registros Modificado", MsgBoxStyle.OkOnly)
                conn2.Close()
                limpiarCajas()
                consulta_Almacenes()
            End If
        End If

    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click

        ' Name and type are required; location may be saved empty.
        If TxtNombreAlmacen.Text <> "" And TxtTipoAlmacen.Text <> "" Then
            Dim conn As New SqlClient.SqlConnection
            conn.ConnectionString = conection
            conn.Open()
            ' The batch inserts and then selects the row whose id equals SCOPE_IDENTITY(), so the
            ' reader returns the id assigned by this insert.
            Dim insert As New SqlClient.SqlCommand("INSERT INTO Catalogo_Almacenes (Nombre_Almacen,Tipo_Almacen,Ubicacion_Almacen) VALUES(@nombre,@tipo,@ubicacion) SELECT Id_Almacen FROM dbo.Catalogo_Almacenes WHERE Id_Almacen = SCOPE_IDENTITY();", conn)
            insert.Parameters.AddWithValue("@nombre", TxtNombreAlmacen.Text)
            insert.Parameters.AddWithValue("@tipo", TxtTipoAlmacen.Text)
            insert.Parameters.AddWithValue("@ubicacion", TxtUbicacionAlmacen.Text)
            Dim read As SqlClient.SqlDataReader = insert.ExecuteReader
            ' Each returned id is shown; a single insert yields one row.
            While read.Read
                MsgBox(read(0))
            End While

            conn.Close()
            MsgBox("Registros Satisfactorio", MsgBoxStyle.OkOnly)
            limpiarCajas()
            ' The reload puts the new row in the grid and a fresh folio in the label.
            consulta_Almacenes()
        Else
            MsgBox("informacion incompleta, verifica todos los campos", MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        ' Leaves the form as after a save: rebuilt grid, new folio, empty boxes and save enabled.
        formato_Almacenes()
        consulta_Almacenes()
        limpiarCajas()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        ' Closing the form ends editing; nothing is saved unless a button already wrote it.
        Me.Close()

    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click

    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs)

    End Sub
End Class
