Partial Class FrmMantenimientoCorrectivo
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnExportar As System.Windows.Forms.Button
    Friend WithEvents DTPFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaEntrega As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtSolicita As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents TxtEquipo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtLugarCorrecion As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtMotivoCorreccion As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DTPHoraFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DTPHoraInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtDescripcionTrabajo As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtArreglo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtDescripcionArreglo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaArreglo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtHerramientaProceso As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtOtras As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtEntradaSalida As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidadFaltante As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtPiezasFaltantes As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtPiezasSueltas As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TxtLimpiezaPosteriro As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtEntregaRevision As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtAccionesCorrectivas As System.Windows.Forms.TextBox
    Friend WithEvents TxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents TxtIDMantenimiento As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ChkHabilitarEntrega As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHabilitarHora As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHabilitarArreglo As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtFolio As System.Windows.Forms.TextBox
    Friend WithEvents CmbEstatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnExportar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CmbEstatus = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtIDMantenimiento = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DTPFecha = New System.Windows.Forms.DateTimePicker()
        Me.ChkHabilitarEntrega = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTPFechaEntrega = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtSolicita = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmbDepartamento = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtEquipo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtLugarCorrecion = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtMotivoCorreccion = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ChkHabilitarHora = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DTPHoraInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DTPHoraFin = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtDescripcionTrabajo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtArreglo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtDescripcionArreglo = New System.Windows.Forms.TextBox()
        Me.ChkHabilitarArreglo = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DTPFechaArreglo = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtHerramientaProceso = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TxtOtras = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtEntradaSalida = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtCantidadFaltante = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtPiezasFaltantes = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtPiezasSueltas = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtLimpiezaPosteriro = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtEntregaRevision = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtAccionesCorrectivas = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(920, 100)
        Me.Label1.Bounds = New System.Drawing.Rectangle(10, 8, 600, 30)
        Me.Label1.Text = "ORDEN DE TRABAJO MANTENIMIENTO CORRECTIVO"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.BtnNuevo.Bounds = New System.Drawing.Rectangle(10, 45, 90, 40)
        Me.BtnNuevo.Text = "Nuevo"
        Me.BtnGuardar.Bounds = New System.Drawing.Rectangle(105, 45, 90, 40)
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnEditar.Bounds = New System.Drawing.Rectangle(200, 45, 90, 40)
        Me.BtnEditar.Text = "Editar"
        Me.BtnEliminar.Bounds = New System.Drawing.Rectangle(295, 45, 90, 40)
        Me.BtnEliminar.Text = "Eliminar"
        Me.BtnExportar.Bounds = New System.Drawing.Rectangle(390, 45, 90, 40)
        Me.BtnExportar.Text = "Exportar"
        Me.BtnSalir.Bounds = New System.Drawing.Rectangle(485, 45, 90, 40)
        Me.BtnSalir.Text = "Salir"
        Me.Label26.Bounds = New System.Drawing.Rectangle(600, 55, 50, 20)
        Me.Label26.Text = "Folio:"
        Me.TxtFolio.Bounds = New System.Drawing.Rectangle(650, 52, 80, 20)
        Me.TxtFolio.ReadOnly = True
        Me.Label30.Bounds = New System.Drawing.Rectangle(740, 55, 55, 20)
        Me.Label30.Text = "Estatus:"
        Me.CmbEstatus.Bounds = New System.Drawing.Rectangle(795, 52, 115, 21)
        Me.CmbEstatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbEstatus.Items.AddRange(New Object() {"COMPLETO", "INCOMPLETO"})
        Me.Label25.Bounds = New System.Drawing.Rectangle(600, 80, 50, 20)
        Me.Label25.Text = "ID:"
        Me.Label25.Visible = False
        Me.TxtIDMantenimiento.Bounds = New System.Drawing.Rectangle(650, 77, 80, 20)
        Me.TxtIDMantenimiento.Visible = False
        Me.Panel2.Bounds = New System.Drawing.Rectangle(0, 105, 920, 25)
        Me.Panel2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label27.Bounds = New System.Drawing.Rectangle(10, 4, 400, 18)
        Me.Label27.Text = "SOLICITUD"
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label2.Bounds = New System.Drawing.Rectangle(12, 143, 115, 26)
        Me.Label2.Text = "Fecha:"
        Me.DTPFecha.Bounds = New System.Drawing.Rectangle(130, 140, 200, 20)
        Me.ChkHabilitarEntrega.Bounds = New System.Drawing.Rectangle(450, 143, 15, 20)
        Me.Label3.Bounds = New System.Drawing.Rectangle(470, 143, 125, 26)
        Me.Label3.Text = "Fecha de entrega:"
        Me.DTPFechaEntrega.Bounds = New System.Drawing.Rectangle(600, 140, 200, 20)
        Me.DTPFechaEntrega.Enabled = False
        Me.Label4.Bounds = New System.Drawing.Rectangle(12, 173, 115, 26)
        Me.Label4.Text = "Solicita:"
        Me.TxtSolicita.Bounds = New System.Drawing.Rectangle(130, 170, 300, 20)
        Me.Label5.Bounds = New System.Drawing.Rectangle(470, 173, 125, 26)
        Me.Label5.Text = "Área o departamento:"
        Me.CmbDepartamento.Bounds = New System.Drawing.Rectangle(600, 170, 300, 21)
        Me.Label6.Bounds = New System.Drawing.Rectangle(12, 203, 115, 26)
        Me.Label6.Text = "Equipo/Maquinaria:"
        Me.TxtEquipo.Bounds = New System.Drawing.Rectangle(130, 200, 300, 20)
        Me.Label7.Bounds = New System.Drawing.Rectangle(470, 203, 125, 26)
        Me.Label7.Text = "Lugar de correción:"
        Me.TxtLugarCorrecion.Bounds = New System.Drawing.Rectangle(600, 200, 300, 20)
        Me.Label8.Bounds = New System.Drawing.Rectangle(12, 233, 115, 26)
        Me.Label8.Text = "Motivo de la corrección:"
        Me.TxtMotivoCorreccion.Bounds = New System.Drawing.Rectangle(130, 230, 770, 20)
        Me.Panel3.Bounds = New System.Drawing.Rectangle(0, 265, 920, 25)
        Me.Panel3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label28.Bounds = New System.Drawing.Rectangle(10, 4, 400, 18)
        Me.Label28.Text = "TRABAJO REALIZADO"
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.ChkHabilitarHora.Bounds = New System.Drawing.Rectangle(12, 303, 15, 20)
        Me.Label10.Bounds = New System.Drawing.Rectangle(30, 303, 95, 26)
        Me.Label10.Text = "Hora inicio:"
        Me.DTPHoraInicio.Bounds = New System.Drawing.Rectangle(130, 300, 100, 20)
        Me.DTPHoraInicio.Enabled = False
        Me.DTPHoraInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPHoraInicio.CustomFormat = "HH:mm"
        Me.DTPHoraInicio.ShowUpDown = True
        Me.Label9.Bounds = New System.Drawing.Rectangle(250, 303, 75, 26)
        Me.Label9.Text = "Hora fin:"
        Me.DTPHoraFin.Bounds = New System.Drawing.Rectangle(330, 300, 100, 20)
        Me.DTPHoraFin.Enabled = False
        Me.DTPHoraFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPHoraFin.CustomFormat = "HH:mm"
        Me.DTPHoraFin.ShowUpDown = True
        Me.Label11.Bounds = New System.Drawing.Rectangle(12, 333, 115, 26)
        Me.Label11.Text = "Descripción de trabajo realizado:"
        Me.TxtDescripcionTrabajo.Bounds = New System.Drawing.Rectangle(130, 330, 770, 20)
        Me.Label12.Bounds = New System.Drawing.Rectangle(12, 363, 115, 26)
        Me.Label12.Text = "¿Se realizó un arreglo temporal?"
        Me.TxtArreglo.Bounds = New System.Drawing.Rectangle(130, 360, 300, 20)
        Me.Label13.Bounds = New System.Drawing.Rectangle(470, 363, 125, 26)
        Me.Label13.Text = "Descripción de arreglo temporal:"
        Me.TxtDescripcionArreglo.Bounds = New System.Drawing.Rectangle(600, 360, 300, 20)
        Me.ChkHabilitarArreglo.Bounds = New System.Drawing.Rectangle(450, 393, 15, 20)
        Me.Label14.Bounds = New System.Drawing.Rectangle(470, 393, 125, 26)
        Me.Label14.Text = "Fecha de arreglo final:"
        Me.DTPFechaArreglo.Bounds = New System.Drawing.Rectangle(600, 390, 200, 20)
        Me.DTPFechaArreglo.Enabled = False
        Me.Label15.Bounds = New System.Drawing.Rectangle(12, 423, 115, 26)
        Me.Label15.Text = "¿Herramienta de caja de proceso?"
        Me.TxtHerramientaProceso.Bounds = New System.Drawing.Rectangle(130, 420, 300, 20)
        Me.Label16.Bounds = New System.Drawing.Rectangle(470, 423, 125, 26)
        Me.Label16.Text = "Otras:"
        Me.TxtOtras.Bounds = New System.Drawing.Rectangle(600, 420, 300, 20)
        Me.Label17.Bounds = New System.Drawing.Rectangle(12, 453, 115, 26)
        Me.Label17.Text = "¿Entradas=Salidas?"
        Me.TxtEntradaSalida.Bounds = New System.Drawing.Rectangle(130, 450, 300, 20)
        Me.Label18.Bounds = New System.Drawing.Rectangle(470, 453, 125, 26)
        Me.Label18.Text = "Cantidad faltante:"
        Me.TxtCantidadFaltante.Bounds = New System.Drawing.Rectangle(600, 450, 300, 20)
        Me.Label19.Bounds = New System.Drawing.Rectangle(12, 483, 115, 26)
        Me.Label19.Text = "¿Se encontraron las piezas faltantes?"
        Me.TxtPiezasFaltantes.Bounds = New System.Drawing.Rectangle(130, 480, 300, 20)
        Me.Panel4.Bounds = New System.Drawing.Rectangle(0, 515, 920, 25)
        Me.Panel4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label29.Bounds = New System.Drawing.Rectangle(10, 4, 400, 18)
        Me.Label29.Text = "REVISIÓN Y LIBERACIÓN"
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label20.Bounds = New System.Drawing.Rectangle(12, 553, 115, 26)
        Me.Label20.Text = "¿Revisión de piezas sueltas?"
        Me.TxtPiezasSueltas.Bounds = New System.Drawing.Rectangle(130, 550, 300, 20)
        Me.Label21.Bounds = New System.Drawing.Rectangle(470, 553, 125, 26)
        Me.Label21.Text = "¿Limpieza posterior al mantenimiento?"
        Me.TxtLimpiezaPosteriro.Bounds = New System.Drawing.Rectangle(600, 550, 300, 20)
        Me.Label22.Bounds = New System.Drawing.Rectangle(12, 583, 115, 26)
        Me.Label22.Text = "¿Entrega y revisión de funcionamiento?"
        Me.TxtEntregaRevision.Bounds = New System.Drawing.Rectangle(130, 580, 300, 20)
        Me.Label23.Bounds = New System.Drawing.Rectangle(12, 613, 115, 26)
        Me.Label23.Text = "Acciones correctivas:"
        Me.TxtAccionesCorrectivas.Bounds = New System.Drawing.Rectangle(130, 610, 770, 20)
        Me.Label24.Bounds = New System.Drawing.Rectangle(12, 643, 115, 26)
        Me.Label24.Text = "Observaciones:"
        Me.TxtObservaciones.Bounds = New System.Drawing.Rectangle(130, 640, 770, 20)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.BtnNuevo, Me.BtnGuardar, Me.BtnEditar, _
            Me.BtnEliminar, Me.BtnExportar, Me.BtnSalir, Me.Label26, Me.TxtFolio, Me.Label30, Me.CmbEstatus, Me.Label25, _
            Me.TxtIDMantenimiento})
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label27})
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label28})
        Me.Panel4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label29})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel2, Me.Label2, Me.DTPFecha, Me.ChkHabilitarEntrega, _
            Me.Label3, Me.DTPFechaEntrega, Me.Label4, Me.TxtSolicita, Me.Label5, Me.CmbDepartamento, Me.Label6, Me.TxtEquipo, Me.Label7, _
            Me.TxtLugarCorrecion, Me.Label8, Me.TxtMotivoCorreccion, Me.Panel3, Me.ChkHabilitarHora, Me.Label10, Me.DTPHoraInicio, _
            Me.Label9, Me.DTPHoraFin, Me.Label11, Me.TxtDescripcionTrabajo, Me.Label12, Me.TxtArreglo, Me.Label13, _
            Me.TxtDescripcionArreglo, Me.ChkHabilitarArreglo, Me.Label14, Me.DTPFechaArreglo, Me.Label15, Me.TxtHerramientaProceso, _
            Me.Label16, Me.TxtOtras, Me.Label17, Me.TxtEntradaSalida, Me.Label18, Me.TxtCantidadFaltante, Me.Label19, _
            Me.TxtPiezasFaltantes, Me.Panel4, Me.Label20, Me.TxtPiezasSueltas, Me.Label21, Me.TxtLimpiezaPosteriro, Me.Label22, _
            Me.TxtEntregaRevision, Me.Label23, Me.TxtAccionesCorrectivas, Me.Label24, Me.TxtObservaciones})
        Me.ClientSize = New System.Drawing.Size(920, 680)
        Me.Name = "FrmMantenimientoCorrectivo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mantenimiento Correctivo"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
