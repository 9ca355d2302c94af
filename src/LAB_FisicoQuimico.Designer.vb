Partial Class LAB_FisicoQuimico
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LAB_FisicoQuimico))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dtpFechaProduccion = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNuevaProduccion = New System.Windows.Forms.Button()
        Me.btnGuardarProduccion = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DatosProduccion = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbMezcladora = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMseca = New System.Windows.Forms.TextBox()
        Me.txtAceite = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblIdDetalleProduccion = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkTextura = New System.Windows.Forms.CheckBox()
        Me.chkApariencia = New System.Windows.Forms.CheckBox()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.chkOlor = New System.Windows.Forms.CheckBox()
        Me.lblPresentacion = New System.Windows.Forms.Label()
        Me.chkSabor = New System.Windows.Forms.CheckBox()
        Me.cmbMSeca = New System.Windows.Forms.ComboBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.txtTiempoTotal = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnEliminarTrozo = New System.Windows.Forms.Button()
        Me.btnGuardarTrozo = New System.Windows.Forms.Button()
        Me.dgvTrozo = New System.Windows.Forms.DataGridView()
        Me.txtTrozo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnEliminarSal = New System.Windows.Forms.Button()
        Me.btnGuardarSal = New System.Windows.Forms.Button()
        Me.dgvSal = New System.Windows.Forms.DataGridView()
        Me.txtSal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFin = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtViscosidad = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSemilla = New System.Windows.Forms.TextBox()
        Me.txtCascara = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTupo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnElinimarPh = New System.Windows.Forms.Button()
        Me.btnGuardarPh = New System.Windows.Forms.Button()
        Me.dgvPh = New System.Windows.Forms.DataGridView()
        Me.txtPh = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMIntrinseca2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtMSeca2 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtTemp2 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtPh2 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtMIntrinseca1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMSeca1 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtTemp1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dtpHora = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnEliminarBaader = New System.Windows.Forms.Button()
        Me.btnAgregarBaader = New System.Windows.Forms.Button()
        Me.dgvBaader = New System.Windows.Forms.DataGridView()
        Me.txtPh1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.txtTemperatura = New System.Windows.Forms.TextBox()
        Me.txtFirmeza = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTotalRows = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnEditarDetalle = New System.Windows.Forms.Button()
        Me.btnNuevoDetalle = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtRelacion = New System.Windows.Forms.TextBox()
        Me.btnEliminarDetalle = New System.Windows.Forms.Button()
        Me.btnAgregarDetalle = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbPresentacion = New System.Windows.Forms.ComboBox()
        Me.txtLote = New System.Windows.Forms.TextBox()
        Me.lblIdProduccion = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DatosProduccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvTrozo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvSal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvPh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvBaader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel2.Controls.Add(Me.dtpFechaProduccion)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(1082, 12)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(225, 73)
        Me.Panel2.TabIndex = 1329
        '
        'dtpFechaProduccion
        '
        Me.dtpFechaProduccion.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFechaProduccion.Enabled = False
        Me.dtpFechaProduccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFechaProduccion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaProduccion.Location = New System.Drawing.Point(104, 25)
        Me.dtpFechaProduccion.Name = "dtpFechaProduccion"
        Me.dtpFechaProduccion.Size = New System.Drawing.Size(102, 24)
        Me.dtpFechaProduccion.TabIndex = 1327
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(2, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 1328
        Me.Label3.Text = "Fecha "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblIdProduccion)
        Me.Panel1.Controls.Add(Me.btnNuevaProduccion)
        Me.Panel1.Controls.Add(Me.btnGuardarProduccion)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel1.Location = New System.Drawing.Point(-2, -1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1067, 86)
        Me.Panel1.TabIndex = 1328
        '
        'btnNuevaProduccion
        '
        Me.btnNuevaProduccion.BackColor = System.Drawing.Color.Transparent
        Me.btnNuevaProduccion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuevaProduccion.FlatAppearance.BorderSize = 0
        Me.btnNuevaProduccion.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnNuevaProduccion.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.btnNuevaProduccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNuevaProduccion.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnNuevaProduccion.ForeColor = System.Drawing.Color.White
        Me.btnNuevaProduccion.Image = CType(resources.GetObject("btnNuevaProduccion.Image"), System.Drawing.Image)
        Me.btnNuevaProduccion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNuevaProduccion.Location = New System.Drawing.Point(77, 13)
        Me.btnNuevaProduccion.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnNuevaProduccion.Name = "btnNuevaProduccion"
        Me.btnNuevaProduccion.Size = New System.Drawing.Size(60, 60)
        Me.btnNuevaProduccion.TabIndex = 381
        Me.btnNuevaProduccion.Text = "Nuevo"
        Me.btnNuevaProduccion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNuevaProduccion.UseVisualStyleBackColor = False
        '
        'btnGuardarProduccion
        '
        Me.btnGuardarProduccion.BackColor = System.Drawing.Color.Transparent
        Me.btnGuardarProduccion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGuardarProduccion.FlatAppearance.BorderSize = 0
        Me.btnGuardarProduccion.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.btnGuardarProduccion.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.btnGuardarProduccion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarProduccion.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnGuardarProduccion.ForeColor = System.Drawing.Color.White
        Me.btnGuardarProduccion.Image = CType(resources.GetObject("btnGuardarProduccion.Image"), System.Drawing.Image)
        Me.btnGuardarProduccion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnGuardarProduccion.Location = New System.Drawing.Point(1002, 16)
        Me.btnGuardarProduccion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnGuardarProduccion.Name = "btnGuardarProduccion"
        Me.btnGuardarProduccion.Size = New System.Drawing.Size(60, 60)
        Me.btnGuardarProduccion.TabIndex = 380
        Me.btnGuardarProduccion.Text = "Guardar"
        Me.btnGuardarProduccion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnGuardarProduccion.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(144, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 60)
        Me.Button1.TabIndex = 379
        Me.Button1.Text = "Importar Excel"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.Transparent
        Me.BtnSalir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSalir.FlatAppearance.BorderSize = 0
        Me.BtnSalir.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSalir.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnSalir.Location = New System.Drawing.Point(16, 12)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 60)
        Me.BtnSalir.TabIndex = 12
        Me.BtnSalir.Text = "Atrás"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnSalir.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(309, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(755, 35)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "LABORATORIO - FÍSICO QUÍMICO"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatosProduccion
        '
        Me.DatosProduccion.AllowUserToAddRows = False
        Me.DatosProduccion.AllowUserToDeleteRows = False
        Me.DatosProduccion.AllowUserToResizeRows = False
        Me.DatosProduccion.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosProduccion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosProduccion.Location = New System.Drawing.Point(12, 147)
        Me.DatosProduccion.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosProduccion.MultiSelect = False
        Me.DatosProduccion.Name = "DatosProduccion"
        Me.DatosProduccion.ReadOnly = True
        Me.DatosProduccion.RowHeadersVisible = False
        Me.DatosProduccion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosProduccion.Size = New System.Drawing.Size(1294, 221)
        Me.DatosProduccion.StandardTab = True
        Me.DatosProduccion.TabIndex = 1327
        Me.DatosProduccion.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.cmbMezcladora)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtMseca)
        Me.Panel3.Controls.Add(Me.txtAceite)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.lblIdDetalleProduccion)
        Me.Panel3.Controls.Add(Me.txtObservaciones)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.chkTextura)
        Me.Panel3.Controls.Add(Me.chkApariencia)
        Me.Panel3.Controls.Add(Me.lblLote)
        Me.Panel3.Controls.Add(Me.chkOlor)
        Me.Panel3.Controls.Add(Me.lblPresentacion)
        Me.Panel3.Controls.Add(Me.chkSabor)
        Me.Panel3.Controls.Add(Me.cmbMSeca)
        Me.Panel3.Controls.Add(Me.BtnGuardar)
        Me.Panel3.Controls.Add(Me.txtTiempoTotal)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.dtpFin)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.dtpInicio)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.txtViscosidad)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txtSemilla)
        Me.Panel3.Controls.Add(Me.txtCascara)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.txtTupo)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Location = New System.Drawing.Point(12, 384)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(750, 417)
        Me.Panel3.TabIndex = 1673
        '
        'cmbMezcladora
        '
        Me.cmbMezcladora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMezcladora.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMezcladora.FormattingEnabled = True
        Me.cmbMezcladora.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbMezcladora.Location = New System.Drawing.Point(644, 100)
        Me.cmbMezcladora.Name = "cmbMezcladora"
        Me.cmbMezcladora.Size = New System.Drawing.Size(57, 23)
        Me.cmbMezcladora.TabIndex = 2021
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(641, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 2020
        Me.Label1.Text = "Mezcladora"
        '
        'txtMseca
        '
        Me.txtMseca.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMseca.Location = New System.Drawing.Point(186, 144)
        Me.txtMseca.Name = "txtMseca"
        Me.txtMseca.Size = New System.Drawing.Size(44, 23)
        Me.txtMseca.TabIndex = 2019
        Me.txtMseca.Text = "0"
        '
        'txtAceite
        '
        Me.txtAceite.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtAceite.Location = New System.Drawing.Point(279, 146)
        Me.txtAceite.Name = "txtAceite"
        Me.txtAceite.Size = New System.Drawing.Size(67, 23)
        Me.txtAceite.TabIndex = 2018
        Me.txtAceite.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(277, 115)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(63, 17)
        Me.Label30.TabIndex = 2017
        Me.Label30.Text = "% Aceite"
        '
        'lblIdDetalleProduccion
        '
        Me.lblIdDetalleProduccion.BackColor = System.Drawing.Color.White
        Me.lblIdDetalleProduccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblIdDetalleProduccion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIdDetalleProduccion.Location = New System.Drawing.Point(0, 5)
        Me.lblIdDetalleProduccion.Name = "lblIdDetalleProduccion"
        Me.lblIdDetalleProduccion.Size = New System.Drawing.Size(115, 17)
        Me.lblIdDetalleProduccion.TabIndex = 2016
        Me.lblIdDetalleProduccion.Text = "LOTE"
        Me.lblIdDetalleProduccion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Location = New System.Drawing.Point(407, 173)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(206, 51)
        Me.txtObservaciones.TabIndex = 2015
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(404, 143)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(103, 17)
        Me.Label27.TabIndex = 2014
        Me.Label27.Text = "Observaciones"
        '
        'chkTextura
        '
        Me.chkTextura.AutoSize = True
        Me.chkTextura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkTextura.Location = New System.Drawing.Point(525, 102)
        Me.chkTextura.Name = "chkTextura"
        Me.chkTextura.Size = New System.Drawing.Size(75, 21)
        Me.chkTextura.TabIndex = 2012
        Me.chkTextura.Text = "Textura"
        Me.chkTextura.UseVisualStyleBackColor = True
        '
        'chkApariencia
        '
        Me.chkApariencia.AutoSize = True
        Me.chkApariencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkApariencia.Location = New System.Drawing.Point(407, 75)
        Me.chkApariencia.Name = "chkApariencia"
        Me.chkApariencia.Size = New System.Drawing.Size(94, 21)
        Me.chkApariencia.TabIndex = 2009
        Me.chkApariencia.Text = "Apariencia"
        Me.chkApariencia.UseVisualStyleBackColor = True
        '
        'lblLote
        '
        Me.lblLote.BackColor = System.Drawing.Color.White
        Me.lblLote.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLote.Location = New System.Drawing.Point(632, 5)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.Size = New System.Drawing.Size(115, 17)
        Me.lblLote.TabIndex = 1723
        Me.lblLote.Text = "LOTE"
        Me.lblLote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkOlor
        '
        Me.chkOlor.AutoSize = True
        Me.chkOlor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkOlor.Location = New System.Drawing.Point(407, 102)
        Me.chkOlor.Name = "chkOlor"
        Me.chkOlor.Size = New System.Drawing.Size(54, 21)
        Me.chkOlor.TabIndex = 2010
        Me.chkOlor.Text = "Olor"
        Me.chkOlor.UseVisualStyleBackColor = True
        '
        'lblPresentacion
        '
        Me.lblPresentacion.BackColor = System.Drawing.Color.White
        Me.lblPresentacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblPresentacion.ForeColor = System.Drawing.Color.Black
        Me.lblPresentacion.Location = New System.Drawing.Point(104, 5)
        Me.lblPresentacion.Name = "lblPresentacion"
        Me.lblPresentacion.Size = New System.Drawing.Size(537, 17)
        Me.lblPresentacion.TabIndex = 1722
        Me.lblPresentacion.Text = "Presentacion"
        Me.lblPresentacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkSabor
        '
        Me.chkSabor.AutoSize = True
        Me.chkSabor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkSabor.Location = New System.Drawing.Point(525, 75)
        Me.chkSabor.Name = "chkSabor"
        Me.chkSabor.Size = New System.Drawing.Size(65, 21)
        Me.chkSabor.TabIndex = 2011
        Me.chkSabor.Text = "Sabor"
        Me.chkSabor.UseVisualStyleBackColor = True
        '
        'cmbMSeca
        '
        Me.cmbMSeca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMSeca.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMSeca.FormattingEnabled = True
        Me.cmbMSeca.Location = New System.Drawing.Point(137, 144)
        Me.cmbMSeca.Name = "cmbMSeca"
        Me.cmbMSeca.Size = New System.Drawing.Size(49, 23)
        Me.cmbMSeca.TabIndex = 2005
        '
        'BtnGuardar
        '
        Me.BtnGuardar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnGuardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnGuardar.FlatAppearance.BorderSize = 0
        Me.BtnGuardar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnGuardar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGuardar.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.Black
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnGuardar.Location = New System.Drawing.Point(644, 175)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(57, 57)
        Me.BtnGuardar.TabIndex = 2013
        Me.BtnGuardar.Text = "&Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGuardar.UseVisualStyleBackColor = False
        '
        'txtTiempoTotal
        '
        Me.txtTiempoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTiempoTotal.Location = New System.Drawing.Point(279, 67)
        Me.txtTiempoTotal.Name = "txtTiempoTotal"
        Me.txtTiempoTotal.ReadOnly = True
        Me.txtTiempoTotal.Size = New System.Drawing.Size(67, 23)
        Me.txtTiempoTotal.TabIndex = 2003
        Me.txtTiempoTotal.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(276, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 17)
        Me.Label14.TabIndex = 1716
        Me.Label14.Text = "Tiempo Total"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.btnEliminarTrozo)
        Me.GroupBox3.Controls.Add(Me.btnGuardarTrozo)
        Me.GroupBox3.Controls.Add(Me.dgvTrozo)
        Me.GroupBox3.Controls.Add(Me.txtTrozo)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(483, 240)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(218, 172)
        Me.GroupBox3.TabIndex = 1690
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Trozo"
        '
        'btnEliminarTrozo
        '
        Me.btnEliminarTrozo.BackgroundImage = CType(resources.GetObject("btnEliminarTrozo.BackgroundImage"), System.Drawing.Image)
        Me.btnEliminarTrozo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEliminarTrozo.Location = New System.Drawing.Point(168, 36)
        Me.btnEliminarTrozo.Name = "btnEliminarTrozo"
        Me.btnEliminarTrozo.Size = New System.Drawing.Size(34, 35)
        Me.btnEliminarTrozo.TabIndex = 2032
        Me.btnEliminarTrozo.UseVisualStyleBackColor = True
        '
        'btnGuardarTrozo
        '
        Me.btnGuardarTrozo.BackgroundImage = CType(resources.GetObject("btnGuardarTrozo.BackgroundImage"), System.Drawing.Image)
        Me.btnGuardarTrozo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarTrozo.Location = New System.Drawing.Point(135, 35)
        Me.btnGuardarTrozo.Name = "btnGuardarTrozo"
        Me.btnGuardarTrozo.Size = New System.Drawing.Size(33, 36)
        Me.btnGuardarTrozo.TabIndex = 2019
        Me.btnGuardarTrozo.UseVisualStyleBackColor = True
        '
        'dgvTrozo
        '
        Me.dgvTrozo.AllowUserToAddRows = False
        Me.dgvTrozo.AllowUserToDeleteRows = False
        Me.dgvTrozo.AllowUserToOrderColumns = True
        Me.dgvTrozo.AllowUserToResizeColumns = False
        Me.dgvTrozo.AllowUserToResizeRows = False
        Me.dgvTrozo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTrozo.Location = New System.Drawing.Point(17, 77)
        Me.dgvTrozo.MultiSelect = False
        Me.dgvTrozo.Name = "dgvTrozo"
        Me.dgvTrozo.ReadOnly = True
        Me.dgvTrozo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTrozo.Size = New System.Drawing.Size(185, 82)
        Me.dgvTrozo.StandardTab = True
        Me.dgvTrozo.TabIndex = 1647
        Me.dgvTrozo.TabStop = False
        '
        'txtTrozo
        '
        Me.txtTrozo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTrozo.Location = New System.Drawing.Point(17, 45)
        Me.txtTrozo.Name = "txtTrozo"
        Me.txtTrozo.Size = New System.Drawing.Size(45, 23)
        Me.txtTrozo.TabIndex = 2018
        Me.txtTrozo.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(16, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 1601
        Me.Label4.Text = "Valor %"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.btnEliminarSal)
        Me.GroupBox1.Controls.Add(Me.btnGuardarSal)
        Me.GroupBox1.Controls.Add(Me.dgvSal)
        Me.GroupBox1.Controls.Add(Me.txtSal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(259, 240)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 172)
        Me.GroupBox1.TabIndex = 1690
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sal"
        '
        'btnEliminarSal
        '
        Me.btnEliminarSal.BackgroundImage = CType(resources.GetObject("btnEliminarSal.BackgroundImage"), System.Drawing.Image)
        Me.btnEliminarSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEliminarSal.Location = New System.Drawing.Point(168, 36)
        Me.btnEliminarSal.Name = "btnEliminarSal"
        Me.btnEliminarSal.Size = New System.Drawing.Size(34, 35)
        Me.btnEliminarSal.TabIndex = 2031
        Me.btnEliminarSal.UseVisualStyleBackColor = True
        '
        'btnGuardarSal
        '
        Me.btnGuardarSal.BackgroundImage = CType(resources.GetObject("btnGuardarSal.BackgroundImage"), System.Drawing.Image)
        Me.btnGuardarSal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarSal.Location = New System.Drawing.Point(135, 35)
        Me.btnGuardarSal.Name = "btnGuardarSal"
        Me.btnGuardarSal.Size = New System.Drawing.Size(33, 36)
        Me.btnGuardarSal.TabIndex = 2017
        Me.btnGuardarSal.UseVisualStyleBackColor = True
        '
        'dgvSal
        '
        Me.dgvSal.AllowUserToAddRows = False
        Me.dgvSal.AllowUserToDeleteRows = False
        Me.dgvSal.AllowUserToOrderColumns = True
        Me.dgvSal.AllowUserToResizeColumns = False
        Me.dgvSal.AllowUserToResizeRows = False
        Me.dgvSal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSal.Location = New System.Drawing.Point(17, 77)
        Me.dgvSal.MultiSelect = False
        Me.dgvSal.Name = "dgvSal"
        Me.dgvSal.ReadOnly = True
        Me.dgvSal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSal.Size = New System.Drawing.Size(185, 82)
        Me.dgvSal.StandardTab = True
        Me.dgvSal.TabIndex = 1647
        Me.dgvSal.TabStop = False
        '
        'txtSal
        '
        Me.txtSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSal.Location = New System.Drawing.Point(17, 45)
        Me.txtSal.Name = "txtSal"
        Me.txtSal.Size = New System.Drawing.Size(45, 23)
        Me.txtSal.TabIndex = 2016
        Me.txtSal.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(16, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 1601
        Me.Label2.Text = "Valor %"
        '
        'dtpFin
        '
        Me.dtpFin.CalendarFont = New System.Drawing.Font("Arial Narrow", 12.0!)
        Me.dtpFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFin.Location = New System.Drawing.Point(142, 67)
        Me.dtpFin.Name = "dtpFin"
        Me.dtpFin.ShowUpDown = True
        Me.dtpFin.Size = New System.Drawing.Size(73, 23)
        Me.dtpFin.TabIndex = 2002
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(139, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 17)
        Me.Label7.TabIndex = 1714
        Me.Label7.Text = "Hora Fin"
        '
        'dtpInicio
        '
        Me.dtpInicio.CalendarFont = New System.Drawing.Font("Arial Narrow", 12.0!)
        Me.dtpInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInicio.Location = New System.Drawing.Point(31, 65)
        Me.dtpInicio.Name = "dtpInicio"
        Me.dtpInicio.ShowUpDown = True
        Me.dtpInicio.Size = New System.Drawing.Size(72, 23)
        Me.dtpInicio.TabIndex = 2001
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(28, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 17)
        Me.Label8.TabIndex = 1713
        Me.Label8.Text = "Hora Inicio"
        '
        'txtViscosidad
        '
        Me.txtViscosidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtViscosidad.Location = New System.Drawing.Point(28, 143)
        Me.txtViscosidad.Name = "txtViscosidad"
        Me.txtViscosidad.Size = New System.Drawing.Size(67, 23)
        Me.txtViscosidad.TabIndex = 2004
        Me.txtViscosidad.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(27, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 17)
        Me.Label6.TabIndex = 1708
        Me.Label6.Text = "Viscosidad"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(139, 115)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 17)
        Me.Label12.TabIndex = 1706
        Me.Label12.Text = "% Materia Seca"
        '
        'txtSemilla
        '
        Me.txtSemilla.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSemilla.Location = New System.Drawing.Point(280, 201)
        Me.txtSemilla.Name = "txtSemilla"
        Me.txtSemilla.Size = New System.Drawing.Size(67, 23)
        Me.txtSemilla.TabIndex = 2008
        Me.txtSemilla.Text = "0"
        '
        'txtCascara
        '
        Me.txtCascara.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtCascara.Location = New System.Drawing.Point(142, 201)
        Me.txtCascara.Name = "txtCascara"
        Me.txtCascara.Size = New System.Drawing.Size(67, 23)
        Me.txtCascara.TabIndex = 2007
        Me.txtCascara.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(280, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 17)
        Me.Label11.TabIndex = 1701
        Me.Label11.Text = "Semilla"
        '
        'txtTupo
        '
        Me.txtTupo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTupo.Location = New System.Drawing.Point(28, 201)
        Me.txtTupo.Name = "txtTupo"
        Me.txtTupo.Size = New System.Drawing.Size(67, 23)
        Me.txtTupo.TabIndex = 2006
        Me.txtTupo.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(27, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 17)
        Me.Label10.TabIndex = 1700
        Me.Label10.Text = "Tupo"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(139, 173)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.TabIndex = 1698
        Me.Label9.Text = "Cascara"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.btnElinimarPh)
        Me.GroupBox2.Controls.Add(Me.btnGuardarPh)
        Me.GroupBox2.Controls.Add(Me.dgvPh)
        Me.GroupBox2.Controls.Add(Me.txtPh)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(18, 240)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(218, 172)
        Me.GroupBox2.TabIndex = 1689
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PH"
        '
        'btnElinimarPh
        '
        Me.btnElinimarPh.BackgroundImage = CType(resources.GetObject("btnElinimarPh.BackgroundImage"), System.Drawing.Image)
        Me.btnElinimarPh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnElinimarPh.Location = New System.Drawing.Point(168, 36)
        Me.btnElinimarPh.Name = "btnElinimarPh"
        Me.btnElinimarPh.Size = New System.Drawing.Size(34, 35)
        Me.btnElinimarPh.TabIndex = 2030
        Me.btnElinimarPh.UseVisualStyleBackColor = True
        '
        'btnGuardarPh
        '
        Me.btnGuardarPh.BackgroundImage = CType(resources.GetObject("btnGuardarPh.BackgroundImage"), System.Drawing.Image)
        Me.btnGuardarPh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarPh.Location = New System.Drawing.Point(135, 35)
        Me.btnGuardarPh.Name = "btnGuardarPh"
        Me.btnGuardarPh.Size = New System.Drawing.Size(33, 36)
        Me.btnGuardarPh.TabIndex = 2015
        Me.btnGuardarPh.UseVisualStyleBackColor = True
        '
        'dgvPh
        '
        Me.dgvPh.AllowUserToAddRows = False
        Me.dgvPh.AllowUserToDeleteRows = False
        Me.dgvPh.AllowUserToOrderColumns = True
        Me.dgvPh.AllowUserToResizeColumns = False
        Me.dgvPh.AllowUserToResizeRows = False
        Me.dgvPh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPh.Location = New System.Drawing.Point(17, 77)
        Me.dgvPh.MultiSelect = False
        Me.dgvPh.Name = "dgvPh"
        Me.dgvPh.ReadOnly = True
        Me.dgvPh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPh.Size = New System.Drawing.Size(185, 82)
        Me.dgvPh.StandardTab = True
        Me.dgvPh.TabIndex = 1647
        Me.dgvPh.TabStop = False
        '
        'txtPh
        '
        Me.txtPh.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtPh.Location = New System.Drawing.Point(17, 45)
        Me.txtPh.Name = "txtPh"
        Me.txtPh.Size = New System.Drawing.Size(45, 23)
        Me.txtPh.TabIndex = 2014
        Me.txtPh.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(16, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 17)
        Me.Label33.TabIndex = 1601
        Me.Label33.Text = "Valor"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.txtMIntrinseca2)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.txtMSeca2)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.txtTemp2)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.txtPh2)
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.txtMIntrinseca1)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.txtMSeca1)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.txtTemp1)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.dtpHora)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.btnEliminarBaader)
        Me.Panel4.Controls.Add(Me.btnAgregarBaader)
        Me.Panel4.Controls.Add(Me.dgvBaader)
        Me.Panel4.Controls.Add(Me.txtPh1)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Location = New System.Drawing.Point(791, 384)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(515, 417)
        Me.Panel4.TabIndex = 1704
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(516, 17)
        Me.Label5.TabIndex = 1723
        Me.Label5.Text = "Baader"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMIntrinseca2
        '
        Me.txtMIntrinseca2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMIntrinseca2.Location = New System.Drawing.Point(279, 206)
        Me.txtMIntrinseca2.Name = "txtMIntrinseca2"
        Me.txtMIntrinseca2.Size = New System.Drawing.Size(56, 23)
        Me.txtMIntrinseca2.TabIndex = 2028
        Me.txtMIntrinseca2.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.White
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(276, 182)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 17)
        Me.Label19.TabIndex = 1735
        Me.Label19.Text = "M. Intrínseca"
        '
        'txtMSeca2
        '
        Me.txtMSeca2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMSeca2.Location = New System.Drawing.Point(195, 206)
        Me.txtMSeca2.Name = "txtMSeca2"
        Me.txtMSeca2.Size = New System.Drawing.Size(56, 23)
        Me.txtMSeca2.TabIndex = 2027
        Me.txtMSeca2.Text = "0"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(192, 182)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 17)
        Me.Label23.TabIndex = 1733
        Me.Label23.Text = "M. Seca"
        '
        'txtTemp2
        '
        Me.txtTemp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTemp2.Location = New System.Drawing.Point(112, 206)
        Me.txtTemp2.Name = "txtTemp2"
        Me.txtTemp2.Size = New System.Drawing.Size(56, 23)
        Me.txtTemp2.TabIndex = 2026
        Me.txtTemp2.Text = "0"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(109, 182)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 17)
        Me.Label24.TabIndex = 1731
        Me.Label24.Text = "Temp."
        '
        'txtPh2
        '
        Me.txtPh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtPh2.Location = New System.Drawing.Point(31, 206)
        Me.txtPh2.Name = "txtPh2"
        Me.txtPh2.Size = New System.Drawing.Size(56, 23)
        Me.txtPh2.TabIndex = 2025
        Me.txtPh2.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(28, 182)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(25, 17)
        Me.Label25.TabIndex = 1729
        Me.Label25.Text = "Ph"
        '
        'txtMIntrinseca1
        '
        Me.txtMIntrinseca1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMIntrinseca1.Location = New System.Drawing.Point(279, 116)
        Me.txtMIntrinseca1.Name = "txtMIntrinseca1"
        Me.txtMIntrinseca1.Size = New System.Drawing.Size(56, 23)
        Me.txtMIntrinseca1.TabIndex = 2024
        Me.txtMIntrinseca1.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(276, 92)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 17)
        Me.Label22.TabIndex = 1727
        Me.Label22.Text = "M. Intrínseca"
        '
        'txtMSeca1
        '
        Me.txtMSeca1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMSeca1.Location = New System.Drawing.Point(195, 116)
        Me.txtMSeca1.Name = "txtMSeca1"
        Me.txtMSeca1.Size = New System.Drawing.Size(56, 23)
        Me.txtMSeca1.TabIndex = 2023
        Me.txtMSeca1.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.White
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(192, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 17)
        Me.Label21.TabIndex = 1725
        Me.Label21.Text = "M. Seca"
        '
        'txtTemp1
        '
        Me.txtTemp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTemp1.Location = New System.Drawing.Point(112, 116)
        Me.txtTemp1.Name = "txtTemp1"
        Me.txtTemp1.Size = New System.Drawing.Size(56, 23)
        Me.txtTemp1.TabIndex = 2022
        Me.txtTemp1.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(109, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 17)
        Me.Label20.TabIndex = 1723
        Me.Label20.Text = "Temp."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(28, 152)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 17)
        Me.Label18.TabIndex = 1721
        Me.Label18.Text = "Línea 2"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(28, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 17)
        Me.Label17.TabIndex = 1718
        Me.Label17.Text = "Línea 1"
        '
        'dtpHora
        '
        Me.dtpHora.CalendarFont = New System.Drawing.Font("Arial Narrow", 12.0!)
        Me.dtpHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.dtpHora.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHora.Location = New System.Drawing.Point(84, 32)
        Me.dtpHora.Name = "dtpHora"
        Me.dtpHora.ShowUpDown = True
        Me.dtpHora.Size = New System.Drawing.Size(73, 23)
        Me.dtpHora.TabIndex = 2020
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(28, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 17)
        Me.Label16.TabIndex = 1716
        Me.Label16.Text = "Hora"
        '
        'btnEliminarBaader
        '
        Me.btnEliminarBaader.BackgroundImage = CType(resources.GetObject("btnEliminarBaader.BackgroundImage"), System.Drawing.Image)
        Me.btnEliminarBaader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEliminarBaader.Location = New System.Drawing.Point(463, 229)
        Me.btnEliminarBaader.Name = "btnEliminarBaader"
        Me.btnEliminarBaader.Size = New System.Drawing.Size(34, 35)
        Me.btnEliminarBaader.TabIndex = 2033
        Me.btnEliminarBaader.UseVisualStyleBackColor = True
        '
        'btnAgregarBaader
        '
        Me.btnAgregarBaader.BackgroundImage = CType(resources.GetObject("btnAgregarBaader.BackgroundImage"), System.Drawing.Image)
        Me.btnAgregarBaader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAgregarBaader.Location = New System.Drawing.Point(430, 228)
        Me.btnAgregarBaader.Name = "btnAgregarBaader"
        Me.btnAgregarBaader.Size = New System.Drawing.Size(33, 36)
        Me.btnAgregarBaader.TabIndex = 2029
        Me.btnAgregarBaader.UseVisualStyleBackColor = True
        '
        'dgvBaader
        '
        Me.dgvBaader.AllowUserToAddRows = False
        Me.dgvBaader.AllowUserToDeleteRows = False
        Me.dgvBaader.AllowUserToOrderColumns = True
        Me.dgvBaader.AllowUserToResizeColumns = False
        Me.dgvBaader.AllowUserToResizeRows = False
        Me.dgvBaader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBaader.Location = New System.Drawing.Point(31, 275)
        Me.dgvBaader.MultiSelect = False
        Me.dgvBaader.Name = "dgvBaader"
        Me.dgvBaader.ReadOnly = True
        Me.dgvBaader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBaader.Size = New System.Drawing.Size(466, 124)
        Me.dgvBaader.StandardTab = True
        Me.dgvBaader.TabIndex = 1652
        Me.dgvBaader.TabStop = False
        '
        'txtPh1
        '
        Me.txtPh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtPh1.Location = New System.Drawing.Point(31, 116)
        Me.txtPh1.Name = "txtPh1"
        Me.txtPh1.Size = New System.Drawing.Size(56, 23)
        Me.txtPh1.TabIndex = 2021
        Me.txtPh1.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(28, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(25, 17)
        Me.Label15.TabIndex = 1651
        Me.Label15.Text = "Ph"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel5.Controls.Add(Me.txtTemperatura)
        Me.Panel5.Controls.Add(Me.txtFirmeza)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Location = New System.Drawing.Point(875, 96)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(432, 43)
        Me.Panel5.TabIndex = 1715
        '
        'txtTemperatura
        '
        Me.txtTemperatura.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTemperatura.Location = New System.Drawing.Point(377, 11)
        Me.txtTemperatura.Name = "txtTemperatura"
        Me.txtTemperatura.Size = New System.Drawing.Size(45, 23)
        Me.txtTemperatura.TabIndex = 1998
        Me.txtTemperatura.Text = "0"
        '
        'txtFirmeza
        '
        Me.txtFirmeza.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtFirmeza.Location = New System.Drawing.Point(144, 11)
        Me.txtFirmeza.Name = "txtFirmeza"
        Me.txtFirmeza.Size = New System.Drawing.Size(45, 23)
        Me.txtFirmeza.TabIndex = 1997
        Me.txtFirmeza.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(3, 14)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(133, 16)
        Me.Label28.TabIndex = 1717
        Me.Label28.Text = "Firmeza Promedio"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(198, 14)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(167, 16)
        Me.Label29.TabIndex = 1715
        Me.Label29.Text = "Temperatura Promedio"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(1150, 367)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(104, 17)
        Me.Label26.TabIndex = 2035
        Me.Label26.Text = "Total Registros"
        '
        'lblTotalRows
        '
        Me.lblTotalRows.BackColor = System.Drawing.Color.White
        Me.lblTotalRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTotalRows.ForeColor = System.Drawing.Color.Black
        Me.lblTotalRows.Location = New System.Drawing.Point(1253, 366)
        Me.lblTotalRows.Name = "lblTotalRows"
        Me.lblTotalRows.Size = New System.Drawing.Size(52, 17)
        Me.lblTotalRows.TabIndex = 2034
        Me.lblTotalRows.Text = "0"
        Me.lblTotalRows.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.btnEditarDetalle)
        Me.Panel6.Controls.Add(Me.btnNuevoDetalle)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.txtRelacion)
        Me.Panel6.Controls.Add(Me.btnEliminarDetalle)
        Me.Panel6.Controls.Add(Me.btnAgregarDetalle)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Controls.Add(Me.cmbPresentacion)
        Me.Panel6.Controls.Add(Me.txtLote)
        Me.Panel6.Location = New System.Drawing.Point(16, 96)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(743, 43)
        Me.Panel6.TabIndex = 2000
        '
        'btnEditarDetalle
        '
        Me.btnEditarDetalle.AutoSize = True
        Me.btnEditarDetalle.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditarDetalle.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditarDetalle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btnEditarDetalle.Image = My.Resources.Resources.boton_editar
        Me.btnEditarDetalle.Location = New System.Drawing.Point(676, 3)
        Me.btnEditarDetalle.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnEditarDetalle.Name = "btnEditarDetalle"
        Me.btnEditarDetalle.Size = New System.Drawing.Size(38, 38)
        Me.btnEditarDetalle.TabIndex = 2037
        Me.btnEditarDetalle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEditarDetalle.UseVisualStyleBackColor = False
        Me.btnEditarDetalle.Visible = False
        '
        'btnNuevoDetalle
        '
        Me.btnNuevoDetalle.AutoSize = True
        Me.btnNuevoDetalle.BackColor = System.Drawing.SystemColors.Control
        Me.btnNuevoDetalle.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevoDetalle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btnNuevoDetalle.Image = My.Resources.Resources.boton_mas
        Me.btnNuevoDetalle.Location = New System.Drawing.Point(5, 3)
        Me.btnNuevoDetalle.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnNuevoDetalle.Name = "btnNuevoDetalle"
        Me.btnNuevoDetalle.Size = New System.Drawing.Size(38, 38)
        Me.btnNuevoDetalle.TabIndex = 2036
        Me.btnNuevoDetalle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNuevoDetalle.UseVisualStyleBackColor = False
        Me.btnNuevoDetalle.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(537, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(33, 17)
        Me.Label32.TabIndex = 2036
        Me.Label32.Text = "Rel."
        '
        'txtRelacion
        '
        Me.txtRelacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtRelacion.Location = New System.Drawing.Point(576, 11)
        Me.txtRelacion.Name = "txtRelacion"
        Me.txtRelacion.Size = New System.Drawing.Size(62, 23)
        Me.txtRelacion.TabIndex = 2035
        '
        'btnEliminarDetalle
        '
        Me.btnEliminarDetalle.BackgroundImage = CType(resources.GetObject("btnEliminarDetalle.BackgroundImage"), System.Drawing.Image)
        Me.btnEliminarDetalle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEliminarDetalle.Location = New System.Drawing.Point(694, 4)
        Me.btnEliminarDetalle.Name = "btnEliminarDetalle"
        Me.btnEliminarDetalle.Size = New System.Drawing.Size(34, 35)
        Me.btnEliminarDetalle.TabIndex = 2034
        Me.btnEliminarDetalle.UseVisualStyleBackColor = True
        '
        'btnAgregarDetalle
        '
        Me.btnAgregarDetalle.BackgroundImage = CType(resources.GetObject("btnAgregarDetalle.BackgroundImage"), System.Drawing.Image)
        Me.btnAgregarDetalle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAgregarDetalle.Location = New System.Drawing.Point(661, 3)
        Me.btnAgregarDetalle.Name = "btnAgregarDetalle"
        Me.btnAgregarDetalle.Size = New System.Drawing.Size(33, 36)
        Me.btnAgregarDetalle.TabIndex = 2033
        Me.btnAgregarDetalle.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(422, 14)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 17)
        Me.Label31.TabIndex = 2007
        Me.Label31.Text = "Lote"
        '
        'cmbPresentacion
        '
        Me.cmbPresentacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPresentacion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPresentacion.FormattingEnabled = True
        Me.cmbPresentacion.Location = New System.Drawing.Point(57, 10)
        Me.cmbPresentacion.Name = "cmbPresentacion"
        Me.cmbPresentacion.Size = New System.Drawing.Size(349, 23)
        Me.cmbPresentacion.TabIndex = 2006
        Me.cmbPresentacion.Text = "Presentacion..."
        '
        'txtLote
        '
        Me.txtLote.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtLote.Location = New System.Drawing.Point(462, 11)
        Me.txtLote.Name = "txtLote"
        Me.txtLote.Size = New System.Drawing.Size(62, 23)
        Me.txtLote.TabIndex = 1998
        '
        'lblIdProduccion
        '
        Me.lblIdProduccion.BackColor = System.Drawing.Color.White
        Me.lblIdProduccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblIdProduccion.ForeColor = System.Drawing.Color.Black
        Me.lblIdProduccion.Location = New System.Drawing.Point(628, 52)
        Me.lblIdProduccion.Name = "lblIdProduccion"
        Me.lblIdProduccion.Size = New System.Drawing.Size(115, 24)
        Me.lblIdProduccion.TabIndex = 2022
        Me.lblIdProduccion.Text = "LOTE"
        Me.lblIdProduccion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LAB_FisicoQuimico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1323, 813)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.lblTotalRows)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DatosProduccion)
        Me.Name = "LAB_FisicoQuimico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LAB_FisicoQuimico"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DatosProduccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvTrozo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvSal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvPh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvBaader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
