Partial Class FrmReciba2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReciba2))
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtPesoRecibidoKG = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtKgs = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblDifTickets = New System.Windows.Forms.Label()
        Me.TxtPesoRecibido = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.LblTotalLote = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtKgsOrigen = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtReferencia = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BtnEliminarTicket = New System.Windows.Forms.Button()
        Me.BtnAregarTicket = New System.Windows.Forms.Button()
        Me.DatosReciba = New System.Windows.Forms.DataGridView()
        Me.CmbResponable = New System.Windows.Forms.ComboBox()
        Me.TxtEconomico = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CmbEstadoOrigen = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TxtNoFactura = New System.Windows.Forms.TextBox()
        Me.CheckCaja = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DTLoteProveedor = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Fechalavado = New System.Windows.Forms.DateTimePicker()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtTara = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtNoHuerto = New System.Windows.Forms.TextBox()
        Me.CmbOrigen = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtBICO = New System.Windows.Forms.TextBox()
        Me.TxtMSeca = New System.Windows.Forms.TextBox()
        Me.LblLote = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BtnBuscaProveedor = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FechaReciba = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnImprimirPapeletas = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TxtNoAptosKG = New System.Windows.Forms.TextBox()
        Me.TxtDesechoKG = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtKgsR = New System.Windows.Forms.TextBox()
        Me.LblKgsDif = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtNoAptos = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtDesecho = New System.Windows.Forms.TextBox()
        Me.DTHInicio = New System.Windows.Forms.DateTimePicker()
        Me.DTHFin = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtDFrio = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TxtDcorte = New System.Windows.Forms.TextBox()
        Me.CmbCaracterizacion = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CmbTFruta = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LblRendimiento = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LblTotalProceso = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.CmbCamara = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtKgsRecibidos = New System.Windows.Forms.TextBox()
        Me.TxtKgsOrigenFruta = New System.Windows.Forms.TextBox()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.DatosBinsProceso = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblAprovechados = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblViajesTotales = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.DTHViajeInicio = New System.Windows.Forms.DateTimePicker()
        Me.DTHViajeFin = New System.Windows.Forms.DateTimePicker()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.BtnEliminarViaje = New System.Windows.Forms.Button()
        Me.BtnAregarViaje = New System.Windows.Forms.Button()
        Me.DatosViajesReciba = New System.Windows.Forms.DataGridView()
        Me.TxtNoViaje = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DatosReciba, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DatosBinsProceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DatosViajesReciba, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.TxtPesoRecibidoKG)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TxtKgs)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.lblDifTickets)
        Me.GroupBox3.Controls.Add(Me.TxtPesoRecibido)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label79)
        Me.GroupBox3.Controls.Add(Me.LblTotalLote)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TxtKgsOrigen)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TxtReferencia)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.BtnEliminarTicket)
        Me.GroupBox3.Controls.Add(Me.BtnAregarTicket)
        Me.GroupBox3.Controls.Add(Me.DatosReciba)
        Me.GroupBox3.Controls.Add(Me.CmbResponable)
        Me.GroupBox3.Controls.Add(Me.TxtEconomico)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 190)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(475, 315)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "RECEPCION FRUTA"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(113, 271)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 14)
        Me.Label12.TabIndex = 1324
        Me.Label12.Text = "KILOS"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(200, 271)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(46, 14)
        Me.Label40.TabIndex = 1323
        Me.Label40.Text = "LIBRAS"
        '
        'TxtPesoRecibidoKG
        '
        Me.TxtPesoRecibidoKG.BackColor = System.Drawing.Color.White
        Me.TxtPesoRecibidoKG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPesoRecibidoKG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPesoRecibidoKG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtPesoRecibidoKG.ForeColor = System.Drawing.Color.Black
        Me.TxtPesoRecibidoKG.Location = New System.Drawing.Point(112, 289)
        Me.TxtPesoRecibidoKG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtPesoRecibidoKG.Name = "TxtPesoRecibidoKG"
        Me.TxtPesoRecibidoKG.Size = New System.Drawing.Size(80, 20)
        Me.TxtPesoRecibidoKG.TabIndex = 1316
        Me.TxtPesoRecibidoKG.Text = "0"
        Me.TxtPesoRecibidoKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(57, 35)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 14)
        Me.Label9.TabIndex = 1321
        Me.Label9.Text = "Kilos"
        '
        'TxtKgs
        '
        Me.TxtKgs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKgs.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKgs.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKgs.Location = New System.Drawing.Point(58, 56)
        Me.TxtKgs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtKgs.Name = "TxtKgs"
        Me.TxtKgs.Size = New System.Drawing.Size(55, 22)
        Me.TxtKgs.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(284, 289)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 16)
        Me.Label32.TabIndex = 1319
        Me.Label32.Text = "Diferencia + / -"
        '
        'lblDifTickets
        '
        Me.lblDifTickets.AutoSize = True
        Me.lblDifTickets.BackColor = System.Drawing.Color.Transparent
        Me.lblDifTickets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDifTickets.ForeColor = System.Drawing.Color.Black
        Me.lblDifTickets.Location = New System.Drawing.Point(397, 291)
        Me.lblDifTickets.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDifTickets.Name = "lblDifTickets"
        Me.lblDifTickets.Size = New System.Drawing.Size(28, 13)
        Me.lblDifTickets.TabIndex = 1318
        Me.lblDifTickets.Text = "0.00"
        '
        'TxtPesoRecibido
        '
        Me.TxtPesoRecibido.BackColor = System.Drawing.Color.White
        Me.TxtPesoRecibido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPesoRecibido.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPesoRecibido.Enabled = False
        Me.TxtPesoRecibido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtPesoRecibido.ForeColor = System.Drawing.Color.Black
        Me.TxtPesoRecibido.Location = New System.Drawing.Point(199, 289)
        Me.TxtPesoRecibido.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtPesoRecibido.Name = "TxtPesoRecibido"
        Me.TxtPesoRecibido.Size = New System.Drawing.Size(80, 20)
        Me.TxtPesoRecibido.TabIndex = 1317
        Me.TxtPesoRecibido.Text = "0"
        Me.TxtPesoRecibido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 290)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 16)
        Me.Label28.TabIndex = 1316
        Me.Label28.Text = "Peso recibido:"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(0, 247)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(117, 16)
        Me.Label79.TabIndex = 1314
        Me.Label79.Text = "Peso total ticket(s)"
        '
        'LblTotalLote
        '
        Me.LblTotalLote.AutoSize = True
        Me.LblTotalLote.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalLote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblTotalLote.ForeColor = System.Drawing.Color.Black
        Me.LblTotalLote.Location = New System.Drawing.Point(175, 247)
        Me.LblTotalLote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTotalLote.Name = "LblTotalLote"
        Me.LblTotalLote.Size = New System.Drawing.Size(28, 13)
        Me.LblTotalLote.TabIndex = 1315
        Me.LblTotalLote.Text = "0.00"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(174, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 14)
        Me.Label16.TabIndex = 1228
        Me.Label16.Text = "Placas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(256, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 14)
        Me.Label7.TabIndex = 1227
        Me.Label7.Text = "Flete"
        '
        'TxtKgsOrigen
        '
        Me.TxtKgsOrigen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKgsOrigen.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKgsOrigen.Enabled = False
        Me.TxtKgsOrigen.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKgsOrigen.Location = New System.Drawing.Point(117, 56)
        Me.TxtKgsOrigen.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtKgsOrigen.Name = "TxtKgsOrigen"
        Me.TxtKgsOrigen.Size = New System.Drawing.Size(55, 22)
        Me.TxtKgsOrigen.TabIndex = 1225
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(118, 35)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 14)
        Me.Label3.TabIndex = 1226
        Me.Label3.Text = "Libras"
        '
        'TxtReferencia
        '
        Me.TxtReferencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReferencia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtReferencia.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReferencia.Location = New System.Drawing.Point(4, 56)
        Me.TxtReferencia.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtReferencia.Name = "TxtReferencia"
        Me.TxtReferencia.Size = New System.Drawing.Size(50, 22)
        Me.TxtReferencia.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(1, 35)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 14)
        Me.Label18.TabIndex = 1224
        Me.Label18.Text = "# Ticket"
        '
        'BtnEliminarTicket
        '
        Me.BtnEliminarTicket.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnEliminarTicket.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEliminarTicket.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminarTicket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnEliminarTicket.Image = CType(resources.GetObject("BtnEliminarTicket.Image"), System.Drawing.Image)
        Me.BtnEliminarTicket.Location = New System.Drawing.Point(423, 38)
        Me.BtnEliminarTicket.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEliminarTicket.Name = "BtnEliminarTicket"
        Me.BtnEliminarTicket.Size = New System.Drawing.Size(40, 40)
        Me.BtnEliminarTicket.TabIndex = 6
        Me.BtnEliminarTicket.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminarTicket.UseVisualStyleBackColor = False
        '
        'BtnAregarTicket
        '
        Me.BtnAregarTicket.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAregarTicket.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAregarTicket.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAregarTicket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAregarTicket.Image = CType(resources.GetObject("BtnAregarTicket.Image"), System.Drawing.Image)
        Me.BtnAregarTicket.Location = New System.Drawing.Point(385, 38)
        Me.BtnAregarTicket.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnAregarTicket.Name = "BtnAregarTicket"
        Me.BtnAregarTicket.Size = New System.Drawing.Size(40, 40)
        Me.BtnAregarTicket.TabIndex = 5
        Me.BtnAregarTicket.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAregarTicket.UseVisualStyleBackColor = False
        '
        'DatosReciba
        '
        Me.DatosReciba.AllowUserToAddRows = False
        Me.DatosReciba.AllowUserToDeleteRows = False
        Me.DatosReciba.AllowUserToResizeColumns = False
        Me.DatosReciba.AllowUserToResizeRows = False
        Me.DatosReciba.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.DatosReciba.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DatosReciba.DefaultCellStyle = DataGridViewCellStyle14
        Me.DatosReciba.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DatosReciba.Location = New System.Drawing.Point(4, 89)
        Me.DatosReciba.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosReciba.MultiSelect = False
        Me.DatosReciba.Name = "DatosReciba"
        Me.DatosReciba.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DatosReciba.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DatosReciba.RowHeadersVisible = False
        Me.DatosReciba.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosReciba.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosReciba.Size = New System.Drawing.Size(459, 150)
        Me.DatosReciba.StandardTab = True
        Me.DatosReciba.TabIndex = 1168
        Me.DatosReciba.TabStop = False
        '
        'CmbResponable
        '
        Me.CmbResponable.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbResponable.FormattingEnabled = True
        Me.CmbResponable.ItemHeight = 15
        Me.CmbResponable.Items.AddRange(New Object() {"CARLOS MENDOZA", "LUIS ORTEGA", "PEDRO SALAS"})
        Me.CmbResponable.Location = New System.Drawing.Point(253, 54)
        Me.CmbResponable.Name = "CmbResponable"
        Me.CmbResponable.Size = New System.Drawing.Size(126, 23)
        Me.CmbResponable.TabIndex = 4
        '
        'TxtEconomico
        '
        Me.TxtEconomico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtEconomico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtEconomico.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEconomico.Location = New System.Drawing.Point(177, 56)
        Me.TxtEconomico.Name = "TxtEconomico"
        Me.TxtEconomico.Size = New System.Drawing.Size(70, 22)
        Me.TxtEconomico.TabIndex = 3
        Me.TxtEconomico.Text = "NA6995C"
        Me.TxtEconomico.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(174, 35)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(68, 14)
        Me.Label31.TabIndex = 1134
        Me.Label31.Text = "Transporte"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(256, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(79, 14)
        Me.Label35.TabIndex = 1133
        Me.Label35.Text = "Responsable"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.CmbEstadoOrigen)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.TxtObservaciones)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.TxtNoFactura)
        Me.GroupBox2.Controls.Add(Me.CheckCaja)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.DTLoteProveedor)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Fechalavado)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.TxtTara)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.TxtNoHuerto)
        Me.GroupBox2.Controls.Add(Me.CmbOrigen)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TxtBICO)
        Me.GroupBox2.Controls.Add(Me.TxtMSeca)
        Me.GroupBox2.Controls.Add(Me.LblLote)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.BtnBuscaProveedor)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.FechaReciba)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.TxtProveedor)
        Me.GroupBox2.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(3, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1562, 104)
        Me.GroupBox2.TabIndex = 1226
        Me.GroupBox2.TabStop = False
        '
        'CmbEstadoOrigen
        '
        Me.CmbEstadoOrigen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbEstadoOrigen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbEstadoOrigen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbEstadoOrigen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEstadoOrigen.FormattingEnabled = True
        Me.CmbEstadoOrigen.ItemHeight = 15
        Me.CmbEstadoOrigen.Items.AddRange(New Object() {"MICHOACAN", "JALISCO"})
        Me.CmbEstadoOrigen.Location = New System.Drawing.Point(608, 44)
        Me.CmbEstadoOrigen.Name = "CmbEstadoOrigen"
        Me.CmbEstadoOrigen.Size = New System.Drawing.Size(93, 23)
        Me.CmbEstadoOrigen.TabIndex = 1332
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(708, 78)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(90, 15)
        Me.Label48.TabIndex = 1331
        Me.Label48.Text = "Observaciones"
        '
        'TxtObservaciones
        '
        Me.TxtObservaciones.BackColor = System.Drawing.Color.White
        Me.TxtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtObservaciones.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtObservaciones.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtObservaciones.ForeColor = System.Drawing.Color.Black
        Me.TxtObservaciones.Location = New System.Drawing.Point(805, 76)
        Me.TxtObservaciones.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtObservaciones.Name = "TxtObservaciones"
        Me.TxtObservaciones.Size = New System.Drawing.Size(167, 21)
        Me.TxtObservaciones.TabIndex = 1330
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(727, 47)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(70, 15)
        Me.Label47.TabIndex = 1329
        Me.Label47.Text = "No. Factura"
        '
        'TxtNoFactura
        '
        Me.TxtNoFactura.BackColor = System.Drawing.Color.White
        Me.TxtNoFactura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoFactura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoFactura.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNoFactura.ForeColor = System.Drawing.Color.Black
        Me.TxtNoFactura.Location = New System.Drawing.Point(805, 43)
        Me.TxtNoFactura.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtNoFactura.Name = "TxtNoFactura"
        Me.TxtNoFactura.Size = New System.Drawing.Size(167, 21)
        Me.TxtNoFactura.TabIndex = 1328
        '
        'CheckCaja
        '
        Me.CheckCaja.AutoSize = True
        Me.CheckCaja.BackColor = System.Drawing.Color.MediumPurple
        Me.CheckCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckCaja.Location = New System.Drawing.Point(1309, 21)
        Me.CheckCaja.Name = "CheckCaja"
        Me.CheckCaja.Size = New System.Drawing.Size(100, 24)
        Me.CheckCaja.TabIndex = 1309
        Me.CheckCaja.Text = "Organico"
        Me.CheckCaja.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(11, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 15)
        Me.Label8.TabIndex = 1326
        Me.Label8.Text = "Fecha Lote Proveedor"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DTLoteProveedor
        '
        Me.DTLoteProveedor.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTLoteProveedor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTLoteProveedor.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTLoteProveedor.Location = New System.Drawing.Point(161, 74)
        Me.DTLoteProveedor.Name = "DTLoteProveedor"
        Me.DTLoteProveedor.Size = New System.Drawing.Size(93, 21)
        Me.DTLoteProveedor.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(59, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 15)
        Me.Label6.TabIndex = 1324
        Me.Label6.Text = "Fecha Lavado"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Fechalavado
        '
        Me.Fechalavado.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fechalavado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fechalavado.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Fechalavado.Location = New System.Drawing.Point(161, 43)
        Me.Fechalavado.Name = "Fechalavado"
        Me.Fechalavado.Size = New System.Drawing.Size(93, 21)
        Me.Fechalavado.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(1065, 76)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(56, 15)
        Me.Label30.TabIndex = 1322
        Me.Label30.Text = "Tara (Lb)"
        '
        'TxtTara
        '
        Me.TxtTara.BackColor = System.Drawing.Color.White
        Me.TxtTara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTara.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTara.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTara.ForeColor = System.Drawing.Color.Black
        Me.TxtTara.Location = New System.Drawing.Point(1129, 74)
        Me.TxtTara.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtTara.Name = "TxtTara"
        Me.TxtTara.Size = New System.Drawing.Size(97, 21)
        Me.TxtTara.TabIndex = 9
        Me.TxtTara.Text = "74.95"
        Me.TxtTara.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(325, 75)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(116, 15)
        Me.Label29.TabIndex = 1320
        Me.Label29.Text = "No. Registro Huerto"
        '
        'TxtNoHuerto
        '
        Me.TxtNoHuerto.BackColor = System.Drawing.Color.White
        Me.TxtNoHuerto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoHuerto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoHuerto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNoHuerto.ForeColor = System.Drawing.Color.Black
        Me.TxtNoHuerto.Location = New System.Drawing.Point(449, 74)
        Me.TxtNoHuerto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtNoHuerto.Name = "TxtNoHuerto"
        Me.TxtNoHuerto.Size = New System.Drawing.Size(252, 21)
        Me.TxtNoHuerto.TabIndex = 7
        '
        'CmbOrigen
        '
        Me.CmbOrigen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbOrigen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbOrigen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbOrigen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbOrigen.FormattingEnabled = True
        Me.CmbOrigen.ItemHeight = 15
        Me.CmbOrigen.Items.AddRange(New Object() {"NA", "ACUITZIO", "AGUILILLA", "ÁLVARO OBREGÓN", "ANGAMACUTIRO", "ANGANGUEO", "APATZINGÁN", "APORO", "AQUILA", "ARIO", "ARTEAGA", "BRISEÑAS", "BUENAVISTA", "CARÁCUARO", "CHARAPAN", "CHARO", "CHAVINDA", "CHERÁN", "CHILCHOTA", "CHINICUILA", "CHUCÁNDIRO", "CHURINTZIO", "CHURUMUCO", "COAHUAYANA", "COALCOMÁN DE VÁZQUEZ PALLARES", "COENEO", "COJUMATLÁN DE RÉGULES", "CONTEPEC", "COPÁNDARO", "COTIJA", "CUITZEO", "ECUANDUREO", "EPITACIO HUERTA", "ERONGARÍCUARO", "GABRIEL ZAMORA", "HIDALGO", "HUANDACAREO", "HUANIQUEO", "HUETAMO", "HUIRAMBA", "INDAPARAPEO", "IRIMBO", "IXTLÁN", "JACONA", "JIMÉNEZ", "JIQUILPAN", "JOSÉ SIXTO VERDUZCO", "JUÁREZ", "JUNGAPEO", "LA HUACANA", "LA PIEDAD", "LAGUNILLAS", "LÁZARO CÁRDENAS", "LOS REYES", "MADERO", "MARAVATÍO", "MARCOS CASTELLANOS", "MORELIA", "MORELOS", "MÚGICA", "NAHUATZEN", "NOCUPÉTARO", "NUEVO PARANGARICUTIRO", "NUEVO URECHO", "NUMARÁN", "OCAMPO", "PAJACUARÁN", "PANINDÍCUARO", "PARACHO", "PARÁCUARO", "PÁTZCUARO", "PENJAMILLO", "PERIBÁN", "PURÉPERO", "PURUÁNDIRO", "QUERÉNDARO", "QUIROGA", "SAHUAYO", "SALVADOR ESCALANTE", "SAN LUCAS", "SANTA ANA MAYA", "SENGUIO", "SUSUPUATO", "TACÁMBARO", "TANCÍTARO", "TANGAMANDAPIO", "TANGANCÍCUARO", "TANHUATO", "TARETAN", "TARÍMBARO", "TEPALCATEPEC", "TINGAMBATO", "TINGÜINDÍN", "TIQUICHEO DE NICOLÁS ROMERO", "TLALPUJAHUA", "TLAZAZALCA", "TOCUMBO", "TUMBISCATÍO", "TURICATO", "TUXPAN", "TUZANTLA", "TZINTZUNTZAN", "TZITZIO", "URUAPAN", "VENUSTIANO CARRANZA", "VILLAMAR", "VISTA HERMOSA", "YURÉCUARO", "ZACAPU", "ZAMORA", "ZINÁPARO", "ZINAPÉCUARO", "ZIRACUARETIRO", "ZITÁCUARO"})
        Me.CmbOrigen.Location = New System.Drawing.Point(449, 44)
        Me.CmbOrigen.Name = "CmbOrigen"
        Me.CmbOrigen.Size = New System.Drawing.Size(153, 23)
        Me.CmbOrigen.TabIndex = 5
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(1024, 51)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(97, 15)
        Me.Label26.TabIndex = 1317
        Me.Label26.Text = "Materia Seca(%)"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(1087, 21)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 15)
        Me.Label25.TabIndex = 1316
        Me.Label25.Text = "RECO"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(365, 48)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(75, 15)
        Me.Label24.TabIndex = 1315
        Me.Label24.Text = "Origen Fruta"
        '
        'TxtBICO
        '
        Me.TxtBICO.BackColor = System.Drawing.Color.White
        Me.TxtBICO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBICO.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtBICO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBICO.ForeColor = System.Drawing.Color.Black
        Me.TxtBICO.Location = New System.Drawing.Point(1129, 15)
        Me.TxtBICO.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtBICO.Name = "TxtBICO"
        Me.TxtBICO.Size = New System.Drawing.Size(99, 21)
        Me.TxtBICO.TabIndex = 6
        Me.TxtBICO.Text = "0"
        Me.TxtBICO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtMSeca
        '
        Me.TxtMSeca.BackColor = System.Drawing.Color.White
        Me.TxtMSeca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtMSeca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtMSeca.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMSeca.ForeColor = System.Drawing.Color.Black
        Me.TxtMSeca.Location = New System.Drawing.Point(1129, 45)
        Me.TxtMSeca.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtMSeca.Name = "TxtMSeca"
        Me.TxtMSeca.Size = New System.Drawing.Size(99, 21)
        Me.TxtMSeca.TabIndex = 8
        Me.TxtMSeca.Text = "0"
        Me.TxtMSeca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblLote
        '
        Me.LblLote.AutoSize = True
        Me.LblLote.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblLote.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLote.ForeColor = System.Drawing.Color.Black
        Me.LblLote.Location = New System.Drawing.Point(1399, 62)
        Me.LblLote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblLote.Name = "LblLote"
        Me.LblLote.Size = New System.Drawing.Size(16, 24)
        Me.LblLote.TabIndex = 1181
        Me.LblLote.Text = "-"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1306, 62)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 24)
        Me.Label19.TabIndex = 1180
        Me.Label19.Text = "No. Lote"
        '
        'BtnBuscaProveedor
        '
        Me.BtnBuscaProveedor.BackColor = System.Drawing.Color.White
        Me.BtnBuscaProveedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscaProveedor.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscaProveedor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnBuscaProveedor.Image = CType(resources.GetObject("BtnBuscaProveedor.Image"), System.Drawing.Image)
        Me.BtnBuscaProveedor.Location = New System.Drawing.Point(947, 10)
        Me.BtnBuscaProveedor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnBuscaProveedor.Name = "BtnBuscaProveedor"
        Me.BtnBuscaProveedor.Size = New System.Drawing.Size(30, 30)
        Me.BtnBuscaProveedor.TabIndex = 4
        Me.BtnBuscaProveedor.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 15)
        Me.Label1.TabIndex = 1175
        Me.Label1.Text = "Fecha Recepcion Fruta"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FechaReciba
        '
        Me.FechaReciba.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaReciba.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaReciba.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaReciba.Location = New System.Drawing.Point(159, 11)
        Me.FechaReciba.Name = "FechaReciba"
        Me.FechaReciba.Size = New System.Drawing.Size(95, 21)
        Me.FechaReciba.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(347, 18)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(94, 15)
        Me.Label15.TabIndex = 1119
        Me.Label15.Text = "Proveedor Fruta"
        '
        'TxtProveedor
        '
        Me.TxtProveedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtProveedor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtProveedor.Enabled = False
        Me.TxtProveedor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor.Location = New System.Drawing.Point(449, 15)
        Me.TxtProveedor.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.Size = New System.Drawing.Size(489, 21)
        Me.TxtProveedor.TabIndex = 1118
        Me.TxtProveedor.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1556, 85)
        Me.ShapeContainer1.TabIndex = 1327
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.MediumPurple
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.BorderColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BorderWidth = 2
        Me.RectangleShape1.CornerRadius = 10
        Me.RectangleShape1.Location = New System.Drawing.Point(1302, 3)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(108, 27)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnImprimirPapeletas)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.TxtNoAptosKG)
        Me.GroupBox1.Controls.Add(Me.TxtDesechoKG)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtKgsR)
        Me.GroupBox1.Controls.Add(Me.LblKgsDif)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtNoAptos)
        Me.GroupBox1.Controls.Add(Me.Label77)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TxtDesecho)
        Me.GroupBox1.Controls.Add(Me.DTHInicio)
        Me.GroupBox1.Controls.Add(Me.DTHFin)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.TxtDFrio)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.TxtDcorte)
        Me.GroupBox1.Controls.Add(Me.CmbCaracterizacion)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.CmbTFruta)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.LblRendimiento)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.LblTotalProceso)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label75)
        Me.GroupBox1.Controls.Add(Me.CmbCamara)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TxtKgsRecibidos)
        Me.GroupBox1.Controls.Add(Me.TxtKgsOrigenFruta)
        Me.GroupBox1.Controls.Add(Me.BtnQuitar)
        Me.GroupBox1.Controls.Add(Me.BtnAgregar)
        Me.GroupBox1.Controls.Add(Me.DatosBinsProceso)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(487, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1090, 664)
        Me.GroupBox1.TabIndex = 1228
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "INTEGRACION BINS"
        '
        'BtnImprimirPapeletas
        '
        Me.BtnImprimirPapeletas.BackColor = System.Drawing.SystemColors.Control
        Me.BtnImprimirPapeletas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImprimirPapeletas.ForeColor = System.Drawing.Color.Black
        Me.BtnImprimirPapeletas.Location = New System.Drawing.Point(940, -1)
        Me.BtnImprimirPapeletas.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnImprimirPapeletas.Name = "BtnImprimirPapeletas"
        Me.BtnImprimirPapeletas.Size = New System.Drawing.Size(132, 25)
        Me.BtnImprimirPapeletas.TabIndex = 1353
        Me.BtnImprimirPapeletas.Text = "IMPRIMIR PAPELETAS"
        Me.BtnImprimirPapeletas.UseVisualStyleBackColor = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label46.Location = New System.Drawing.Point(374, 39)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(35, 14)
        Me.Label46.TabIndex = 1341
        Me.Label46.Text = "Fruta"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(493, 614)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(39, 14)
        Me.Label43.TabIndex = 1340
        Me.Label43.Text = "KILOS"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(582, 614)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(46, 14)
        Me.Label44.TabIndex = 1339
        Me.Label44.Text = "LIBRAS"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(178, 614)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(39, 14)
        Me.Label41.TabIndex = 1326
        Me.Label41.Text = "KILOS"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(267, 614)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(46, 14)
        Me.Label42.TabIndex = 1325
        Me.Label42.Text = "LIBRAS"
        '
        'TxtNoAptosKG
        '
        Me.TxtNoAptosKG.BackColor = System.Drawing.Color.White
        Me.TxtNoAptosKG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoAptosKG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoAptosKG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtNoAptosKG.ForeColor = System.Drawing.Color.Black
        Me.TxtNoAptosKG.Location = New System.Drawing.Point(495, 632)
        Me.TxtNoAptosKG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtNoAptosKG.Name = "TxtNoAptosKG"
        Me.TxtNoAptosKG.Size = New System.Drawing.Size(80, 20)
        Me.TxtNoAptosKG.TabIndex = 1338
        Me.TxtNoAptosKG.Text = "0"
        Me.TxtNoAptosKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDesechoKG
        '
        Me.TxtDesechoKG.BackColor = System.Drawing.Color.White
        Me.TxtDesechoKG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDesechoKG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDesechoKG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtDesechoKG.ForeColor = System.Drawing.Color.Black
        Me.TxtDesechoKG.Location = New System.Drawing.Point(178, 632)
        Me.TxtDesechoKG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtDesechoKG.Name = "TxtDesechoKG"
        Me.TxtDesechoKG.Size = New System.Drawing.Size(82, 20)
        Me.TxtDesechoKG.TabIndex = 1337
        Me.TxtDesechoKG.Text = "0"
        Me.TxtDesechoKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(-81, 634)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 19)
        Me.Label45.TabIndex = 1318
        Me.Label45.Text = "0.00"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(15, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 14)
        Me.Label10.TabIndex = 1336
        Me.Label10.Text = "por Bin"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(15, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 14)
        Me.Label11.TabIndex = 1335
        Me.Label11.Text = "Kilos"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKgsR
        '
        Me.TxtKgsR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKgsR.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKgsR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKgsR.Location = New System.Drawing.Point(13, 58)
        Me.TxtKgsR.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtKgsR.Name = "TxtKgsR"
        Me.TxtKgsR.Size = New System.Drawing.Size(70, 20)
        Me.TxtKgsR.TabIndex = 1
        Me.TxtKgsR.Text = "0"
        Me.TxtKgsR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblKgsDif
        '
        Me.LblKgsDif.AutoSize = True
        Me.LblKgsDif.BackColor = System.Drawing.Color.Transparent
        Me.LblKgsDif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblKgsDif.ForeColor = System.Drawing.Color.Black
        Me.LblKgsDif.Location = New System.Drawing.Point(828, 635)
        Me.LblKgsDif.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblKgsDif.Name = "LblKgsDif"
        Me.LblKgsDif.Size = New System.Drawing.Size(28, 13)
        Me.LblKgsDif.TabIndex = 1309
        Me.LblKgsDif.Text = "0.00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(712, 636)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 1333
        Me.Label2.Text = "Diferencia + / -"
        '
        'TxtNoAptos
        '
        Me.TxtNoAptos.BackColor = System.Drawing.Color.White
        Me.TxtNoAptos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoAptos.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoAptos.Enabled = False
        Me.TxtNoAptos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtNoAptos.ForeColor = System.Drawing.Color.Black
        Me.TxtNoAptos.Location = New System.Drawing.Point(582, 632)
        Me.TxtNoAptos.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtNoAptos.Name = "TxtNoAptos"
        Me.TxtNoAptos.Size = New System.Drawing.Size(79, 20)
        Me.TxtNoAptos.TabIndex = 1332
        Me.TxtNoAptos.Text = "0"
        Me.TxtNoAptos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(397, 636)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(69, 16)
        Me.Label77.TabIndex = 1331
        Me.Label77.Text = "Devolución"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(100, 636)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 16)
        Me.Label13.TabIndex = 1330
        Me.Label13.Text = "Desecho"
        '
        'TxtDesecho
        '
        Me.TxtDesecho.BackColor = System.Drawing.Color.White
        Me.TxtDesecho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDesecho.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDesecho.Enabled = False
        Me.TxtDesecho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TxtDesecho.ForeColor = System.Drawing.Color.Black
        Me.TxtDesecho.Location = New System.Drawing.Point(268, 632)
        Me.TxtDesecho.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtDesecho.Name = "TxtDesecho"
        Me.TxtDesecho.Size = New System.Drawing.Size(82, 20)
        Me.TxtDesecho.TabIndex = 1329
        Me.TxtDesecho.Text = "0"
        Me.TxtDesecho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DTHInicio
        '
        Me.DTHInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.DTHInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHInicio.Location = New System.Drawing.Point(764, 55)
        Me.DTHInicio.Name = "DTHInicio"
        Me.DTHInicio.ShowUpDown = True
        Me.DTHInicio.Size = New System.Drawing.Size(103, 24)
        Me.DTHInicio.TabIndex = 7
        '
        'DTHFin
        '
        Me.DTHFin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHFin.Location = New System.Drawing.Point(878, 55)
        Me.DTHFin.Name = "DTHFin"
        Me.DTHFin.ShowUpDown = True
        Me.DTHFin.Size = New System.Drawing.Size(107, 24)
        Me.DTHFin.TabIndex = 8
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(875, 36)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(110, 14)
        Me.Label38.TabIndex = 1327
        Me.Label38.Text = "Hora Fin de Lavado"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(761, 35)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(106, 14)
        Me.Label39.TabIndex = 1326
        Me.Label39.Text = "Hora Inicio Lavado"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(694, 39)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(28, 14)
        Me.Label36.TabIndex = 1323
        Me.Label36.Text = "Frio"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(694, 25)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(30, 14)
        Me.Label37.TabIndex = 1322
        Me.Label37.Text = "Dias"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtDFrio
        '
        Me.TxtDFrio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDFrio.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDFrio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDFrio.Location = New System.Drawing.Point(697, 59)
        Me.TxtDFrio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtDFrio.Name = "TxtDFrio"
        Me.TxtDFrio.Size = New System.Drawing.Size(48, 20)
        Me.TxtDFrio.TabIndex = 6
        Me.TxtDFrio.TabStop = False
        Me.TxtDFrio.Text = "0"
        Me.TxtDFrio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label33.Location = New System.Drawing.Point(631, 39)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 14)
        Me.Label33.TabIndex = 1320
        Me.Label33.Text = "Corte"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label34.Location = New System.Drawing.Point(631, 25)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(30, 14)
        Me.Label34.TabIndex = 1319
        Me.Label34.Text = "Dias"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtDcorte
        '
        Me.TxtDcorte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDcorte.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDcorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDcorte.Location = New System.Drawing.Point(634, 58)
        Me.TxtDcorte.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtDcorte.Name = "TxtDcorte"
        Me.TxtDcorte.Size = New System.Drawing.Size(49, 20)
        Me.TxtDcorte.TabIndex = 5
        Me.TxtDcorte.TabStop = False
        Me.TxtDcorte.Text = "0"
        Me.TxtDcorte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbCaracterizacion
        '
        Me.CmbCaracterizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCaracterizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCaracterizacion.FormattingEnabled = True
        Me.CmbCaracterizacion.ItemHeight = 13
        Me.CmbCaracterizacion.Items.AddRange(New Object() {"LOCA ", "AVENTAJADO", "MARCEÑA", "NEGRO"})
        Me.CmbCaracterizacion.Location = New System.Drawing.Point(501, 58)
        Me.CmbCaracterizacion.Name = "CmbCaracterizacion"
        Me.CmbCaracterizacion.Size = New System.Drawing.Size(113, 21)
        Me.CmbCaracterizacion.TabIndex = 4
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(371, 25)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(92, 14)
        Me.Label27.TabIndex = 1317
        Me.Label27.Text = "Caracterización"
        '
        'CmbTFruta
        '
        Me.CmbTFruta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTFruta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTFruta.FormattingEnabled = True
        Me.CmbTFruta.ItemHeight = 13
        Me.CmbTFruta.Items.AddRange(New Object() {"VERDE ", "JASPEADO"})
        Me.CmbTFruta.Location = New System.Drawing.Point(374, 57)
        Me.CmbTFruta.Name = "CmbTFruta"
        Me.CmbTFruta.Size = New System.Drawing.Size(113, 21)
        Me.CmbTFruta.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(498, 35)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(62, 14)
        Me.Label22.TabIndex = 1315
        Me.Label22.Text = "Tipo Fruta"
        '
        'LblRendimiento
        '
        Me.LblRendimiento.AutoSize = True
        Me.LblRendimiento.BackColor = System.Drawing.Color.White
        Me.LblRendimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblRendimiento.ForeColor = System.Drawing.Color.Black
        Me.LblRendimiento.Location = New System.Drawing.Point(353, 590)
        Me.LblRendimiento.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblRendimiento.Name = "LblRendimiento"
        Me.LblRendimiento.Size = New System.Drawing.Size(28, 13)
        Me.LblRendimiento.TabIndex = 1311
        Me.LblRendimiento.Text = "0.00"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(415, 590)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 13)
        Me.Label14.TabIndex = 1310
        Me.Label14.Text = " %"
        '
        'LblTotalProceso
        '
        Me.LblTotalProceso.AutoSize = True
        Me.LblTotalProceso.BackColor = System.Drawing.Color.Transparent
        Me.LblTotalProceso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LblTotalProceso.ForeColor = System.Drawing.Color.Black
        Me.LblTotalProceso.Location = New System.Drawing.Point(203, 590)
        Me.LblTotalProceso.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTotalProceso.Name = "LblTotalProceso"
        Me.LblTotalProceso.Size = New System.Drawing.Size(28, 13)
        Me.LblTotalProceso.TabIndex = 1313
        Me.LblTotalProceso.Text = "0.00"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.Location = New System.Drawing.Point(100, 39)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 14)
        Me.Label21.TabIndex = 1224
        Me.Label21.Text = "por Bin"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(7, 592)
        Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(131, 16)
        Me.Label75.TabIndex = 1312
        Me.Label75.Text = "Ingreso a maduración"
        '
        'CmbCamara
        '
        Me.CmbCamara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCamara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCamara.FormattingEnabled = True
        Me.CmbCamara.ItemHeight = 13
        Me.CmbCamara.Location = New System.Drawing.Point(180, 57)
        Me.CmbCamara.Name = "CmbCamara"
        Me.CmbCamara.Size = New System.Drawing.Size(185, 21)
        Me.CmbCamara.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(177, 40)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 14)
        Me.Label4.TabIndex = 1223
        Me.Label4.Text = "Camara de maduración"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(100, 25)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 14)
        Me.Label23.TabIndex = 1172
        Me.Label23.Text = "Libras"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(-513, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 14)
        Me.Label20.TabIndex = 1166
        Me.Label20.Text = "Kgs Origen"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtKgsRecibidos
        '
        Me.TxtKgsRecibidos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKgsRecibidos.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKgsRecibidos.Enabled = False
        Me.TxtKgsRecibidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKgsRecibidos.Location = New System.Drawing.Point(98, 58)
        Me.TxtKgsRecibidos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtKgsRecibidos.Name = "TxtKgsRecibidos"
        Me.TxtKgsRecibidos.Size = New System.Drawing.Size(70, 20)
        Me.TxtKgsRecibidos.TabIndex = 1
        Me.TxtKgsRecibidos.TabStop = False
        Me.TxtKgsRecibidos.Text = "0"
        Me.TxtKgsRecibidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtKgsOrigenFruta
        '
        Me.TxtKgsOrigenFruta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKgsOrigenFruta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtKgsOrigenFruta.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKgsOrigenFruta.Location = New System.Drawing.Point(-510, 54)
        Me.TxtKgsOrigenFruta.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtKgsOrigenFruta.Name = "TxtKgsOrigenFruta"
        Me.TxtKgsOrigenFruta.Size = New System.Drawing.Size(77, 22)
        Me.TxtKgsOrigenFruta.TabIndex = 4
        Me.TxtKgsOrigenFruta.TabStop = False
        Me.TxtKgsOrigenFruta.Text = "0"
        '
        'BtnQuitar
        '
        Me.BtnQuitar.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnQuitar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitar.Image = CType(resources.GetObject("BtnQuitar.Image"), System.Drawing.Image)
        Me.BtnQuitar.Location = New System.Drawing.Point(1032, 39)
        Me.BtnQuitar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(40, 40)
        Me.BtnQuitar.TabIndex = 10
        Me.BtnQuitar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitar.UseVisualStyleBackColor = False
        '
        'BtnAgregar
        '
        Me.BtnAgregar.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAgregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregar.Image = CType(resources.GetObject("BtnAgregar.Image"), System.Drawing.Image)
        Me.BtnAgregar.Location = New System.Drawing.Point(994, 39)
        Me.BtnAgregar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(40, 40)
        Me.BtnAgregar.TabIndex = 9
        Me.BtnAgregar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregar.UseVisualStyleBackColor = False
        '
        'DatosBinsProceso
        '
        Me.DatosBinsProceso.AllowUserToAddRows = False
        Me.DatosBinsProceso.AllowUserToDeleteRows = False
        Me.DatosBinsProceso.AllowUserToResizeColumns = False
        Me.DatosBinsProceso.AllowUserToResizeRows = False
        Me.DatosBinsProceso.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.DatosBinsProceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DatosBinsProceso.DefaultCellStyle = DataGridViewCellStyle16
        Me.DatosBinsProceso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DatosBinsProceso.Location = New System.Drawing.Point(6, 89)
        Me.DatosBinsProceso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosBinsProceso.MultiSelect = False
        Me.DatosBinsProceso.Name = "DatosBinsProceso"
        Me.DatosBinsProceso.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DatosBinsProceso.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DatosBinsProceso.RowHeadersVisible = False
        Me.DatosBinsProceso.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosBinsProceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosBinsProceso.Size = New System.Drawing.Size(1077, 489)
        Me.DatosBinsProceso.StandardTab = True
        Me.DatosBinsProceso.TabIndex = 2
        Me.DatosBinsProceso.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnImprimir)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Location = New System.Drawing.Point(3, 4)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1329, 70)
        Me.Panel1.TabIndex = 1229
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(736, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(230, 32)
        Me.Label17.TabIndex = 376
        Me.Label17.Text = "Recepción Fruta"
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
        Me.BtnSalir.Location = New System.Drawing.Point(310, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 60)
        Me.BtnSalir.TabIndex = 26
        Me.BtnSalir.Text = "Atrás"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnSalir, "Atrás")
        Me.BtnSalir.UseVisualStyleBackColor = False
        '
        'BtnNuevo
        '
        Me.BtnNuevo.BackColor = System.Drawing.Color.Transparent
        Me.BtnNuevo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnNuevo.FlatAppearance.BorderSize = 0
        Me.BtnNuevo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnNuevo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNuevo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnNuevo.ForeColor = System.Drawing.Color.White
        Me.BtnNuevo.Image = CType(resources.GetObject("BtnNuevo.Image"), System.Drawing.Image)
        Me.BtnNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnNuevo.Location = New System.Drawing.Point(10, 5)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(60, 60)
        Me.BtnNuevo.TabIndex = 21
        Me.BtnNuevo.Tag = ""
        Me.BtnNuevo.Text = "Nuevo"
        Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnNuevo, "Nuevo")
        Me.BtnNuevo.UseVisualStyleBackColor = False
        '
        'BtnGuardar
        '
        Me.BtnGuardar.BackColor = System.Drawing.Color.Transparent
        Me.BtnGuardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnGuardar.FlatAppearance.BorderSize = 0
        Me.BtnGuardar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnGuardar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGuardar.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnGuardar.ForeColor = System.Drawing.Color.White
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnGuardar.Location = New System.Drawing.Point(70, 5)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(60, 60)
        Me.BtnGuardar.TabIndex = 22
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnGuardar, "Guardar")
        Me.BtnGuardar.UseVisualStyleBackColor = False
        '
        'BtnImprimir
        '
        Me.BtnImprimir.BackColor = System.Drawing.Color.Transparent
        Me.BtnImprimir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnImprimir.FlatAppearance.BorderSize = 0
        Me.BtnImprimir.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnImprimir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImprimir.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnImprimir.ForeColor = System.Drawing.Color.White
        Me.BtnImprimir.Image = CType(resources.GetObject("BtnImprimir.Image"), System.Drawing.Image)
        Me.BtnImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnImprimir.Location = New System.Drawing.Point(250, 5)
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.Size = New System.Drawing.Size(60, 60)
        Me.BtnImprimir.TabIndex = 25
        Me.BtnImprimir.Text = "Imprimir"
        Me.BtnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnImprimir, "Imprimir")
        Me.BtnImprimir.UseVisualStyleBackColor = False
        '
        'BtnEditar
        '
        Me.BtnEditar.BackColor = System.Drawing.Color.Transparent
        Me.BtnEditar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEditar.FlatAppearance.BorderSize = 0
        Me.BtnEditar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnEditar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEditar.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnEditar.ForeColor = System.Drawing.Color.White
        Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
        Me.BtnEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEditar.Location = New System.Drawing.Point(130, 5)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEditar.TabIndex = 23
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnEditar, "Editar")
        Me.BtnEditar.UseVisualStyleBackColor = False
        '
        'BtnEliminar
        '
        Me.BtnEliminar.BackColor = System.Drawing.Color.Transparent
        Me.BtnEliminar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEliminar.FlatAppearance.BorderSize = 0
        Me.BtnEliminar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnEliminar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEliminar.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminar.Location = New System.Drawing.Point(190, 5)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEliminar.TabIndex = 24
        Me.BtnEliminar.Text = "Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnEliminar, "Eliminar")
        Me.BtnEliminar.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel3.Controls.Add(Me.LblFolio)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Location = New System.Drawing.Point(1338, 4)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(225, 70)
        Me.Panel3.TabIndex = 1229
        '
        'LblFolio
        '
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.Color.Black
        Me.LblFolio.Location = New System.Drawing.Point(97, 47)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(39, 16)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "0001"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(65, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 261
        Me.Label5.Text = "Folio Reciba:"
        '
        'LblAprovechados
        '
        Me.LblAprovechados.AutoSize = True
        Me.LblAprovechados.BackColor = System.Drawing.Color.White
        Me.LblAprovechados.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAprovechados.ForeColor = System.Drawing.Color.Black
        Me.LblAprovechados.Location = New System.Drawing.Point(1422, 850)
        Me.LblAprovechados.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblAprovechados.Name = "LblAprovechados"
        Me.LblAprovechados.Size = New System.Drawing.Size(40, 18)
        Me.LblAprovechados.TabIndex = 1308
        Me.LblAprovechados.Text = "0.00"
        Me.LblAprovechados.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(1370, 820)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(162, 16)
        Me.Label58.TabIndex = 1301
        Me.Label58.Text = "TOTAL APROVECHADOS"
        Me.Label58.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TxtNoViaje)
        Me.GroupBox4.Controls.Add(Me.lblViajesTotales)
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.Label51)
        Me.GroupBox4.Controls.Add(Me.DTHViajeInicio)
        Me.GroupBox4.Controls.Add(Me.DTHViajeFin)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Controls.Add(Me.BtnEliminarViaje)
        Me.GroupBox4.Controls.Add(Me.BtnAregarViaje)
        Me.GroupBox4.Controls.Add(Me.DatosViajesReciba)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 521)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(475, 315)
        Me.GroupBox4.TabIndex = 1309
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "VIAJES"
        '
        'lblViajesTotales
        '
        Me.lblViajesTotales.AutoSize = True
        Me.lblViajesTotales.BackColor = System.Drawing.Color.White
        Me.lblViajesTotales.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!)
        Me.lblViajesTotales.ForeColor = System.Drawing.Color.Black
        Me.lblViajesTotales.Location = New System.Drawing.Point(437, 266)
        Me.lblViajesTotales.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblViajesTotales.Name = "lblViajesTotales"
        Me.lblViajesTotales.Size = New System.Drawing.Size(16, 17)
        Me.lblViajesTotales.TabIndex = 1335
        Me.lblViajesTotales.Text = "0"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(327, 269)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(85, 14)
        Me.Label54.TabIndex = 1334
        Me.Label54.Text = "Viajes totales:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(24, 36)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(59, 14)
        Me.Label51.TabIndex = 1332
        Me.Label51.Text = "VIAJE NO:"
        '
        'DTHViajeInicio
        '
        Me.DTHViajeInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.DTHViajeInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHViajeInicio.Location = New System.Drawing.Point(108, 54)
        Me.DTHViajeInicio.Name = "DTHViajeInicio"
        Me.DTHViajeInicio.ShowUpDown = True
        Me.DTHViajeInicio.Size = New System.Drawing.Size(103, 24)
        Me.DTHViajeInicio.TabIndex = 1328
        '
        'DTHViajeFin
        '
        Me.DTHViajeFin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHViajeFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHViajeFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHViajeFin.Location = New System.Drawing.Point(247, 54)
        Me.DTHViajeFin.Name = "DTHViajeFin"
        Me.DTHViajeFin.ShowUpDown = True
        Me.DTHViajeFin.Size = New System.Drawing.Size(107, 24)
        Me.DTHViajeFin.TabIndex = 1329
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label49.Location = New System.Drawing.Point(244, 35)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(81, 14)
        Me.Label49.TabIndex = 1331
        Me.Label49.Text = "Hora Fin Viaje"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label50.Location = New System.Drawing.Point(105, 34)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(94, 14)
        Me.Label50.TabIndex = 1330
        Me.Label50.Text = "Hora Inicio Viaje"
        '
        'BtnEliminarViaje
        '
        Me.BtnEliminarViaje.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnEliminarViaje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEliminarViaje.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminarViaje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnEliminarViaje.Image = CType(resources.GetObject("BtnEliminarViaje.Image"), System.Drawing.Image)
        Me.BtnEliminarViaje.Location = New System.Drawing.Point(423, 38)
        Me.BtnEliminarViaje.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEliminarViaje.Name = "BtnEliminarViaje"
        Me.BtnEliminarViaje.Size = New System.Drawing.Size(40, 40)
        Me.BtnEliminarViaje.TabIndex = 6
        Me.BtnEliminarViaje.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminarViaje.UseVisualStyleBackColor = False
        '
        'BtnAregarViaje
        '
        Me.BtnAregarViaje.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAregarViaje.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAregarViaje.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAregarViaje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAregarViaje.Image = CType(resources.GetObject("BtnAregarViaje.Image"), System.Drawing.Image)
        Me.BtnAregarViaje.Location = New System.Drawing.Point(385, 38)
        Me.BtnAregarViaje.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnAregarViaje.Name = "BtnAregarViaje"
        Me.BtnAregarViaje.Size = New System.Drawing.Size(40, 40)
        Me.BtnAregarViaje.TabIndex = 5
        Me.BtnAregarViaje.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAregarViaje.UseVisualStyleBackColor = False
        '
        'DatosViajesReciba
        '
        Me.DatosViajesReciba.AllowUserToAddRows = False
        Me.DatosViajesReciba.AllowUserToDeleteRows = False
        Me.DatosViajesReciba.AllowUserToResizeColumns = False
        Me.DatosViajesReciba.AllowUserToResizeRows = False
        Me.DatosViajesReciba.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.DatosViajesReciba.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DatosViajesReciba.DefaultCellStyle = DataGridViewCellStyle18
        Me.DatosViajesReciba.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DatosViajesReciba.Location = New System.Drawing.Point(4, 89)
        Me.DatosViajesReciba.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosViajesReciba.MultiSelect = False
        Me.DatosViajesReciba.Name = "DatosViajesReciba"
        Me.DatosViajesReciba.ReadOnly = True
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DatosViajesReciba.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DatosViajesReciba.RowHeadersVisible = False
        Me.DatosViajesReciba.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosViajesReciba.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosViajesReciba.Size = New System.Drawing.Size(459, 166)
        Me.DatosViajesReciba.StandardTab = True
        Me.DatosViajesReciba.TabIndex = 1168
        Me.DatosViajesReciba.TabStop = False
        '
        'TxtNoViaje
        '
        Me.TxtNoViaje.BackColor = System.Drawing.Color.White
        Me.TxtNoViaje.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoViaje.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoViaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!)
        Me.TxtNoViaje.ForeColor = System.Drawing.Color.Black
        Me.TxtNoViaje.Location = New System.Drawing.Point(40, 57)
        Me.TxtNoViaje.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtNoViaje.Name = "TxtNoViaje"
        Me.TxtNoViaje.Size = New System.Drawing.Size(21, 23)
        Me.TxtNoViaje.TabIndex = 1325
        Me.TxtNoViaje.Text = "0"
        Me.TxtNoViaje.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmReciba2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1573, 847)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.LblAprovechados)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmReciba2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DatosReciba, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DatosBinsProceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DatosViajesReciba, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
