<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLotesReproceso2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLotesReproceso2))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtpzas = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLoteFiltros = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DTPFechaBusquedaFiltros = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtLibrasFiltros = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CmbFormulaFiltros = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblID = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LblBatch = New System.Windows.Forms.Label()
        Me.LblCodigo = New System.Windows.Forms.Label()
        Me.TxtLibrasAgregadas = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblLibrasBatchEnvasado = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.LblMerma = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtLibrasUtilizadas = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TxtLibrasPiezas = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.LblLibrasRemove = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtcantidad = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Datos_ReprocesoAgregado = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Datos_Reproceso = New System.Windows.Forms.DataGridView()
        Me.Txtmotivo = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.LblLibras = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.LblPzas = New System.Windows.Forms.Label()
        Me.ChkHabilitar = New System.Windows.Forms.CheckBox()
        Me.BtnLimpiar = New System.Windows.Forms.Button()
        Me.BtnBuscar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Datos_ReprocesoAgregado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(150, 445)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 1458
        Me.Label15.Text = "Piezas"
        '
        'txtpzas
        '
        Me.txtpzas.Location = New System.Drawing.Point(153, 464)
        Me.txtpzas.Name = "txtpzas"
        Me.txtpzas.Size = New System.Drawing.Size(57, 20)
        Me.txtpzas.TabIndex = 1457
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtLoteFiltros)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.DTPFechaBusquedaFiltros)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.TxtLibrasFiltros)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.CmbFormulaFiltros)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.LblID)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.LblBatch)
        Me.GroupBox1.Controls.Add(Me.LblCodigo)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(909, 84)
        Me.GroupBox1.TabIndex = 1456
        Me.GroupBox1.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(738, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(28, 13)
        Me.Label21.TabIndex = 1666
        Me.Label21.Text = "Lote"
        '
        'txtLoteFiltros
        '
        Me.txtLoteFiltros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoteFiltros.Location = New System.Drawing.Point(771, 53)
        Me.txtLoteFiltros.Name = "txtLoteFiltros"
        Me.txtLoteFiltros.Size = New System.Drawing.Size(132, 20)
        Me.txtLoteFiltros.TabIndex = 1665
        Me.txtLoteFiltros.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(761, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 1664
        Me.Label18.Text = "Fecha"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(559, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 1663
        Me.Label16.Text = "Libras"
        '
        'DTPFechaBusquedaFiltros
        '
        Me.DTPFechaBusquedaFiltros.Enabled = False
        Me.DTPFechaBusquedaFiltros.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaBusquedaFiltros.Location = New System.Drawing.Point(804, 27)
        Me.DTPFechaBusquedaFiltros.Name = "DTPFechaBusquedaFiltros"
        Me.DTPFechaBusquedaFiltros.Size = New System.Drawing.Size(100, 20)
        Me.DTPFechaBusquedaFiltros.TabIndex = 1418
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(279, 55)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 1662
        Me.Label17.Text = "Fórmula"
        '
        'TxtLibrasFiltros
        '
        Me.TxtLibrasFiltros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLibrasFiltros.Location = New System.Drawing.Point(600, 52)
        Me.TxtLibrasFiltros.Name = "TxtLibrasFiltros"
        Me.TxtLibrasFiltros.Size = New System.Drawing.Size(132, 20)
        Me.TxtLibrasFiltros.TabIndex = 1661
        Me.TxtLibrasFiltros.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(61, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 25)
        Me.Label13.TabIndex = 1417
        Me.Label13.Text = "LOTE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbFormulaFiltros
        '
        Me.CmbFormulaFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFormulaFiltros.FormattingEnabled = True
        Me.CmbFormulaFiltros.Location = New System.Drawing.Point(329, 52)
        Me.CmbFormulaFiltros.Name = "CmbFormulaFiltros"
        Me.CmbFormulaFiltros.Size = New System.Drawing.Size(224, 21)
        Me.CmbFormulaFiltros.TabIndex = 1660
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(252, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 14)
        Me.Label12.TabIndex = 1416
        Me.Label12.Text = "CODIGO PRESENTACION"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Visible = False
        '
        'LblID
        '
        Me.LblID.AutoSize = True
        Me.LblID.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblID.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblID.ForeColor = System.Drawing.Color.White
        Me.LblID.Location = New System.Drawing.Point(177, 22)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(43, 25)
        Me.LblID.TabIndex = 1415
        Me.LblID.Text = "-     "
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 22)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(155, 25)
        Me.Label28.TabIndex = 1414
        Me.Label28.Text = "ID MEZCLADORA"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBatch
        '
        Me.LblBatch.AutoSize = True
        Me.LblBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblBatch.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBatch.ForeColor = System.Drawing.Color.Black
        Me.LblBatch.Location = New System.Drawing.Point(177, 55)
        Me.LblBatch.Name = "LblBatch"
        Me.LblBatch.Size = New System.Drawing.Size(18, 25)
        Me.LblBatch.TabIndex = 1253
        Me.LblBatch.Text = "-"
        '
        'LblCodigo
        '
        Me.LblCodigo.AutoSize = True
        Me.LblCodigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblCodigo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblCodigo.ForeColor = System.Drawing.Color.Black
        Me.LblCodigo.Location = New System.Drawing.Point(390, 22)
        Me.LblCodigo.Name = "LblCodigo"
        Me.LblCodigo.Size = New System.Drawing.Size(13, 18)
        Me.LblCodigo.TabIndex = 1252
        Me.LblCodigo.Text = "-"
        Me.LblCodigo.Visible = False
        '
        'TxtLibrasAgregadas
        '
        Me.TxtLibrasAgregadas.AutoSize = True
        Me.TxtLibrasAgregadas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasAgregadas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasAgregadas.ForeColor = System.Drawing.Color.Red
        Me.TxtLibrasAgregadas.Location = New System.Drawing.Point(751, 557)
        Me.TxtLibrasAgregadas.Name = "TxtLibrasAgregadas"
        Me.TxtLibrasAgregadas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasAgregadas.TabIndex = 1455
        Me.TxtLibrasAgregadas.Text = "0"
        Me.TxtLibrasAgregadas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(744, 509)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 1454
        Me.Label1.Text = "LIBRAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(744, 522)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 14)
        Me.Label5.TabIndex = 1453
        Me.Label5.Text = "ADICIONADAS DE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(743, 536)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 14)
        Me.Label10.TabIndex = 1451
        Me.Label10.Text = "REPROCESO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(742, 523)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 14)
        Me.Label11.TabIndex = 1452
        Me.Label11.Text = "Enviadas a "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(637, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 14)
        Me.Label7.TabIndex = 1450
        Me.Label7.Text = "BATCH"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLibrasBatchEnvasado
        '
        Me.LblLibrasBatchEnvasado.AutoSize = True
        Me.LblLibrasBatchEnvasado.BackColor = System.Drawing.Color.White
        Me.LblLibrasBatchEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasBatchEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasBatchEnvasado.Location = New System.Drawing.Point(645, 467)
        Me.LblLibrasBatchEnvasado.Name = "LblLibrasBatchEnvasado"
        Me.LblLibrasBatchEnvasado.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasBatchEnvasado.TabIndex = 1449
        Me.LblLibrasBatchEnvasado.Text = "0"
        Me.LblLibrasBatchEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(637, 425)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(62, 14)
        Me.Label29.TabIndex = 1448
        Me.Label29.Text = "LIBRAS DE"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(746, 426)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(69, 14)
        Me.Label53.TabIndex = 1447
        Me.Label53.Text = "PRODUCTO "
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(645, 509)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 14)
        Me.Label52.TabIndex = 1446
        Me.Label52.Text = "LIBRAS"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMerma
        '
        Me.LblMerma.AutoSize = True
        Me.LblMerma.BackColor = System.Drawing.Color.White
        Me.LblMerma.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMerma.ForeColor = System.Drawing.Color.Black
        Me.LblMerma.Location = New System.Drawing.Point(753, 638)
        Me.LblMerma.Name = "LblMerma"
        Me.LblMerma.Size = New System.Drawing.Size(16, 18)
        Me.LblMerma.TabIndex = 1445
        Me.LblMerma.Text = "0"
        Me.LblMerma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(742, 594)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 14)
        Me.Label26.TabIndex = 1444
        Me.Label26.Text = "DIF (LB)"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasUtilizadas
        '
        Me.TxtLibrasUtilizadas.AutoSize = True
        Me.TxtLibrasUtilizadas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasUtilizadas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasUtilizadas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasUtilizadas.Location = New System.Drawing.Point(657, 641)
        Me.TxtLibrasUtilizadas.Name = "TxtLibrasUtilizadas"
        Me.TxtLibrasUtilizadas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasUtilizadas.TabIndex = 1443
        Me.TxtLibrasUtilizadas.Text = "0"
        Me.TxtLibrasUtilizadas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(652, 609)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 14)
        Me.Label14.TabIndex = 1442
        Me.Label14.Text = "TOTAL"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(645, 522)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 14)
        Me.Label8.TabIndex = 1441
        Me.Label8.Text = "ENVIADAS A"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(746, 440)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 14)
        Me.Label31.TabIndex = 1434
        Me.Label31.Text = "TERMINADO EN"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasPiezas
        '
        Me.TxtLibrasPiezas.AutoSize = True
        Me.TxtLibrasPiezas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasPiezas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasPiezas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasPiezas.Location = New System.Drawing.Point(751, 467)
        Me.TxtLibrasPiezas.Name = "TxtLibrasPiezas"
        Me.TxtLibrasPiezas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasPiezas.TabIndex = 1440
        Me.TxtLibrasPiezas.Text = "0"
        Me.TxtLibrasPiezas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(644, 536)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 14)
        Me.Label23.TabIndex = 1435
        Me.Label23.Text = "REPROCESO"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(746, 453)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 14)
        Me.Label9.TabIndex = 1439
        Me.Label9.Text = "LIBRAS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(643, 523)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 14)
        Me.Label20.TabIndex = 1436
        Me.Label20.Text = "Enviadas a "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(650, 622)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 14)
        Me.Label36.TabIndex = 1438
        Me.Label36.Text = "LIBRAS"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(651, 594)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 14)
        Me.Label37.TabIndex = 1437
        Me.Label37.Text = "PRODUCTO"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLibrasRemove
        '
        Me.LblLibrasRemove.AutoSize = True
        Me.LblLibrasRemove.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblLibrasRemove.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasRemove.Location = New System.Drawing.Point(649, 557)
        Me.LblLibrasRemove.Name = "LblLibrasRemove"
        Me.LblLibrasRemove.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasRemove.TabIndex = 1433
        Me.LblLibrasRemove.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(83, 445)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 1432
        Me.Label6.Text = "Libras"
        '
        'txtcantidad
        '
        Me.txtcantidad.Location = New System.Drawing.Point(86, 464)
        Me.txtcantidad.Name = "txtcantidad"
        Me.txtcantidad.Size = New System.Drawing.Size(57, 20)
        Me.txtcantidad.TabIndex = 1431
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel1.Controls.Add(Me.LblFolio)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(1190, 2)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(162, 51)
        Me.Panel1.TabIndex = 1430
        Me.Panel1.Visible = False
        '
        'LblFolio
        '
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.Color.Black
        Me.LblFolio.Location = New System.Drawing.Point(57, 31)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(13, 16)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "-"
        Me.LblFolio.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Folio Presentacion"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(54, 390)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(364, 25)
        Me.Label3.TabIndex = 1427
        Me.Label3.Text = "REPROCESO AGREGADO A MEZCLADORA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(251, 25)
        Me.Label2.TabIndex = 1426
        Me.Label2.Text = "REPROCESO SIN ADICIONAR"
        '
        'Datos_ReprocesoAgregado
        '
        Me.Datos_ReprocesoAgregado.AllowUserToAddRows = False
        Me.Datos_ReprocesoAgregado.AllowUserToDeleteRows = False
        Me.Datos_ReprocesoAgregado.AllowUserToOrderColumns = True
        Me.Datos_ReprocesoAgregado.AllowUserToResizeColumns = False
        Me.Datos_ReprocesoAgregado.AllowUserToResizeRows = False
        Me.Datos_ReprocesoAgregado.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_ReprocesoAgregado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_ReprocesoAgregado.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_ReprocesoAgregado.Location = New System.Drawing.Point(14, 494)
        Me.Datos_ReprocesoAgregado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_ReprocesoAgregado.MultiSelect = False
        Me.Datos_ReprocesoAgregado.Name = "Datos_ReprocesoAgregado"
        Me.Datos_ReprocesoAgregado.ReadOnly = True
        Me.Datos_ReprocesoAgregado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_ReprocesoAgregado.Size = New System.Drawing.Size(603, 137)
        Me.Datos_ReprocesoAgregado.StandardTab = True
        Me.Datos_ReprocesoAgregado.TabIndex = 1425
        Me.Datos_ReprocesoAgregado.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(1, 2)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(911, 51)
        Me.Panel2.TabIndex = 1424
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(363, 8)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(213, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Adicion de Reprocesos"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label87.Location = New System.Drawing.Point(55, 10)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(0, 21)
        Me.Label87.TabIndex = 1423
        '
        'Datos_Reproceso
        '
        Me.Datos_Reproceso.AllowUserToAddRows = False
        Me.Datos_Reproceso.AllowUserToDeleteRows = False
        Me.Datos_Reproceso.AllowUserToOrderColumns = True
        Me.Datos_Reproceso.AllowUserToResizeColumns = False
        Me.Datos_Reproceso.AllowUserToResizeRows = False
        Me.Datos_Reproceso.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_Reproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Reproceso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Reproceso.Location = New System.Drawing.Point(7, 174)
        Me.Datos_Reproceso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Reproceso.MultiSelect = False
        Me.Datos_Reproceso.Name = "Datos_Reproceso"
        Me.Datos_Reproceso.ReadOnly = True
        Me.Datos_Reproceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Reproceso.Size = New System.Drawing.Size(900, 212)
        Me.Datos_Reproceso.StandardTab = True
        Me.Datos_Reproceso.TabIndex = 1422
        Me.Datos_Reproceso.TabStop = False
        '
        'Txtmotivo
        '
        Me.Txtmotivo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txtmotivo.Enabled = False
        Me.Txtmotivo.Location = New System.Drawing.Point(216, 464)
        Me.Txtmotivo.Multiline = True
        Me.Txtmotivo.Name = "Txtmotivo"
        Me.Txtmotivo.Size = New System.Drawing.Size(189, 20)
        Me.Txtmotivo.TabIndex = 1459
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Turquoise
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(225, 648)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(41, 15)
        Me.Label58.TabIndex = 1658
        Me.Label58.Text = "Libras"
        '
        'LblLibras
        '
        Me.LblLibras.AutoSize = True
        Me.LblLibras.BackColor = System.Drawing.Color.White
        Me.LblLibras.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibras.ForeColor = System.Drawing.Color.Black
        Me.LblLibras.Location = New System.Drawing.Point(272, 648)
        Me.LblLibras.Name = "LblLibras"
        Me.LblLibras.Size = New System.Drawing.Size(14, 15)
        Me.LblLibras.TabIndex = 1659
        Me.LblLibras.Text = "0"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.Turquoise
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(325, 648)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(44, 15)
        Me.Label77.TabIndex = 1656
        Me.Label77.Text = "Piezas"
        '
        'LblPzas
        '
        Me.LblPzas.AutoSize = True
        Me.LblPzas.BackColor = System.Drawing.Color.White
        Me.LblPzas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPzas.ForeColor = System.Drawing.Color.Black
        Me.LblPzas.Location = New System.Drawing.Point(385, 648)
        Me.LblPzas.Name = "LblPzas"
        Me.LblPzas.Size = New System.Drawing.Size(14, 15)
        Me.LblPzas.TabIndex = 1657
        Me.LblPzas.Text = "0"
        '
        'ChkHabilitar
        '
        Me.ChkHabilitar.AutoSize = True
        Me.ChkHabilitar.Location = New System.Drawing.Point(658, 149)
        Me.ChkHabilitar.Name = "ChkHabilitar"
        Me.ChkHabilitar.Size = New System.Drawing.Size(167, 17)
        Me.ChkHabilitar.TabIndex = 1663
        Me.ChkHabilitar.Text = "Habilitar Búsqueda Por Fecha"
        Me.ChkHabilitar.UseVisualStyleBackColor = True
        '
        'BtnLimpiar
        '
        Me.BtnLimpiar.Image = CType(resources.GetObject("BtnLimpiar.Image"), System.Drawing.Image)
        Me.BtnLimpiar.Location = New System.Drawing.Point(872, 140)
        Me.BtnLimpiar.Name = "BtnLimpiar"
        Me.BtnLimpiar.Size = New System.Drawing.Size(35, 32)
        Me.BtnLimpiar.TabIndex = 1662
        Me.BtnLimpiar.UseVisualStyleBackColor = True
        '
        'BtnBuscar
        '
        Me.BtnBuscar.Image = CType(resources.GetObject("BtnBuscar.Image"), System.Drawing.Image)
        Me.BtnBuscar.Location = New System.Drawing.Point(831, 140)
        Me.BtnBuscar.Name = "BtnBuscar"
        Me.BtnBuscar.Size = New System.Drawing.Size(35, 32)
        Me.BtnBuscar.TabIndex = 1661
        Me.BtnBuscar.UseVisualStyleBackColor = True
        '
        'BtnQuitar
        '
        Me.BtnQuitar.BackColor = System.Drawing.Color.White
        Me.BtnQuitar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitar.Image = CType(resources.GetObject("BtnQuitar.Image"), System.Drawing.Image)
        Me.BtnQuitar.Location = New System.Drawing.Point(451, 446)
        Me.BtnQuitar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(35, 38)
        Me.BtnQuitar.TabIndex = 1429
        Me.BtnQuitar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitar.UseVisualStyleBackColor = False
        '
        'BtnAgregar
        '
        Me.BtnAgregar.BackColor = System.Drawing.Color.White
        Me.BtnAgregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregar.Image = CType(resources.GetObject("BtnAgregar.Image"), System.Drawing.Image)
        Me.BtnAgregar.Location = New System.Drawing.Point(414, 446)
        Me.BtnAgregar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(35, 38)
        Me.BtnAgregar.TabIndex = 1428
        Me.BtnAgregar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregar.UseVisualStyleBackColor = False
        '
        'FrmLotesReproceso2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(933, 695)
        Me.Controls.Add(Me.ChkHabilitar)
        Me.Controls.Add(Me.BtnLimpiar)
        Me.Controls.Add(Me.BtnBuscar)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.LblLibras)
        Me.Controls.Add(Me.Label77)
        Me.Controls.Add(Me.LblPzas)
        Me.Controls.Add(Me.Txtmotivo)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtpzas)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TxtLibrasAgregadas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LblLibrasBatchEnvasado)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.LblMerma)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TxtLibrasUtilizadas)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.TxtLibrasPiezas)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.LblLibrasRemove)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtcantidad)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnQuitar)
        Me.Controls.Add(Me.BtnAgregar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Datos_ReprocesoAgregado)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.Datos_Reproceso)
        Me.Name = "FrmLotesReproceso2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmLotesReproceso"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Datos_ReprocesoAgregado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnBuscar As System.Windows.Forms.Button
    Friend WithEvents BtnLimpiar As System.Windows.Forms.Button
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LblBatch As System.Windows.Forms.Label
    Friend WithEvents LblCodigo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
