''' <summary>
''' Maintains the worker catalogue in a SQL Server table through a Windows form, with a grid for
''' listing, text boxes and combos for editing, and buttons to save, modify, delete and attach a
''' photo. Clicking a grid row copies that row into the editors and into the fields that hold the
''' selected worker's id, department id and image path. Save, modify and delete then act on those
''' fields, and afterwards reload the grid with consultar_trabajadores. Department names shown in
''' the grid and combo come from Catalogo_Departamentos. The numeric department id is resolved from
''' the chosen name by the combo's change handlers before any write uses it.
''' </summary>
Public Class FrmCatalogo_Trabajadores

    ''' <summary>
    ''' Selected worker's id, copied from the hidden grid column on row click. The modify path
    ''' compares it with the row that owns an entered code, to tell an unchanged code from one taken
    ''' by someone else.
    ''' </summary>
    Private IDDTrabajador As Integer = 0
    ''' <summary>
    ''' Department id matching the name in CmbDepartamento. The combo handlers and the row click
    ''' keep it current, and insert and update write it as Id_Departamento. If no name matches, it
    ''' keeps its previous value.
    ''' </summary>
    Private IDepartamento As Integer = 0

    ''' <summary>
    ''' Id used in the WHERE clauses of modify, delete and image lookups. It stays 0 until a row is
    ''' clicked, so those actions find no row before then.
    ''' </summary>
    Private ILTrabajador As Integer = 0

    ''' <summary>
    ''' Image path that save and modify write to RutaImg. BtnFoto and a row click change it, and
    ''' limpiar resets it to the default.
    ''' </summary>
    Private SrcImg As String = My.Settings.FotoTrabajador
    ''' <summary>
    ''' Default image path from settings. It is shown when a worker has no stored path and is
    ''' restored by limpiar.
    ''' </summary>
    Private SrcImgFijo As String = My.Settings.FotoTrabajador

    ''' <summary>
    ''' Rebuilds the grid's twelve columns. Their order must match the Rows.Add calls in the two
    ''' loading methods and the cell indexes read back in Datos_Trabajadores_Click.
    ''' </summary>
    Private Sub formato_trabajadores()

        ' Clearing the columns also discards every existing row, which is how each reload starts
        ' from an empty grid.
        Datos_Trabajadores.Columns.Clear()

        Datos_Trabajadores.Columns.Add("CLAVE", "CLAVE")
        Datos_Trabajadores.Columns.Add("NOMBRE", "NOMBRE")
        Datos_Trabajadores.Columns.Add("DOMICILIO", "DOMICILIO")
        Datos_Trabajadores.Columns.Add("COLONIA", "COLONIA")
        Datos_Trabajadores.Columns.Add("CIUDAD", "CIUDAD")
        Datos_Trabajadores.Columns.Add("ESTADO", "ESTADO")
        Datos_Trabajadores.Columns.Add("TELEFONO", "TELEFONO")
        Datos_Trabajadores.Columns.Add("DEPARTAMENTO", "DEPARTAMENTO")
        Datos_Trabajadores.Columns.Add("CODIGO", "CODIGO")
        Datos_Trabajadores.Columns.Add("SEXO", "SEXO")
        Datos_Trabajadores.Columns.Add("APOYO", "APOYO")
        Datos_Trabajadores.Columns.Add("STATUS", "STATUS")

        Datos_Trabajadores.Columns(0).Width = 60
        Datos_Trabajadores.Columns(1).Width = 250
        Datos_Trabajadores.Columns(2).Width = 150
        Datos_Trabajadores.Columns(3).Width = 120
        Datos_Trabajadores.Columns(4).Width = 130
        Datos_Trabajadores.Columns(5).Width = 130
        Datos_Trabajadores.Columns(6).Width = 90
        Datos_Trabajadores.Columns(7).Width = 110
        Datos_Trabajadores.Columns(8).Width = 110
        Datos_Trabajadores.Columns(9).Width = 110
        Datos_Trabajadores.Columns(10).Width = 110
        Datos_Trabajadores.Columns(11).Width = 110

        Datos_Trabajadores.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Datos_Trabajadores.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Column 0 carries the worker id. It stays hidden but is still read on row click to set
        ' both selection ids.
        Datos_Trabajadores.Columns(0).Visible = False

    End Sub

    ''' <summary>
    ''' Reloads the whole grid from Catalogo_Trabajadores. For each worker, the department name is
    ''' looked up by the id stored in the row rather than the stored name, so a renamed department
    ''' shows its current name.
    ''' </summary>
    Private Sub consultar_trabajadores()

        formato_trabajadores()

        Dim conexion As New SqlClient.SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        ' A second connection is needed because the worker reader keeps the first one busy until
        ' it is closed. The per-row department queries therefore run on their own connection.
        Dim conexion2 As New SqlClient.SqlConnection
        conexion2.ConnectionString = conection
        conexion2.Open()

        ' The count only gates the read. With zero rows the grid keeps its fresh headers and the
        ' reader is never opened.
        Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores "), conexion)
        Dim Valor As Integer = Sql.ExecuteScalar.ToString

        If Valor <> 0 Then
            Dim i As Integer = 0

            Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Trabajadores"), conexion)
            Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

            While (Dr.Read() = True)

                Dim Id_De, Valor2 As Integer
                ' Position 7 is read as the department id and passed to the department lookup. A
                ' non-numeric or null value would make CInt throw.
                Id_De = CInt(Dr(7))
                Dim CatDePerson As String

                CatDePerson = ""

                ' Worker 3 with Id_Departamento 2 gets the name from department 2's second column.
                ' If no department has that id, CatDePerson stays empty and that grid cell is
                ' blank.
                Dim Sql2 As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " + Id_De.ToString & ""), conexion2)
                Valor2 = Sql2.ExecuteScalar
                If Valor2 <> 0 Then
                    Sql2 = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " + Id_De.ToString & ""), conexion2)
                    Dim Dr2 As SqlClient.SqlDataReader = Sql2.ExecuteReader()

                    ' If several department rows shared the id, the last one read would win.
                    While (Dr2.Read() = True)
                        CatDePerson = Dr2(1).ToString
                    End While

                    Dr2.Close()
                End If

                ' Position 8 is not added here; the fetched department name fills that slot
                ' instead. Positions 9, 11, 12 and 13 fill CODIGO, SEXO, APOYO and STATUS,
                ' skipping position 10, which the row click reads as the image path.
                Datos_Trabajadores.Rows.Add(Dr(0), Dr(1).ToString, Dr(2).ToString, Dr(3).ToString, Dr(4).ToString, Dr(5).ToString, Dr(6).ToString, CatDePerson, Dr(9).ToString, Dr(11).ToString, Dr(12).ToString, Dr(13).ToString)
            End While
            Dr.Close()
            ' Leaves no row highlighted after a reload, so the editors only fill when the user
            ' clicks a row.
            Datos_Trabajadores.ClearSelection()
        End If

        conexion.Close()
        conexion2.Close()

    End Sub

    ''' <summary>
    ''' Refills CmbDepartamento with every department name in table order. Clearing first keeps
    ''' repeated calls from limpiar from piling up duplicates.
    ''' </summary>
    Private Sub consultar_departamentos()

        Dim conexion As New SqlClient.SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        CmbDepartamento.Items.Clear()

        Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos"), conexion)
        Dim Valor As Integer = Sql.ExecuteScalar()
        If Valor <> 0 Then
            Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos"), conexion)
            Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

            While (Dr.Read() = True)
                ' Only the name is stored in the combo. The matching id is looked up again by name
                ' in the change handlers.
                CmbDepartamento.Items.Add(Dr(1).ToString)
            End While

            Dr.Close()
        End If

        conexion.Close()

    End Sub
    ''' <summary>
    ''' Runs a query on Registro whose rows are read and discarded, then loads the department list
    ''' and the grid.
    ''' </summary>
    Private Sub FrmCatalogo_Trabajadores_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim conexion As New SqlClient.SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Registro"), conexion)
        Dim Valor As Integer = Sql.ExecuteScalar.ToString

        If Valor <> 0 Then

            Sql = New SqlClient.SqlCommand(("SELECT * FROM Registro"), conexion)
            Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

            While (Dr.Read() = True)


            End While
            Dr.Close()
        End If

        conexion.Close()

        ' The departments are loaded before the grid so the combo already has its items when a row
        ' click sets its text.
        consultar_departamentos()
        consultar_trabajadores()

    End Sub

    ''' <summary>
    ''' Inserts a new worker after checking that the name and code are not already used. The
    ''' department id comes from IDepartamento, which the combo handlers set when a name was chosen.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click


        ' Only name and department are required. Every other field may be saved empty.
        If TxtNombre.Text <> "" And CmbDepartamento.Text <> "" Then

            Dim nombre As String = TxtNombre.Text
            Dim domicilio As String = TxtDomicilio.Text
            Dim colonia As String = TxtColonia.Text
            Dim ciudad As String = TxtCiudad.Text
            Dim estado As String = CmbEstado.Text
            Dim telefono As String = TxtTelefono.Text

            Dim departamento As String = CmbDepartamento.Text
            Dim codigo As String = TxtCodigo.Text
            Dim sexo As String = CmbSexo.Text
            Dim apoyo As String = CmbApoyo.Text
            Dim status As String = CmbStatus.Text

            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()
            ' Finally closes the connection even if one of the queries below throws. The exception
            ' itself still propagates.
            Try

            ' Exact match on the name as typed. Two workers whose names differ only in spacing
            ' both pass this check.
            Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Nombre = @nombre "), conexion)
            Sql.Parameters.AddWithValue("@nombre", nombre)
            Dim Valor As Integer = Sql.ExecuteScalar.ToString

            If Valor = 0 Then
                ' An empty code is checked like any other. Once one worker has an empty code, a
                ' second worker with an empty code is rejected as a duplicate.
                Sql = New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Codigo = @codigo "), conexion)
                Sql.Parameters.AddWithValue("@codigo", codigo)
                Valor = Sql.ExecuteScalar.ToString

                If Valor = 0 Then

                    ' The department id is concatenated as an integer, while every text value goes
                    ' through a parameter. SrcImg holds either the chosen photo or the default
                    ' path.
                    Sql = New SqlClient.SqlCommand(("INSERT INTO Catalogo_Trabajadores (Nombre, Domicilio, Colonia, Ciudad, Estado, Telefono, Id_Departamento, Departamento, Codigo, RutaImg, Sexo, Apoyo, Status) VALUES (@nombre, @domicilio, @colonia, @ciudad, @estado, @telefono, " + IDepartamento.ToString & ", @departamento, @codigo, @rutaimg, @sexo, @apoyo, @status)"), conexion)
                    Sql.Parameters.AddWithValue("@nombre", nombre)
                    Sql.Parameters.AddWithValue("@domicilio", domicilio)
                    Sql.Parameters.AddWithValue("@colonia", colonia)
                    Sql.Parameters.AddWithValue("@ciudad", ciudad)
                    Sql.Parameters.AddWithValue("@estado", estado)
                    Sql.Parameters.AddWithValue("@telefono", telefono)
                    Sql.Parameters.AddWithValue("@departamento", departamento)
                    Sql.Parameters.AddWithValue("@codigo", codigo)
                    Sql.Parameters.AddWithValue("@rutaimg", SrcImg)
                    Sql.Parameters.AddWithValue("@sexo", sexo)
                    Sql.Parameters.AddWithValue("@apoyo", apoyo)
                    Sql.Parameters.AddWithValue("@status", status)
                    Sql.ExecuteNonQuery()

                    ' The grid is reloaded before the editors are cleared, so the new worker
                    ' appears in the list and the form is left ready for the next entry.
                    consultar_trabajadores()
                    limpiar()

                Else
                    MsgBox("Esta intentando duplicar un codigo de trabajador")
                End If

            Else
                MsgBox("Esta intentando duplicar un registro")
            End If

            Finally
                conexion.Close()
            End Try
        Else
            MsgBox("Necesita completar todos los campos para continuar con el registro del trabajador")
        End If

    End Sub

    ''' <summary>
    ''' Resets every editor, the department list, the picture and SrcImg. It does not reset the
    ''' selection ids, so a later modify or delete still targets the last clicked worker.
    ''' </summary>
    Private Sub limpiar()

        TxtNombre.Text = ""
        TxtDomicilio.Text = ""
        TxtColonia.Text = ""
        TxtCiudad.Text = ""
        ' Adding an empty item lets Text be set to empty even when the combo only accepts list
        ' values. Removing it afterwards leaves the combo blank.
        CmbEstado.Items.Add("")
        CmbEstado.Text = ""
        CmbEstado.Items.Remove("")

        CmbSexo.Items.Add("")
        CmbSexo.Text = ""
        CmbSexo.Items.Remove("")
        CmbApoyo.Items.Add("")
        CmbApoyo.Text = ""
        CmbApoyo.Items.Remove("")
        CmbStatus.Items.Add("")
        CmbStatus.Text = ""
        CmbStatus.Items.Remove("")

        ' Reloading the departments clears the combo's items and selection, which serves as its
        ' reset here.
        consultar_departamentos()

        TxtTelefono.Text = ""
        TxtCodigo.Text = ""

        ' Shows the default picture and makes it the path that the next save will store.
        MostrarImagen(SrcImgFijo)
        SrcImg = SrcImgFijo

    End Sub

    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears the form and re-enables saving, without touching the selected ids.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles BtnNuevo.Click
        limpiar()
        BtnGuardar.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates the selected worker after confirmation, once it exists and the code rule passes. An
    ''' unchanged code and a code not used by anyone are both accepted. A code owned by another
    ''' worker, or by more than one row, is refused.
    ''' </summary>
    Private Sub BtnModificar_Click(sender As System.Object, e As System.EventArgs) Handles BtnModificar.Click

        Dim conexion As New SqlClient.SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        ' The update commands run on this second connection because a reader stays open on the
        ' first one while they execute.
        Dim conexion2 As New SqlClient.SqlConnection
        conexion2.ConnectionString = conection
        conexion2.Open()

        ' The worker must still exist exactly once. With no row clicked, ILTrabajador is 0, the
        ' count is 0, and the button does nothing and shows no message.
        Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & " "), conexion)
        Dim Valor As Integer = Sql.ExecuteScalar.ToString

        If Valor = 1 Then

            ' MsgBox returns a MsgBoxResult, whose ToString gives the member name, so "Yes"
            ' identifies the Yes button.
            Dim Res As String = MsgBox("¿Esta seguro de modificar la informacion del trabajador?", vbYesNo).ToString

            If Res = "Yes" Then

                If TxtNombre.Text <> "" And CmbDepartamento.Text <> "" Then

                    Dim nombre As String = TxtNombre.Text
                    Dim domicilio As String = TxtDomicilio.Text
                    Dim colonia As String = TxtColonia.Text
                    Dim ciudad As String = TxtCiudad.Text
                    Dim estado As String = CmbEstado.Text
                    Dim telefono As String = TxtTelefono.Text
                    Dim departamento As String = CmbDepartamento.Text
                    Dim codigo As String = TxtCodigo.Text
                    Dim sexo As String = CmbSexo.Text
                    Dim apoyo As String = CmbApoyo.Text
                    Dim status As String = CmbStatus.Text

                    ' Counts every worker with the entered code, the selected worker included.
                    ' This count chooses among the three branches below.
                    Sql = New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Codigo = @codigo"), conexion)
                    Sql.Parameters.AddWithValue("@codigo", codigo)
                    Dim Validacion As Integer = Sql.ExecuteScalar.ToString

                    ' No worker has this code yet, so the new code is free to write.
                    If Validacion = 0 Then

                        Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & " "), conexion)
                        Dim Dr3 As SqlClient.SqlDataReader = Sql.ExecuteReader()

                        ' The reader returns the single selected row, so the block of updates runs
                        ' once. Each column is written by its own UPDATE keyed on ILTrabajador.
                        While (Dr3.Read() = True)

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Nombre = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", nombre)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Domicilio = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", domicilio)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Colonia = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", colonia)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Ciudad = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", ciudad)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Estado = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", estado)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Telefono = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", telefono)
                            Sql.ExecuteNonQuery()

                            ' Id_Departamento is set from IDepartamento, which reflects the name
                            ' currently in the combo.
                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Id_Departamento = " & IDepartamento.ToString & " WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Departamento = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", departamento)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Codigo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", codigo)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET RutaImg = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", SrcImg)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Sexo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", sexo)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Apoyo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", apoyo)
                            Sql.ExecuteNonQuery()

                            Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Status = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                            Sql.Parameters.AddWithValue("@valor", status)
                            Sql.ExecuteNonQuery()

                        End While
                        Dr3.Close()

                        ' Clears the form, reloads the grid and re-enables saving, matching the
                        ' end of a successful insert.
                        limpiar()
                        consultar_trabajadores()
                        BtnGuardar.Enabled = True

                    ElseIf Validacion = 1 Then

                        ' Exactly one worker holds this code. Reading it shows whether it is the
                        ' selected worker, meaning the code is unchanged, or someone else.
                        Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Trabajadores WHERE Codigo = @codigo"), conexion)
                        Sql.Parameters.AddWithValue("@codigo", codigo)
                        Dim Dr3 As SqlClient.SqlDataReader = Sql.ExecuteReader()
                        Dim Modificado As Boolean = False

                        While (Dr3.Read() = True)

                            ' Editing worker 5 while keeping its code "A1" finds row id 5, which
                            ' equals IDDTrabajador, so the update proceeds. If the code is changed
                            ' to one owned by worker 7, the ids differ and only the message
                            ' appears.
                            If Dr3(0) = IDDTrabajador Then

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Nombre = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", nombre)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Domicilio = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", domicilio)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Colonia = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", colonia)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Ciudad = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", ciudad)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Estado = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", estado)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Telefono = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", telefono)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Id_Departamento = " & IDepartamento.ToString & " WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Departamento = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", departamento)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Codigo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", codigo)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET RutaImg = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", SrcImg)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Sexo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", sexo)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Apoyo = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", apoyo)
                                Sql.ExecuteNonQuery()

                                Sql = New SqlClient.SqlCommand(("UPDATE Catalogo_Trabajadores SET Status = @valor WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion2)
                                Sql.Parameters.AddWithValue("@valor", status)
                                Sql.ExecuteNonQuery()
                                Modificado = True
                            Else
                                MsgBox("Esta intentado duplicar un registro")
                            End If

                        End While
                        Dr3.Close()


                        ' This runs after the loop only when the update happened, so the form keeps
                        ' the user's edits when the duplicate message was shown.
                        If Modificado Then
                            limpiar()
                            consultar_trabajadores()
                            BtnGuardar.Enabled = True
                        End If

                    Else
                        ' More than one worker already shares this code, so no edit is allowed
                        ' until that is resolved.
                        MsgBox("Esta intentando duplicar un registro")
                    End If

                Else
                    MsgBox("Necesita completar todos los campos para modificar el registro")
                End If
            End If

        End If

        ' Both connections are closed on every path through the handler, including when the user
        ' answers No.
        conexion.Close()
        conexion2.Close()


    End Sub

    ''' <summary>
    ''' Deletes the selected worker after confirmation, asking before the existence check. With no
    ''' row clicked, or after a delete, since limpiar keeps ILTrabajador, the not-found message
    ''' appears.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As System.Object, e As System.EventArgs) Handles BtnEliminar.Click

        Dim Res As String = MsgBox("¿Esta seguro de eliminar el registro del trabajador seleccionado?", vbYesNo).ToString

        If Res = "Yes" Then

            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()

            Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & " "), conexion)
            Dim Valor As Integer = Sql.ExecuteScalar.ToString

            If Valor <> 0 Then

                Sql = New SqlClient.SqlCommand(("DELETE FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion)
                Sql.ExecuteNonQuery()

                ' The form is cleared and the grid reloaded before the message, so the deleted row
                ' is already gone when the user sees it.
                limpiar()
                consultar_trabajadores()

                MsgBox("El registro ha sido eliminado")

            Else
                MsgBox("El registro del trabajador que desea eliminar no existe")
            End If

            conexion.Close()

        End If
    End Sub

    ''' <summary>
    ''' Sets IDepartamento from the chosen department name. An empty text is ignored, so the
    ''' previous id is kept.
    ''' </summary>
    Private Sub CmbDepartamento_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles CmbDepartamento.SelectedValueChanged

        If CmbDepartamento.Text = "" Then
        Else

            If CmbDepartamento.Text <> "" Then
                Dim conexion As New SqlClient.SqlConnection
                conexion.ConnectionString = conection
                conexion.Open()

                Dim departamento As String = CmbDepartamento.Text

                ' Lookup is by exact name. A name with no match leaves IDepartamento at its
                ' earlier value.
                Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Departamento = @departamento"), conexion)
                Sql.Parameters.AddWithValue("@departamento", departamento)
                Dim Valor As Integer = Sql.ExecuteScalar().ToString

                If Valor <> 0 Then
                    Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos WHERE Departamento = @departamento"), conexion)
                    Sql.Parameters.AddWithValue("@departamento", departamento)
                    Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

                    ' If several departments shared a name, the id of the last row read would be
                    ' kept.
                    While (Dr.Read() = True)
                        IDepartamento = Dr(0)
                    End While

                    Dr.Close()

                End If

                conexion.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the same name-to-id lookup on every text change. This covers typed text and the text
    ''' set by a row click. Partial names typed along the way match nothing and leave the previous
    ''' id in place.
    ''' </summary>
    Private Sub CmbDepartamento_TextChanged(sender As System.Object, e As System.EventArgs) Handles CmbDepartamento.TextChanged

        If CmbDepartamento.Text = "" Then

        Else


            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()

            Dim departamento As String = CmbDepartamento.Text

            Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Departamento = @departamento"), conexion)
            Sql.Parameters.AddWithValue("@departamento", departamento)
            Dim Valor As Integer = Sql.ExecuteScalar().ToString

            If Valor <> 0 Then

                Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos WHERE Departamento = @departamento"), conexion)
                Sql.Parameters.AddWithValue("@departamento", departamento)
                Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

                While (Dr.Read() = True)

                    IDepartamento = Dr(0)
                End While

                Dr.Close()

            End If

            conexion.Close()


        End If

    End Sub

    ''' <summary>
    ''' Loads the clicked grid row into the editors and selection fields. It then resolves the
    ''' department id and the stored image path from the database.
    ''' </summary>
    Private Sub Datos_Trabajadores_Click(sender As System.Object, e As System.EventArgs) Handles Datos_Trabajadores.Click

        Dim conexion As New SqlClient.SqlConnection
        conexion.ConnectionString = conection
        conexion.Open()

        Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores"), conexion)
        Dim Valor As Integer = Sql.ExecuteScalar()

        ' CurrentRow is Nothing when the grid has no rows or no current cell. The guard avoids
        ' reading cells in that case.
        If Valor <> 0 AndAlso Datos_Trabajadores.CurrentRow IsNot Nothing Then

            Dim Dr, Dr3 As SqlClient.SqlDataReader

            ' Both ids come from the same hidden cell, so after any click they are equal.
            IDDTrabajador = CInt(Datos_Trabajadores(0, Datos_Trabajadores.CurrentRow.Index).Value.ToString)

            ILTrabajador = CInt(Datos_Trabajadores(0, Datos_Trabajadores.CurrentRow.Index).Value.ToString)
            TxtNombre.Text = Datos_Trabajadores(1, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            TxtDomicilio.Text = Datos_Trabajadores(2, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            TxtColonia.Text = Datos_Trabajadores(3, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            TxtCiudad.Text = Datos_Trabajadores(4, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            CmbEstado.Text = Datos_Trabajadores(5, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            TxtTelefono.Text = Datos_Trabajadores(6, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            ' Setting the department text also raises CmbDepartamento_TextChanged, which performs
            ' its own lookup of IDepartamento.
            CmbDepartamento.Text = Datos_Trabajadores(7, Datos_Trabajadores.CurrentRow.Index).Value.ToString


            CmbSexo.Text = Datos_Trabajadores(9, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            CmbApoyo.Text = Datos_Trabajadores(10, Datos_Trabajadores.CurrentRow.Index).Value.ToString
            CmbStatus.Text = Datos_Trabajadores(11, Datos_Trabajadores.CurrentRow.Index).Value.ToString

            ' The id is looked up again here from the same name, so IDepartamento ends up matching
            ' the clicked row's department whenever that name exists.
            Sql = New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Departamento = @departamento "), conexion)
            Sql.Parameters.AddWithValue("@departamento", CmbDepartamento.Text)
            Valor = Sql.ExecuteScalar().ToString

            If Valor <> 0 Then
                Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos WHERE Departamento = @departamento "), conexion)
                Sql.Parameters.AddWithValue("@departamento", CmbDepartamento.Text)
                Dr = Sql.ExecuteReader()
                While (Dr.Read() = True)
                    IDepartamento = CInt(Dr(0).ToString)
                End While
                Dr.Close()
            End If

            TxtCodigo.Text = Datos_Trabajadores(8, Datos_Trabajadores.CurrentRow.Index).Value.ToString


            ' The image path is not in the grid, so it is read from the worker's row by id.
            Sql = New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion)
            Valor = Sql.ExecuteScalar().ToString

            If Valor <> 0 Then
                Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Trabajadores WHERE Id_Trabajador = " + ILTrabajador.ToString & ""), conexion)
                Dr3 = Sql.ExecuteReader()

                While (Dr3.Read() = True)

                    ' Position 10 holds the image path that save and modify write as RutaImg.
                    SrcImg = Dr3(10).ToString

                    ' An empty stored path falls back to the default picture. SrcImg remains
                    ' empty, so a later modify writes the empty path back.
                    If SrcImg <> "" Then

                        If My.Computer.FileSystem.FileExists(SrcImg) Then
                            MostrarImagen(SrcImg)
                        Else
                            ' The picture keeps whatever was shown before. SrcImg still holds the
                            ' missing path, and a later modify stores it unchanged.
                            MsgBox("El archivo de imagen fue removido")
                        End If

                    Else
                        MostrarImagen(SrcImgFijo)
                    End If



                End While

                Dr3.Close()
            End If

        End If

        conexion.Close()

    End Sub


    ''' <summary>
    ''' Moves focus on Enter, then passes the character code to Letras. A zero result suppresses the
    ''' key.
    ''' </summary>
    Private Sub TxtNombre_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNombre.KeyPress
        ' Enter is swallowed and replaced by a Tab keystroke, which moves focus to the next
        ' control.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        ' The Enter code also reaches the filter, but the key is already suppressed, so the result
        ' cannot bring it back.
        Dim Patron As Short = Asc(e.KeyChar)
        Patron = Letras(Patron)
        If Patron = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Same pattern as the name box, but the character code is checked with LetrasDomicilio.
    ''' </summary>
    Private Sub TxtDomicilio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDomicilio.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Patron As Short = Asc(e.KeyChar)
        Patron = LetrasDomicilio(Patron)
        If Patron = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern, checking the character code with LetrasNumeros.
    ''' </summary>
    Private Sub TxtColonia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtColonia.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Patron As Short = Asc(e.KeyChar)
        Patron = LetrasNumeros(Patron)
        If Patron = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern as the colony box, also using LetrasNumeros.
    ''' </summary>
    Private Sub TxtCiudad_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtCiudad.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Patron As Short = Asc(e.KeyChar)
        Patron = LetrasNumeros(Patron)
        If Patron = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern, checking the character code with LetrasTelefono.
    ''' </summary>
    Private Sub TxtTelefono_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTelefono.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim Patron As Short = Asc(e.KeyChar)
        Patron = LetrasTelefono(Patron)
        If Patron = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The search box uses the same Letras filter as the name box, so only keys accepted there can
    ''' be typed here.
    ''' </summary>
    Private Sub TxtConsulta_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtConsulta.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

        Dim patron As Short = Asc(e.KeyChar)
        patron = Letras(patron)
        If patron = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Filters the grid by name prefix as the user types. Clearing the box reloads the full list.
    ''' </summary>
    Private Sub TxtConsulta_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtConsulta.TextChanged

        If TxtConsulta.Text <> "" Then

            formato_trabajadores()

            Dim conexion As New SqlClient.SqlConnection
            conexion.ConnectionString = conection
            conexion.Open()

            Dim conexion2 As New SqlClient.SqlConnection
            conexion2.ConnectionString = conection
            conexion2.Open()

            formato_trabajadores()

            Dim nombre As String = TxtConsulta.Text

            ' The text is a parameter with % appended in SQL. Typing "Ma" therefore lists names
            ' starting with "Ma", with case sensitivity depending on the database collation.
            Dim Sql As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Trabajadores WHERE Nombre like @nombre + '%'"), conexion)
            Sql.Parameters.AddWithValue("@nombre", nombre)
            Dim Valor As Integer = Sql.ExecuteScalar.ToString

            If Valor <> 0 Then
                Dim i As Integer = 0

                Sql = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Trabajadores WHERE Nombre like @nombre + '%'"), conexion)
                Sql.Parameters.AddWithValue("@nombre", nombre)
                Dim Dr As SqlClient.SqlDataReader = Sql.ExecuteReader()

                ' Rows are built exactly as in consultar_trabajadores, with the department name
                ' fetched by id on the second connection.
                While (Dr.Read() = True)

                    Dim Id_De, Valor2 As Integer
                    Id_De = CInt(Dr(7))
                    Dim CatDePerson As String

                    CatDePerson = ""

                    Dim Sql2 As New SqlClient.SqlCommand(("SELECT COUNT(*) FROM Catalogo_Departamentos WHERE Id_Departamento = " + Id_De.ToString & ""), conexion2)
                    Valor2 = Sql2.ExecuteScalar
                    If Valor2 <> 0 Then
                        Sql2 = New SqlClient.SqlCommand(("SELECT * FROM Catalogo_Departamentos WHERE Id_Departamento = " + Id_De.ToString & ""), conexion2)
                        Dim Dr2 As SqlClient.SqlDataReader = Sql2.ExecuteReader()

                        While (Dr2.Read() = True)
                            CatDePerson = Dr2(1).ToString
                        End While

                        Dr2.Close()
                    End If

                    Datos_Trabajadores.Rows.Add(Dr(0), Dr(1).ToString, Dr(2).ToString, Dr(3).ToString, Dr(4).ToString, Dr(5).ToString, Dr(6).ToString, CatDePerson, Dr(9).ToString, Dr(11).ToString, Dr(12).ToString, Dr(13).ToString)
                End While
                Dr.Close()
                Datos_Trabajadores.ClearSelection()
            End If

            conexion.Close()
            conexion2.Close()

        Else
            ' An empty search restores the complete list, not just an empty grid.
            consultar_trabajadores()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a photo and shows it at once. The path reaches the database only when
    ''' save or modify is pressed.
    ''' </summary>
    Private Sub BtnFoto_Click(sender As System.Object, e As System.EventArgs) Handles BtnFoto.Click

        If OpenFile.ShowDialog = DialogResult.OK Then
            SrcImg = OpenFile.FileName

            MostrarImagen(SrcImg)

        End If


    End Sub

    ''' <summary>
    ''' Replaces the picture shown in PicActivo with the file at ruta, then releases the image it
    ''' replaced.
    ''' </summary>
    Private Sub MostrarImagen(ByVal ruta As String)
        Dim anterior As Image = PicActivo.Image
        ' Image.FromFile keeps the file open while the image is alive, and it throws if the path
        ' is missing or unreadable. In that case the old image stays.
        PicActivo.Image = Image.FromFile(ruta)
        ' The previous image is disposed only after the new one is assigned. This frees its file
        ' handle without the PictureBox ever pointing to a disposed image.
        If anterior IsNot Nothing Then anterior.Dispose()
    End Sub
End Class
