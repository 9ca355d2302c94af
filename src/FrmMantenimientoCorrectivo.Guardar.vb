' Stores corrective maintenance orders in SQL Server from this form: saving inserts a new order,
' editing updates it by id, and deleting removes it and closes the form. The text of
' TxtIDMantenimiento is the mode flag that every handler reads. "0" means a new, unsaved order,
' and any other number is the id of a stored one; BloquearGuardar turns that into enabled or
' locked inputs. Saving looks up the department id by name, inserts the row, reads back the
' highest id as the new order's id, writes the folio to Folios, locks the form and asks the order
' list form to reload. Each database step opens and closes its own connection using the connection
' string in conection.
Imports System.Data.SqlClient
Imports System.Windows.Forms.GroupBox

Partial Public Class FrmMantenimientoCorrectivo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Department id from the most recent Catalogo_Departamentos lookup in the save or edit
    ''' handler. It is Nothing until the first lookup, and a lookup that matches no row leaves the
    ''' earlier value in place.
    ''' </summary>
    Private IdDepartamento As Object


    ''' <summary>
    ''' Resets the form to a blank new order. Me.Controls reaches only direct children of the form,
    ''' so controls inside containers keep their values, except the combo boxes of Panel1. The
    ''' parent argument is not read.
    ''' </summary>
    Private Sub Limpiar(parent As Control)

        For Each c As DateTimePicker In Me.Controls.OfType(Of DateTimePicker)
            c.Value = Now()
        Next
        For Each c As ComboBox In Me.Controls.OfType(Of ComboBox)
            c.SelectedIndex = -1
        Next
        ' Panel1 combo boxes get their second item rather than none, so each must hold at least
        ' two items or setting index 1 raises ArgumentOutOfRangeException.
        For Each c As ComboBox In Panel1.Controls.OfType(Of ComboBox)
            c.SelectedIndex = 1
        Next

        For Each c As TextBox In Me.Controls.OfType(Of TextBox)
            c.Clear()
        Next
        For Each c As CheckBox In Me.Controls.OfType(Of CheckBox)
            c.Checked = False
        Next

        ' Runs after the text box loop so the id box ends as "0", the new-order value that
        ' BloquearGuardar and the save handler test for. The integer is converted to its text.
        Me.TxtIDMantenimiento.Text = 0
        ' Reloading the departments clears the combo's items again and leaves nothing selected.
        Me.LLenarComboDepartamento()
    End Sub


    ''' <summary>
    ''' Fills the department combo with every Nombre_Departamento in Catalogo_Departamentos, in the
    ''' order the reader returns them.
    ''' </summary>
    Private Sub LLenarComboDepartamento()
        Me.CmbDepartamento.Items.Clear()

        Dim con As New SqlConnection 'Declarar conexion
        ' Any error while connecting or reading is swallowed, so the combo may end up empty or
        ' only partly filled. Finally closes the connection whether or not the read succeeded.
        Try
            con.ConnectionString = conection 'Direccion de conexion
            con.Open()
            Dim cmd As New SqlCommand("select * from Catalogo_Departamentos", con)
            Dim reader As SqlDataReader

            reader = cmd.ExecuteReader()
            While reader.Read = True
                Me.CmbDepartamento.Items.Add(reader.Item("Nombre_Departamento"))
            End While
            con.Close()
        Catch ex As Exception

        Finally
            con.Close()
        End Try
        ' Leaves no department selected, so the user must pick one; an empty combo text makes the
        ' save handler do nothing.
        Me.CmbDepartamento.SelectedIndex = -1


    End Sub

    ''' <summary>
    ''' Proposes the next folio as the stored Folio_MantenimientoCorrectivo plus one, so a stored 41
    ''' shows as "42" in TxtFolio. If Folios has several rows the last one read wins, and if it has
    ''' none TxtFolio keeps its text. Errors are not caught here and reach the caller.
    ''' </summary>
    Private Sub ConsultaFolio()
        Dim con As New SqlConnection 'Declarar conexion
        con.ConnectionString = conection 'Direccion de conexion
        con.Open()
        Dim cmd As New SqlCommand("select Folio_MantenimientoCorrectivo from Folios", con)
        Dim reader As SqlDataReader

        reader = cmd.ExecuteReader()
        While reader.Read = True
            Me.TxtFolio.Text = reader.Item(0) + 1
        End While
        reader.Close()
        con.Close()

    End Sub

    ''' <summary>
    ''' Switches the form between new-order and stored-order mode from the id text. "0" enables the
    ''' entry fields and Nuevo/Guardar while disabling Editar, Eliminar and Exportar, and any other
    ''' number does the reverse. The text is compared as a number, so it must hold numeric text or
    ''' the comparison throws InvalidCastException.
    ''' </summary>
    Private Sub BloquearGuardar()
        If Me.TxtIDMantenimiento.Text = 0 Then
            Me.BtnNuevo.Enabled = True
            Me.BtnGuardar.Enabled = True
            Me.TxtSolicita.Enabled = True
            Me.CmbDepartamento.Enabled = True
            Me.TxtEquipo.Enabled = True
            Me.TxtLugarCorrecion.Enabled = True
            Me.TxtMotivoCorreccion.Enabled = True
            Me.BtnEditar.Enabled = False
            Me.BtnEliminar.Enabled = False
            Me.BtnExportar.Enabled = False
        Else
            Me.BtnNuevo.Enabled = False
            Me.BtnGuardar.Enabled = False
            Me.TxtSolicita.Enabled = False
            Me.CmbDepartamento.Enabled = False
            Me.TxtEquipo.Enabled = False
            Me.TxtLugarCorrecion.Enabled = False
            Me.TxtMotivoCorreccion.Enabled = False
            Me.BtnEditar.Enabled = True
            Me.BtnEliminar.Enabled = True
            Me.BtnExportar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a new order by clearing the form. Limpiar already sets the id to "0", and the handler
    ''' sets it again.
    ''' </summary>
    Private Sub BtnNuevo_Click(sender As Object, e As EventArgs) Handles BtnNuevo.Click
        Limpiar(Me)

        Me.TxtIDMantenimiento.Text = 0
    End Sub

    ''' <summary>
    ''' Acts only when all six required fields have text and the id is "0"; otherwise it returns
    ''' without a message. And does not short-circuit, so every field is read even after one is
    ''' found empty.
    ''' </summary>
    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        If Me.DTPFecha.Text <> "" And Me.TxtSolicita.Text <> "" And Me.CmbDepartamento.Text <> "" And Me.TxtEquipo.Text <> "" And Me.TxtLugarCorrecion.Text <> "" And Me.TxtMotivoCorreccion.Text <> "" Then
            If Me.TxtIDMantenimiento.Text = 0 Then
                'Obtener id de departamento
                Dim C_IdDepartamento As New SqlConnection 'Declarar conexion
                C_IdDepartamento.ConnectionString = conection 'Direccion de conexion
                C_IdDepartamento.Open()
                ' LIKE treats % and _ in the department name as wildcards, so such a name can
                ' match other rows. When several rows match, the loop keeps the first column of
                ' the last one read.
                Dim IdDept As New SqlCommand(" select * from Catalogo_Departamentos where Nombre_Departamento like @NombreDepartamento ", C_IdDepartamento)
                IdDept.Parameters.AddWithValue("@NombreDepartamento", Me.CmbDepartamento.Text)
                Dim ReaderIdDept As SqlDataReader
                ReaderIdDept = IdDept.ExecuteReader()
                While ReaderIdDept.Read = True
                    IdDepartamento = ReaderIdDept.Item(0)
                End While

                ReaderIdDept.Close()
                C_IdDepartamento.Close()
                'Obtener fecha entrega
                If Me.ChkHabilitarEntrega.Checked = True Then
                    ' Optional dates are sent as year-month-day text when their check box is
                    ' ticked and as an empty string otherwise. These variables live outside this
                    ' method, and the edit handler fills them the same way.
                    FechaEntrega = Format(Me.DTPFechaEntrega.Value, "yyyy-MM-dd").ToString
                Else
                    FechaEntrega = ""
                End If

                If Me.ChkHabilitarHora.Checked = True Then
                    ' Times use the 24-hour HH:mm pattern, so 2:05 PM becomes "14:05". Both times
                    ' are sent or left empty together under one check box.
                    HoraInicio = Format(Me.DTPHoraInicio.Value, "HH:mm").ToString()
                    HoraFin = Format(Me.DTPHoraFin.Value, "HH:mm").ToString()
                Else
                    HoraInicio = ""
                    HoraFin = ""
                End If
                If Me.ChkHabilitarArreglo.Checked = True Then
                    FechaArreglo = Format(Me.DTPFechaArreglo.Value, "yyyy-MM-dd").ToString
                Else
                    FechaArreglo = ""
                End If

                Dim C_InsertarMantenimiento As New SqlConnection 'Declarar conexion
                C_InsertarMantenimiento.ConnectionString = conection 'Direccion de conexion
                C_InsertarMantenimiento.Open()
                ' The insert fills 25 columns. The values list must follow the same order as the
                ' column list, while the parameters below are matched by name.
                Dim Cmd_InsertarMantenimiento As New SqlCommand(" insert into Mantenimiento_Correctivo (Folio_Mantenimiento,Fecha,Fecha_Entrega,Solicita,Id_Departamento,Equipo,Lugar_Correcion, " & _
                                                             " Motivo_Correcion,Hora_Inicio,Hora_Fin,Descripcion_Trabajo,Arreglo,Descripcion_Arreglo,Fecha_Arreglo,Herramienta_Proceso,Otras,Entrada_Salida, " & _
                                                             " Cantidad_Faltante,Piezas_Faltantes,Piezas_Sueltas,Limpieza_Posterior,Entrega_Revision,Acciones_Correctivas,Observaciones,Estatus) " & _
                                                             " values " & _
                                                             " (@Folio,@Fecha,@FechaEntrega,@Solicita, " & _
                                                             " @IdDepartamento,@Equipo,@LugarCorrecion,@MotivoCorreccion,@HoraInicio, " & _
                                                             " @HoraFin,@DescripcionTrabajo,@Arreglo,@DescripcionArreglo,@FechaArreglo, " & _
                                                             " @HerramientaProceso,@Otras,@EntradaSalida,@CantidadFaltante, " & _
                                                             " @PiezasFaltantes, " & _
                                                             " @PiezasSueltas,@LimpiezaPosterior,@EntregaRevision,@AccionesCorrectivas, " & _
                                                             " @Observaciones,@Estatus)", C_InsertarMantenimiento)
                ' The folio is saved as the text shown in TxtFolio, and the same text is written
                ' back to Folios after the insert.
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Folio", Me.TxtFolio.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Fecha", Format(Me.DTPFecha.Value, "yyyy-MM-dd"))
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@FechaEntrega", FechaEntrega)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Solicita", Me.TxtSolicita.Text)
                ' If() sends an empty string while no department id has ever been found.
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@IdDepartamento", If(IdDepartamento, ""))
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Equipo", Me.TxtEquipo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@LugarCorrecion", Me.TxtLugarCorrecion.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@MotivoCorreccion", Me.TxtMotivoCorreccion.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HoraInicio", HoraInicio)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HoraFin", HoraFin)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@DescripcionTrabajo", Me.TxtDescripcionTrabajo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Arreglo", Me.TxtArreglo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@DescripcionArreglo", Me.TxtDescripcionArreglo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@FechaArreglo", FechaArreglo)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HerramientaProceso", Me.TxtHerramientaProceso.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Otras", Me.TxtOtras.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@EntradaSalida", Me.TxtEntradaSalida.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@CantidadFaltante", Me.TxtCantidadFaltante.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@PiezasFaltantes", Me.TxtPiezasFaltantes.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@PiezasSueltas", Me.TxtPiezasSueltas.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@LimpiezaPosterior", Me.TxtLimpiezaPosteriro.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@EntregaRevision", Me.TxtEntregaRevision.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@AccionesCorrectivas", Me.TxtAccionesCorrectivas.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Observaciones", Me.TxtObservaciones.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Estatus", Me.CmbEstatus.Text)
                ' Errors from the insert are not caught, so a failed insert ends the handler
                ' before the id, folio and lock steps run.
                Cmd_InsertarMantenimiento.ExecuteNonQuery()
                C_InsertarMantenimiento.Close()

                MsgBox("Orden de mantenimiento guardada", MsgBoxStyle.Information)
                Dim Cns_IdMantenimiento As New SqlConnection 'Declarar conexion
                Cns_IdMantenimiento.ConnectionString = conection 'Direccion de conexion
                Cns_IdMantenimiento.Open()
                ' The new order's id is taken as the highest id in the table, so this relies on
                ' the insert above being the latest row.
                Dim Cmd_IdMantenimiento As New SqlCommand("select MAX(Id_Mantenimiento_Correctivo) from Mantenimiento_Correctivo", Cns_IdMantenimiento)
                Dim Reader_IdMantenimiento As SqlDataReader
                Reader_IdMantenimiento = Cmd_IdMantenimiento.ExecuteReader

                While Reader_IdMantenimiento.Read = True
                    ' A non-zero id here is what makes BloquearGuardar lock the form and what lets
                    ' the edit and delete handlers act.
                    Me.TxtIDMantenimiento.Text = Reader_IdMantenimiento.Item(0)
                End While
                Reader_IdMantenimiento.Close()
                Cns_IdMantenimiento.Close()

                Dim Cns_Folio_Mantenimiento As New SqlConnection 'Declarar conexion
                Cns_Folio_Mantenimiento.ConnectionString = conection 'Direccion de conexion
                Cns_Folio_Mantenimiento.Open()
                ' The update has no WHERE clause, so every Folios row gets this folio.
                ' ConsultaFolio then proposes this value plus one for the next order.
                Dim Cmd_Folio_Mantenimiento As New SqlCommand(" update Folios set Folio_MantenimientoCorrectivo = @Folio ", Cns_Folio_Mantenimiento)
                Cmd_Folio_Mantenimiento.Parameters.AddWithValue("@Folio", TxtFolio.Text)
                Cmd_Folio_Mantenimiento.ExecuteNonQuery()
                Cns_Folio_Mantenimiento.Close()

                ' Called only after the id is set, so the form switches to stored-order mode.
                Me.BloquearGuardar()

                Dim Refrescar As FrmListadoOrdenesMantenimiento
                ' Uses the default instance of the list form, so the reload affects that shared
                ' instance.
                Refrescar = FrmListadoOrdenesMantenimiento
                Refrescar.BuscarMantenimientoCorrectivo()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every editable column of the stored order whose id is in TxtIDMantenimiento once
    ''' the user confirms. It repeats the save handler's department lookup and optional-value steps.
    ''' Unlike saving, it neither checks the required fields nor changes the folio, and it does not
    ''' call BloquearGuardar.
    ''' </summary>
    Private Sub BtnEditar_Click(sender As Object, e As EventArgs) Handles BtnEditar.Click

        ' The id text is compared as a number, so a new order ("0") skips editing entirely.
        If Me.TxtIDMantenimiento.Text <> 0 Then
            Confirmar = (MsgBox("¿Desea editar esta orden de mantenimiento?", vbOKCancel))
            ' Cancel leaves the order unchanged.
            If Confirmar = MsgBoxResult.Ok Then

                'Obtener id de departamento
                Dim C_IdDepartamento As New SqlConnection 'Declarar conexion
                C_IdDepartamento.ConnectionString = conection 'Direccion de conexion
                C_IdDepartamento.Open()
                ' Same wildcard and last-match rules as the lookup in the save handler; with no
                ' match, IdDepartamento keeps its earlier value.
                Dim IdDept As New SqlCommand(" select * from Catalogo_Departamentos where Nombre_Departamento like @NombreDepartamento ", C_IdDepartamento)
                IdDept.Parameters.AddWithValue("@NombreDepartamento", Me.CmbDepartamento.Text)
                Dim ReaderIdDept As SqlDataReader
                ReaderIdDept = IdDept.ExecuteReader()
                While ReaderIdDept.Read = True
                    IdDepartamento = ReaderIdDept.Item(0)
                End While

                ReaderIdDept.Close()
                C_IdDepartamento.Close()

                'Obtener fecha entrega
                If Me.ChkHabilitarEntrega.Checked = True Then
                    FechaEntrega = Format(Me.DTPFechaEntrega.Value, "yyyy-MM-dd").ToString
                Else
                    FechaEntrega = ""
                End If

                If Me.ChkHabilitarHora.Checked = True Then
                    HoraInicio = Format(Me.DTPHoraInicio.Value, "HH:mm").ToString()
                    HoraFin = Format(Me.DTPHoraFin.Value, "HH:mm").ToString()
                Else
                    HoraInicio = ""
                    HoraFin = ""
                End If
                If Me.ChkHabilitarArreglo.Checked = True Then
                    FechaArreglo = Format(Me.DTPFechaArreglo.Value, "yyyy-MM-dd").ToString
                Else
                    FechaArreglo = ""
                End If

                Dim C_InsertarMantenimiento As New SqlConnection 'Declarar conexion
                C_InsertarMantenimiento.ConnectionString = conection 'Direccion de conexion
                C_InsertarMantenimiento.Open()
                ' The WHERE on the id limits the update to the order shown. If that id no longer
                ' exists, no row changes and the message below still appears.
                Dim Cmd_InsertarMantenimiento As New SqlCommand(" update Mantenimiento_Correctivo set Fecha = @Fecha, Fecha_Entrega = @FechaEntrega, " & _
                                                             " Solicita = @Solicita, Id_Departamento = @IdDepartamento, Equipo  = @Equipo, " & _
                                                             " Lugar_Correcion = @LugarCorrecion, Motivo_Correcion = @MotivoCorreccion, Hora_Inicio = @HoraInicio, " & _
                                                              " Hora_Fin = @HoraFin, Descripcion_Trabajo = @DescripcionTrabajo, Arreglo = @Arreglo, " & _
                                                              " Descripcion_Arreglo = @DescripcionArreglo, Fecha_Arreglo = @FechaArreglo, Herramienta_Proceso = @HerramientaProceso, " & _
                                                             " Otras = @Otras, Entrada_Salida = @EntradaSalida, Cantidad_Faltante = @CantidadFaltante, " & _
                                                              " Piezas_Faltantes = @PiezasFaltantes, " & _
                                                              " Piezas_Sueltas = @PiezasSueltas, Limpieza_Posterior = @LimpiezaPosterior, " & _
                                                             " Entrega_Revision = @EntregaRevision, Acciones_Correctivas = @AccionesCorrectivas, Observaciones = @Observaciones, " & _
                                                             " Estatus = @Estatus where Id_Mantenimiento_Correctivo = @IdMantenimiento ", C_InsertarMantenimiento)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Fecha", Format(Me.DTPFecha.Value, "yyyy-MM-dd"))
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@FechaEntrega", FechaEntrega)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Solicita", Me.TxtSolicita.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@IdDepartamento", If(IdDepartamento, ""))
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Equipo", Me.TxtEquipo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@LugarCorrecion", Me.TxtLugarCorrecion.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@MotivoCorreccion", Me.TxtMotivoCorreccion.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HoraInicio", HoraInicio)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HoraFin", HoraFin)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@DescripcionTrabajo", Me.TxtDescripcionTrabajo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Arreglo", Me.TxtArreglo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@DescripcionArreglo", Me.TxtDescripcionArreglo.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@FechaArreglo", FechaArreglo)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@HerramientaProceso", Me.TxtHerramientaProceso.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Otras", Me.TxtOtras.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@EntradaSalida", Me.TxtEntradaSalida.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@CantidadFaltante", Me.TxtCantidadFaltante.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@PiezasFaltantes", Me.TxtPiezasFaltantes.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@PiezasSueltas", Me.TxtPiezasSueltas.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@LimpiezaPosterior", Me.TxtLimpiezaPosteriro.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@EntregaRevision", Me.TxtEntregaRevision.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@AccionesCorrectivas", Me.TxtAccionesCorrectivas.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Observaciones", Me.TxtObservaciones.Text)
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@Estatus", Me.CmbEstatus.Text)
                ' The id parameter is added last, but parameters are matched by name, so its
                ' position does not matter.
                Cmd_InsertarMantenimiento.Parameters.AddWithValue("@IdMantenimiento", Me.TxtIDMantenimiento.Text)
                Cmd_InsertarMantenimiento.ExecuteNonQuery()
                C_InsertarMantenimiento.Close()

                MsgBox("Orden de mantenimiento modificada", MsgBoxStyle.Information)

                Dim Refrescar As FrmListadoOrdenesMantenimiento
                Refrescar = FrmListadoOrdenesMantenimiento
                Refrescar.BuscarMantenimientoCorrectivo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the stored order after confirmation, then refreshes the list form and closes this
    ''' form.
    ''' </summary>
    Private Sub BtnEliminar_Click(sender As Object, e As EventArgs) Handles BtnEliminar.Click
        If Me.TxtIDMantenimiento.Text <> 0 Then
            Confirmar = (MsgBox("¿Desea eliminar esta orden de mantenimiento?", vbOKCancel))
            If Confirmar = MsgBoxResult.Ok Then

                Dim CnsExistePedido As New SqlConnection 'Declarar conexion
                CnsExistePedido.ConnectionString = conection 'Direccion de conexion
                CnsExistePedido.Open()
                Dim CmdExistePedido As New SqlCommand(" select * from Mantenimiento_Correctivo where Id_Mantenimiento_Correctivo = @IdMantenimiento ", CnsExistePedido)
                CmdExistePedido.Parameters.AddWithValue("@IdMantenimiento", Me.TxtIDMantenimiento.Text)
                Dim ReaderExistePedido As Integer

                ' ExecuteScalar returns the first column of the first row, the order's id, or
                ' Nothing when the row is gone. Nothing converts to 0 for the Integer, so a
                ' missing order skips the delete.
                ReaderExistePedido = CmdExistePedido.ExecuteScalar
                CnsExistePedido.Close()
                If ReaderExistePedido <> 0 Then

                    Dim Cns_Pedido As New SqlConnection 'Declarar conexion
                    Cns_Pedido.ConnectionString = conection 'Direccion de conexion
                    Cns_Pedido.Open()
                    Dim Cmd_Pedido As New SqlCommand(" delete from Mantenimiento_Correctivo where Id_Mantenimiento_Correctivo = @IdMantenimiento ", Cns_Pedido)
                    Cmd_Pedido.Parameters.AddWithValue("@IdMantenimiento", Me.TxtIDMantenimiento.Text)
                    Cmd_Pedido.ExecuteNonQuery()
                    Cns_Pedido.Close()

                    MsgBox("Pedido eliminado", MsgBoxStyle.Information)

                    Dim Refrescar As FrmListadoOrdenesMantenimiento
                    Refrescar = FrmListadoOrdenesMantenimiento
                    Refrescar.BuscarMantenimientoCorrectivo()

                    ' Runs only after the delete and refresh. When the order was already gone, the
                    ' form stays open and no message is shown.
                    Me.Close()
                End If
            End If
        End If
    End Sub

End Class
