' Prepares the corrective maintenance order form when it opens. It sets the two time pickers to
' 24-hour hours and minutes with spin buttons. It then reads
' FrmListadoOrdenesMantenimiento.Marcador: 0 clears the form and fetches a folio for a new order,
' and any other value fills the department combo and copies one stored order into the controls.
' Three checkboxes switch their pickers on and off, and the form is cleared whenever it closes.
' BloquearGuardar runs last on both paths.
Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Public Class FrmMantenimientoCorrectivo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Limpiar runs before Close, and FormClosing calls it again, so this path clears the form
    ''' twice.
    ''' </summary>
    Private Sub BtnSalir_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalir.Click
        Limpiar(Me)
        Me.Close()
    End Sub

    Private Sub FrmMantenimientoCorrectivo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'CONFIGURACION DE LAS CAJAS DE DIALOGO DE TIME PICKER 
        DTPHoraInicio.CustomFormat = 8
        ' "HH:mm" shows 24-hour time, for example 14:05 rather than 2:05 PM.
        DTPHoraInicio.CustomFormat = "HH:mm"
        ' Spin buttons replace the drop-down calendar, so the user edits only the time.
        DTPHoraInicio.ShowUpDown = True

        DTPHoraFin.CustomFormat = 8
        DTPHoraFin.CustomFormat = "HH:mm"
        DTPHoraFin.ShowUpDown = True


        'VERIFICA SI ES NUEVO O ACTUALIZACION
        If FrmListadoOrdenesMantenimiento.Marcador = 0 Then 'NUEVO REGISTRO

            'LIMPIA FORMULARIO
            Limpiar(Me)

            'CONSULTA DE FOLIO DE LA ORDEN
            ConsultaFolio()


        Else 'ACTUALIZACION DE REGISTRO

            'RELLENA LAS COMBOS BOX
            LLenarComboDepartamento()


            'RELLENA FORMULARIO A ACTULAIZAR
            Using cnx As New SqlConnection 'CREA NUEVA INSTANCIA
            cnx.ConnectionString = conection
            cnx.Open()

            Dim cont As Integer
            Dim cms As New SqlCommand("select COUNT(*) from Mantenimiento_Correctivo", cnx)
            ' Counts every row in the table. When the count is 0, no reader runs and the controls
            ' keep whatever values they already had.
            cont = cms.ExecuteScalar.ToString()

            If cont <> 0 Then

                'CARGA INFORMACION

                'AUMENTA VARIABLE FOLIO PARA SACAR EL CONTEO DE ORDENES EXISTENTES
                Dim I = 0

                '--CONSULTA TODOS LOS REGISTROS DE LA BASE DE DATOS CLIENTE
                cms = New SqlCommand("select * from Mantenimiento_Correctivo MC inner join Catalogo_Departamentos CD on MC.Id_Departamento=CD.Id_Departamento  where Id_Mantenimiento_Correctivo = @IdMantenimiento ", cnx)
                ' The row is chosen by the text already in TxtIDMantenimiento, so that box must be
                ' filled before the form loads in edit mode.
                cms.Parameters.AddWithValue("@IdMantenimiento", TxtIDMantenimiento.Text)


                Using drd As SqlDataReader = cms.ExecuteReader

                ' If more than one row matched, each row would overwrite the controls and the last
                ' one would stay.
                While drd.Read

                    ' Columns are read by position from select * over two joined tables, so adding
                    ' or reordering a column in either table shifts every index below.
                    TxtFolio.Text = drd(1)
                    DTPFecha.Value = drd(2)

                    ' A null column gives an empty string through ToString, so an order with no
                    ' delivery date leaves the box unchecked.
                    If drd(3).ToString <> "" Then
                        DTPFechaEntrega.Value = drd(3)
                        ChkHabilitarEntrega.Checked = True
                    Else
                        ChkHabilitarEntrega.Checked = False
                    End If

                    TxtSolicita.Text = drd(4)
                    CmbDepartamento.Text = drd(27)
                    TxtEquipo.Text = drd(6)
                    TxtLugarCorrecion.Text = drd(7)
                    TxtMotivoCorreccion.Text = drd(8)

                    ' The time box is checked only when both the start and end times are present.
                    ' If one of them is empty, neither time is loaded.
                    If drd(9).ToString <> "" And drd(10).ToString <> "" Then
                        ' The times are assigned through Text, so the picker parses the stored
                        ' value's string form.
                        DTPHoraInicio.Text = drd(9)
                        DTPHoraFin.Text = drd(10)
                        ChkHabilitarHora.Checked = True
                    Else
                        ChkHabilitarHora.Checked = False
                    End If

                    TxtDescripcionTrabajo.Text = drd(11)
                    TxtArreglo.Text = drd(12)
                    TxtDescripcionArreglo.Text = drd(13)
                    ' The repair date follows the same rule: an empty column leaves the box
                    ' unchecked.
                    If drd(14).ToString <> "" Then
                        DTPFechaArreglo.Value = drd(14)
                        ChkHabilitarArreglo.Checked = True
                    Else
                        ChkHabilitarArreglo.Checked = False
                    End If

                    TxtHerramientaProceso.Text = drd(15)
                    TxtOtras.Text = drd(16)
                    TxtEntradaSalida.Text = drd(17)
                    TxtCantidadFaltante.Text = drd(18)
                    TxtPiezasFaltantes.Text = drd(19)
                    TxtPiezasSueltas.Text = drd(20)
                    TxtLimpiezaPosteriro.Text = drd(21)
                    TxtEntregaRevision.Text = drd(22)
                    TxtAccionesCorrectivas.Text = drd(23)
                    TxtObservaciones.Text = drd(24)
                    CmbEstatus.Text = drd(25)

                End While

                drd.Close()
                End Using
            End If
            cnx.Close()
            End Using

        End If

        'BLOQUEA EL BOTON DE GUARDAR CUANDO ES NUEVO REGISTRO
        BloquearGuardar()

    End Sub

    Private Sub ChkHabilitarEntrega_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkHabilitarEntrega.CheckedChanged
        ' Setting Checked to its current value raises no CheckedChanged event. A picker's enabled
        ' state therefore follows its box only after the box changes.
        If ChkHabilitarEntrega.Checked = True Then
            DTPFechaEntrega.Enabled = True
        Else
            DTPFechaEntrega.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One checkbox enables both time pickers together, matching the load step that needs both
    ''' times.
    ''' </summary>
    Private Sub ChkHabilitarHora_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkHabilitarHora.CheckedChanged
        If ChkHabilitarHora.Checked = True Then
            DTPHoraInicio.Enabled = True
            DTPHoraFin.Enabled = True
        Else
            DTPHoraInicio.Enabled = False
            DTPHoraFin.Enabled = False
        End If
    End Sub

    Private Sub ChkHabilitarArreglo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkHabilitarArreglo.CheckedChanged
        If ChkHabilitarArreglo.Checked = True Then
            DTPFechaArreglo.Enabled = True
        Else
            DTPFechaArreglo.Enabled = False
        End If
    End Sub

    Private Sub FrmMantenimientoCorrectivo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the window's close box, so the form holds no old data the
        ' next time it is shown.
        Limpiar(Me)
    End Sub

End Class
