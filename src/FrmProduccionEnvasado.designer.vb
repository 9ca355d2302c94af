Partial Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProduccionEnvasado))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPresentaciones = New System.Windows.Forms.TabPage()
        Me.PanelPresentaciones = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.CmbTipoFruta = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.BtnLotesAguacate = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CmbNoMezcladora = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TxtTMezclado = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Dtinillenado = New System.Windows.Forms.DateTimePicker()
        Me.DTFinllenado = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtAjusteAguacate = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BtnEliminarIngrediente = New System.Windows.Forms.Button()
        Me.BtnAgregarIngrediente = New System.Windows.Forms.Button()
        Me.DatosIngredientes = New System.Windows.Forms.DataGridView()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LblBatch = New System.Windows.Forms.TextBox()
        Me.TxtlibrasBatch = New System.Windows.Forms.TextBox()
        Me.DatosPresentaciones = New System.Windows.Forms.DataGridView()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.BtnPresentacion = New System.Windows.Forms.Button()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.TxtFormula = New System.Windows.Forms.TextBox()
        Me.BtnFormula = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupEncabezado = New System.Windows.Forms.GroupBox()
        Me.CmbPedido = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RadioButtonID = New System.Windows.Forms.RadioButton()
        Me.RadioButtonProduccion = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblPulpaUTotal = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LblAguacateULB = New System.Windows.Forms.Label()
        Me.LblRendSIng = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.LblRenCIng = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.LblFoliodestupado = New System.Windows.Forms.Label()
        Me.FechaProceso = New System.Windows.Forms.DateTimePicker()
        Me.LblTotalLbs = New System.Windows.Forms.Label()
        Me.TabIngredientes = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Resumen_Piezas = New System.Windows.Forms.DataGridView()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LblLibrasBatchEnvasado = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.LblMerma = New System.Windows.Forms.Label()
        Me.TxtReprocesoAgregado = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtReprocesoRemove = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TxtLibrasUtilizadas = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtLibrasPiezas = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblPzastotales = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.DTFechaEnvazado = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnPzasDesecho = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmbPresentacionPzas = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.BtnEnvRepro1 = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnenvrepro2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BtnReproceso2 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DTHInicio = New System.Windows.Forms.DateTimePicker()
        Me.DTHFin = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LblLoteEnvasado = New System.Windows.Forms.Label()
        Me.LblIDMezcladora = New System.Windows.Forms.Label()
        Me.LblIdFormula = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LblFormulaEnvasado = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Datos_PEnvasado = New System.Windows.Forms.DataGridView()
        Me.btnremovepzas = New System.Windows.Forms.Button()
        Me.Btnaddpiezas = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtNPiezasenvasado = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Lblpiezasmateriales = New System.Windows.Forms.Label()
        Me.Lblpresentacionmateriales = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DatosMateriales = New System.Windows.Forms.DataGridView()
        Me.TxtPulpaConservacion = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.BtnBuscarLoteAguacate = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FechaLotificacion = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPresentaciones.SuspendLayout()
        Me.PanelPresentaciones.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DatosIngredientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatosPresentaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupEncabezado.SuspendLayout()
        Me.TabIngredientes.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.Resumen_Piezas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Datos_PEnvasado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DatosMateriales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPresentaciones)
        Me.TabControl1.Controls.Add(Me.TabIngredientes)
        Me.TabControl1.Location = New System.Drawing.Point(5, 151)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1322, 765)
        Me.TabControl1.TabIndex = 1232
        '
        'TabPresentaciones
        '
        Me.TabPresentaciones.Controls.Add(Me.PanelPresentaciones)
        Me.TabPresentaciones.Location = New System.Drawing.Point(4, 22)
        Me.TabPresentaciones.Name = "TabPresentaciones"
        Me.TabPresentaciones.Size = New System.Drawing.Size(1314, 739)
        Me.TabPresentaciones.TabIndex = 2
        Me.TabPresentaciones.Text = "MEZCLADORAS"
        Me.TabPresentaciones.UseVisualStyleBackColor = True
        '
        'PanelPresentaciones
        '
        Me.PanelPresentaciones.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPresentaciones.Controls.Add(Me.Label53)
        Me.PanelPresentaciones.Controls.Add(Me.CmbTipoFruta)
        Me.PanelPresentaciones.Controls.Add(Me.Label50)
        Me.PanelPresentaciones.Controls.Add(Me.Label59)
        Me.PanelPresentaciones.Controls.Add(Me.Label58)
        Me.PanelPresentaciones.Controls.Add(Me.BtnLotesAguacate)
        Me.PanelPresentaciones.Controls.Add(Me.Label31)
        Me.PanelPresentaciones.Controls.Add(Me.CmbNoMezcladora)
        Me.PanelPresentaciones.Controls.Add(Me.Label51)
        Me.PanelPresentaciones.Controls.Add(Me.Label47)
        Me.PanelPresentaciones.Controls.Add(Me.Button6)
        Me.PanelPresentaciones.Controls.Add(Me.Label41)
        Me.PanelPresentaciones.Controls.Add(Me.Label43)
        Me.PanelPresentaciones.Controls.Add(Me.TxtTMezclado)
        Me.PanelPresentaciones.Controls.Add(Me.Label42)
        Me.PanelPresentaciones.Controls.Add(Me.Dtinillenado)
        Me.PanelPresentaciones.Controls.Add(Me.DTFinllenado)
        Me.PanelPresentaciones.Controls.Add(Me.Label12)
        Me.PanelPresentaciones.Controls.Add(Me.Label15)
        Me.PanelPresentaciones.Controls.Add(Me.Label22)
        Me.PanelPresentaciones.Controls.Add(Me.TxtAjusteAguacate)
        Me.PanelPresentaciones.Controls.Add(Me.GroupBox3)
        Me.PanelPresentaciones.Controls.Add(Me.Label49)
        Me.PanelPresentaciones.Controls.Add(Me.Label33)
        Me.PanelPresentaciones.Controls.Add(Me.LblBatch)
        Me.PanelPresentaciones.Controls.Add(Me.TxtlibrasBatch)
        Me.PanelPresentaciones.Controls.Add(Me.DatosPresentaciones)
        Me.PanelPresentaciones.Controls.Add(Me.Label16)
        Me.PanelPresentaciones.Controls.Add(Me.LblPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.Label19)
        Me.PanelPresentaciones.Controls.Add(Me.TxtCodigo)
        Me.PanelPresentaciones.Controls.Add(Me.BtnPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.BtnQuitarFormula)
        Me.PanelPresentaciones.Controls.Add(Me.BtnAgregarPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.TxtFormula)
        Me.PanelPresentaciones.Controls.Add(Me.BtnFormula)
        Me.PanelPresentaciones.Controls.Add(Me.Label4)
        Me.PanelPresentaciones.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelPresentaciones.ForeColor = System.Drawing.Color.Black
        Me.PanelPresentaciones.Location = New System.Drawing.Point(1, 31)
        Me.PanelPresentaciones.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.PanelPresentaciones.Name = "PanelPresentaciones"
        Me.PanelPresentaciones.Size = New System.Drawing.Size(1308, 770)
        Me.PanelPresentaciones.TabIndex = 1322
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(692, 51)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(85, 14)
        Me.Label53.TabIndex = 1381
        Me.Label53.Text = "TIPO DE FRUTA"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbTipoFruta
        '
        Me.CmbTipoFruta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoFruta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbTipoFruta.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTipoFruta.FormattingEnabled = True
        Me.CmbTipoFruta.Items.AddRange(New Object() {"CONVENCIONAL", "ORGÁNICO"})
        Me.CmbTipoFruta.Location = New System.Drawing.Point(689, 68)
        Me.CmbTipoFruta.Name = "CmbTipoFruta"
        Me.CmbTipoFruta.Size = New System.Drawing.Size(141, 23)
        Me.CmbTipoFruta.TabIndex = 1380
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(603, 53)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(83, 14)
        Me.Label50.TabIndex = 1379
        Me.Label50.Text = "MEZCLADORA"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(997, 40)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(73, 14)
        Me.Label59.TabIndex = 1378
        Me.Label59.Text = "AGUACATE"
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(997, 26)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(64, 14)
        Me.Label58.TabIndex = 1377
        Me.Label58.Text = "LOTES"
        '
        'BtnLotesAguacate
        '
        Me.BtnLotesAguacate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnLotesAguacate.Image = CType(resources.GetObject("BtnLotesAguacate.Image"), System.Drawing.Image)
        Me.BtnLotesAguacate.Location = New System.Drawing.Point(1000, 52)
        Me.BtnLotesAguacate.Name = "BtnLotesAguacate"
        Me.BtnLotesAguacate.Size = New System.Drawing.Size(41, 40)
        Me.BtnLotesAguacate.TabIndex = 1328
        Me.BtnLotesAguacate.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(603, 36)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(28, 14)
        Me.Label31.TabIndex = 1376
        Me.Label31.Text = "NO. "
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbNoMezcladora
        '
        Me.CmbNoMezcladora.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbNoMezcladora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbNoMezcladora.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbNoMezcladora.FormattingEnabled = True
        Me.CmbNoMezcladora.Items.AddRange(New Object() {"01", "02", "03", "04", "NA"})
        Me.CmbNoMezcladora.Location = New System.Drawing.Point(606, 70)
        Me.CmbNoMezcladora.Name = "CmbNoMezcladora"
        Me.CmbNoMezcladora.Size = New System.Drawing.Size(69, 23)
        Me.CmbNoMezcladora.TabIndex = 8
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Location = New System.Drawing.Point(49, 39)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(83, 14)
        Me.Label51.TabIndex = 1374
        Me.Label51.Text = "MEZCLADORA"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(934, 29)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(64, 14)
        Me.Label47.TabIndex = 1373
        Me.Label47.Text = "TIEMPOS"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Button6.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(937, 55)
        Me.Button6.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(35, 38)
        Me.Button6.TabIndex = 1365
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(934, 43)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 14)
        Me.Label41.TabIndex = 1366
        Me.Label41.Text = "AD. ING."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(501, 53)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(35, 14)
        Me.Label43.TabIndex = 1372
        Me.Label43.Text = "(MIN)"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtTMezclado
        '
        Me.TxtTMezclado.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.TxtTMezclado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTMezclado.ForeColor = System.Drawing.Color.Black
        Me.TxtTMezclado.Location = New System.Drawing.Point(504, 72)
        Me.TxtTMezclado.Name = "TxtTMezclado"
        Me.TxtTMezclado.Size = New System.Drawing.Size(62, 21)
        Me.TxtTMezclado.TabIndex = 7
        Me.TxtTMezclado.Text = "0"
        Me.TxtTMezclado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(501, 36)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(85, 14)
        Me.Label42.TabIndex = 1370
        Me.Label42.Text = "TIEMPO MEZC."
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Dtinillenado
        '
        Me.Dtinillenado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.Dtinillenado.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtinillenado.Location = New System.Drawing.Point(271, 70)
        Me.Dtinillenado.Name = "Dtinillenado"
        Me.Dtinillenado.ShowUpDown = True
        Me.Dtinillenado.Size = New System.Drawing.Size(71, 24)
        Me.Dtinillenado.TabIndex = 5
        '
        'DTFinllenado
        '
        Me.DTFinllenado.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFinllenado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFinllenado.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTFinllenado.Location = New System.Drawing.Point(383, 70)
        Me.DTFinllenado.Name = "DTFinllenado"
        Me.DTFinllenado.ShowUpDown = True
        Me.DTFinllenado.Size = New System.Drawing.Size(70, 24)
        Me.DTFinllenado.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(380, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 14)
        Me.Label12.TabIndex = 1369
        Me.Label12.Text = "FIN LLENADO"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(268, 53)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 14)
        Me.Label15.TabIndex = 1368
        Me.Label15.Text = "INICIO LLENADO"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(139, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 14)
        Me.Label22.TabIndex = 1323
        Me.Label22.Text = "AJUSTE  (LB)"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAjusteAguacate
        '
        Me.TxtAjusteAguacate.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.TxtAjusteAguacate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAjusteAguacate.Location = New System.Drawing.Point(142, 70)
        Me.TxtAjusteAguacate.Name = "TxtAjusteAguacate"
        Me.TxtAjusteAguacate.Size = New System.Drawing.Size(71, 21)
        Me.TxtAjusteAguacate.TabIndex = 4
        Me.TxtAjusteAguacate.Text = "0"
        Me.TxtAjusteAguacate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.BtnEliminarIngrediente)
        Me.GroupBox3.Controls.Add(Me.BtnAgregarIngrediente)
        Me.GroupBox3.Controls.Add(Me.DatosIngredientes)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(1, 419)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1329, 348)
        Me.GroupBox3.TabIndex = 1320
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "INGREDIENTES"
        '
        'BtnEliminarIngrediente
        '
        Me.BtnEliminarIngrediente.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnEliminarIngrediente.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminarIngrediente.ForeColor = System.Drawing.Color.White
        Me.BtnEliminarIngrediente.Image = CType(resources.GetObject("BtnEliminarIngrediente.Image"), System.Drawing.Image)
        Me.BtnEliminarIngrediente.Location = New System.Drawing.Point(1162, -4)
        Me.BtnEliminarIngrediente.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEliminarIngrediente.Name = "BtnEliminarIngrediente"
        Me.BtnEliminarIngrediente.Size = New System.Drawing.Size(38, 39)
        Me.BtnEliminarIngrediente.TabIndex = 1367
        Me.BtnEliminarIngrediente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminarIngrediente.UseVisualStyleBackColor = True
        Me.BtnEliminarIngrediente.Visible = False
        '
        'BtnAgregarIngrediente
        '
        Me.BtnAgregarIngrediente.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnAgregarIngrediente.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarIngrediente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarIngrediente.Image = CType(resources.GetObject("BtnAgregarIngrediente.Image"), System.Drawing.Image)
        Me.BtnAgregarIngrediente.Location = New System.Drawing.Point(1226, -4)
        Me.BtnAgregarIngrediente.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarIngrediente.Name = "BtnAgregarIngrediente"
        Me.BtnAgregarIngrediente.Size = New System.Drawing.Size(38, 39)
        Me.BtnAgregarIngrediente.TabIndex = 1366
        Me.BtnAgregarIngrediente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAgregarIngrediente.UseVisualStyleBackColor = True
        '
        'DatosIngredientes
        '
        Me.DatosIngredientes.AllowUserToAddRows = False
        Me.DatosIngredientes.AllowUserToDeleteRows = False
        Me.DatosIngredientes.AllowUserToResizeRows = False
        Me.DatosIngredientes.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosIngredientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosIngredientes.Location = New System.Drawing.Point(-1, 37)
        Me.DatosIngredientes.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosIngredientes.MultiSelect = False
        Me.DatosIngredientes.Name = "DatosIngredientes"
        Me.DatosIngredientes.RowHeadersVisible = False
        Me.DatosIngredientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosIngredientes.Size = New System.Drawing.Size(1309, 270)
        Me.DatosIngredientes.StandardTab = True
        Me.DatosIngredientes.TabIndex = 1172
        Me.DatosIngredientes.TabStop = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(664, 11)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(135, 14)
        Me.Label49.TabIndex = 1307
        Me.Label49.Text = "NOMBRE PRESENTACION"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label49.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(49, 53)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 14)
        Me.Label33.TabIndex = 1285
        Me.Label33.Text = "(LB)"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBatch
        '
        Me.LblBatch.BackColor = System.Drawing.Color.Turquoise
        Me.LblBatch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBatch.ForeColor = System.Drawing.Color.Black
        Me.LblBatch.Location = New System.Drawing.Point(1158, 6)
        Me.LblBatch.Name = "LblBatch"
        Me.LblBatch.Size = New System.Drawing.Size(122, 26)
        Me.LblBatch.TabIndex = 2
        Me.LblBatch.Text = "0"
        Me.LblBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtlibrasBatch
        '
        Me.TxtlibrasBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.TxtlibrasBatch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtlibrasBatch.Location = New System.Drawing.Point(52, 70)
        Me.TxtlibrasBatch.Name = "TxtlibrasBatch"
        Me.TxtlibrasBatch.Size = New System.Drawing.Size(62, 21)
        Me.TxtlibrasBatch.TabIndex = 3
        Me.TxtlibrasBatch.Text = "0"
        Me.TxtlibrasBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DatosPresentaciones
        '
        Me.DatosPresentaciones.AllowUserToAddRows = False
        Me.DatosPresentaciones.AllowUserToDeleteRows = False
        Me.DatosPresentaciones.AllowUserToResizeRows = False
        Me.DatosPresentaciones.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosPresentaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosPresentaciones.Location = New System.Drawing.Point(3, 101)
        Me.DatosPresentaciones.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosPresentaciones.MultiSelect = False
        Me.DatosPresentaciones.Name = "DatosPresentaciones"
        Me.DatosPresentaciones.RowHeadersVisible = False
        Me.DatosPresentaciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosPresentaciones.Size = New System.Drawing.Size(1313, 315)
        Me.DatosPresentaciones.StandardTab = True
        Me.DatosPresentaciones.TabIndex = 1257
        Me.DatosPresentaciones.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(1069, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 19)
        Me.Label16.TabIndex = 1255
        Me.Label16.Text = "No. LOTE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPresentacion
        '
        Me.LblPresentacion.AutoSize = True
        Me.LblPresentacion.BackColor = System.Drawing.Color.Silver
        Me.LblPresentacion.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPresentacion.ForeColor = System.Drawing.Color.Black
        Me.LblPresentacion.Location = New System.Drawing.Point(805, 9)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(0, 18)
        Me.LblPresentacion.TabIndex = 1254
        Me.LblPresentacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblPresentacion.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(324, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 14)
        Me.Label19.TabIndex = 1253
        Me.Label19.Text = "CODIGO PRESENTACION"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Visible = False
        '
        'TxtCodigo
        '
        Me.TxtCodigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtCodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCodigo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCodigo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodigo.Location = New System.Drawing.Point(460, 9)
        Me.TxtCodigo.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtCodigo.Name = "TxtCodigo"
        Me.TxtCodigo.ReadOnly = True
        Me.TxtCodigo.Size = New System.Drawing.Size(159, 21)
        Me.TxtCodigo.TabIndex = 1252
        Me.TxtCodigo.TabStop = False
        Me.TxtCodigo.Visible = False
        '
        'BtnPresentacion
        '
        Me.BtnPresentacion.BackColor = System.Drawing.Color.White
        Me.BtnPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnPresentacion.Image = CType(resources.GetObject("BtnPresentacion.Image"), System.Drawing.Image)
        Me.BtnPresentacion.Location = New System.Drawing.Point(617, 6)
        Me.BtnPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnPresentacion.Name = "BtnPresentacion"
        Me.BtnPresentacion.Size = New System.Drawing.Size(27, 24)
        Me.BtnPresentacion.TabIndex = 1
        Me.BtnPresentacion.UseVisualStyleBackColor = False
        Me.BtnPresentacion.Visible = False
        '
        'BtnQuitarFormula
        '
        Me.BtnQuitarFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnQuitarFormula.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarFormula.Image = CType(resources.GetObject("BtnQuitarFormula.Image"), System.Drawing.Image)
        Me.BtnQuitarFormula.Location = New System.Drawing.Point(874, 55)
        Me.BtnQuitarFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitarFormula.Name = "BtnQuitarFormula"
        Me.BtnQuitarFormula.Size = New System.Drawing.Size(35, 38)
        Me.BtnQuitarFormula.TabIndex = 1246
        Me.BtnQuitarFormula.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitarFormula.UseVisualStyleBackColor = False
        '
        'BtnAgregarPresentacion
        '
        Me.BtnAgregarPresentacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAgregarPresentacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregarPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarPresentacion.Image = CType(resources.GetObject("BtnAgregarPresentacion.Image"), System.Drawing.Image)
        Me.BtnAgregarPresentacion.Location = New System.Drawing.Point(838, 55)
        Me.BtnAgregarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarPresentacion.Name = "BtnAgregarPresentacion"
        Me.BtnAgregarPresentacion.Size = New System.Drawing.Size(35, 38)
        Me.BtnAgregarPresentacion.TabIndex = 9
        Me.BtnAgregarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarPresentacion.UseVisualStyleBackColor = False
        '
        'TxtFormula
        '
        Me.TxtFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFormula.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFormula.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFormula.Location = New System.Drawing.Point(71, 8)
        Me.TxtFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtFormula.Name = "TxtFormula"
        Me.TxtFormula.ReadOnly = True
        Me.TxtFormula.Size = New System.Drawing.Size(208, 21)
        Me.TxtFormula.TabIndex = 1163
        Me.TxtFormula.TabStop = False
        '
        'BtnFormula
        '
        Me.BtnFormula.BackColor = System.Drawing.Color.White
        Me.BtnFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnFormula.Image = CType(resources.GetObject("BtnFormula.Image"), System.Drawing.Image)
        Me.BtnFormula.Location = New System.Drawing.Point(282, 3)
        Me.BtnFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnFormula.Name = "BtnFormula"
        Me.BtnFormula.Size = New System.Drawing.Size(30, 30)
        Me.BtnFormula.TabIndex = 0
        Me.BtnFormula.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(12, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 14)
        Me.Label4.TabIndex = 1164
        Me.Label4.Text = "FORMULA"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupEncabezado
        '
        Me.GroupEncabezado.BackColor = System.Drawing.SystemColors.Control
        Me.GroupEncabezado.Controls.Add(Me.CmbPedido)
        Me.GroupEncabezado.Controls.Add(Me.Button1)
        Me.GroupEncabezado.Controls.Add(Me.RadioButtonID)
        Me.GroupEncabezado.Controls.Add(Me.RadioButtonProduccion)
        Me.GroupEncabezado.Controls.Add(Me.Label10)
        Me.GroupEncabezado.Controls.Add(Me.LblPulpaUTotal)
        Me.GroupEncabezado.Controls.Add(Me.Label39)
        Me.GroupEncabezado.Controls.Add(Me.Label27)
        Me.GroupEncabezado.Controls.Add(Me.LblAguacateULB)
        Me.GroupEncabezado.Controls.Add(Me.LblRendSIng)
        Me.GroupEncabezado.Controls.Add(Me.Label77)
        Me.GroupEncabezado.Controls.Add(Me.Label78)
        Me.GroupEncabezado.Controls.Add(Me.LblRenCIng)
        Me.GroupEncabezado.Controls.Add(Me.Label45)
        Me.GroupEncabezado.Controls.Add(Me.Label46)
        Me.GroupEncabezado.Controls.Add(Me.LblFoliodestupado)
        Me.GroupEncabezado.Controls.Add(Me.FechaProceso)
        Me.GroupEncabezado.Controls.Add(Me.LblTotalLbs)
        Me.GroupEncabezado.ForeColor = System.Drawing.Color.Black
        Me.GroupEncabezado.Location = New System.Drawing.Point(6, 98)
        Me.GroupEncabezado.Name = "GroupEncabezado"
        Me.GroupEncabezado.Size = New System.Drawing.Size(1066, 77)
        Me.GroupEncabezado.TabIndex = 1325
        Me.GroupEncabezado.TabStop = False
        Me.GroupEncabezado.Text = "DATOS LOTE AGUACATE"
        '
        'CmbPedido
        '
        Me.CmbPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPedido.Location = New System.Drawing.Point(610, 17)
        Me.CmbPedido.Name = "CmbPedido"
        Me.CmbPedido.Size = New System.Drawing.Size(180, 21)
        Me.CmbPedido.TabIndex = 1326
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(2, 47)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 25)
        Me.Button1.TabIndex = 1352
        Me.Button1.Text = "PRINCIPAL"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'RadioButtonID
        '
        Me.RadioButtonID.AutoSize = True
        Me.RadioButtonID.ForeColor = System.Drawing.Color.Black
        Me.RadioButtonID.Location = New System.Drawing.Point(548, 19)
        Me.RadioButtonID.Name = "RadioButtonID"
        Me.RadioButtonID.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonID.TabIndex = 1355
        Me.RadioButtonID.TabStop = True
        Me.RadioButtonID.Text = "I + D"
        Me.RadioButtonID.UseVisualStyleBackColor = True
        '
        'RadioButtonProduccion
        '
        Me.RadioButtonProduccion.AutoSize = True
        Me.RadioButtonProduccion.ForeColor = System.Drawing.Color.Black
        Me.RadioButtonProduccion.Location = New System.Drawing.Point(466, 19)
        Me.RadioButtonProduccion.Name = "RadioButtonProduccion"
        Me.RadioButtonProduccion.Size = New System.Drawing.Size(79, 17)
        Me.RadioButtonProduccion.TabIndex = 1354
        Me.RadioButtonProduccion.TabStop = True
        Me.RadioButtonProduccion.Text = "Producción"
        Me.RadioButtonProduccion.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(388, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 20)
        Me.Label10.TabIndex = 1353
        Me.Label10.Text = "Proceso de:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPulpaUTotal
        '
        Me.LblPulpaUTotal.AutoSize = True
        Me.LblPulpaUTotal.BackColor = System.Drawing.Color.White
        Me.LblPulpaUTotal.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPulpaUTotal.ForeColor = System.Drawing.Color.Black
        Me.LblPulpaUTotal.Location = New System.Drawing.Point(1092, 20)
        Me.LblPulpaUTotal.Name = "LblPulpaUTotal"
        Me.LblPulpaUTotal.Size = New System.Drawing.Size(16, 20)
        Me.LblPulpaUTotal.TabIndex = 1350
        Me.LblPulpaUTotal.Text = "0"
        Me.LblPulpaUTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblPulpaUTotal.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(139, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(108, 20)
        Me.Label39.TabIndex = 1348
        Me.Label39.Text = "Fecha Destupado"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(3, 17)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 20)
        Me.Label27.TabIndex = 1347
        Me.Label27.Text = "Folio Destupado"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAguacateULB
        '
        Me.LblAguacateULB.AutoSize = True
        Me.LblAguacateULB.BackColor = System.Drawing.Color.White
        Me.LblAguacateULB.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAguacateULB.ForeColor = System.Drawing.Color.Black
        Me.LblAguacateULB.Location = New System.Drawing.Point(1092, 46)
        Me.LblAguacateULB.Name = "LblAguacateULB"
        Me.LblAguacateULB.Size = New System.Drawing.Size(16, 20)
        Me.LblAguacateULB.TabIndex = 1345
        Me.LblAguacateULB.Text = "0"
        Me.LblAguacateULB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblAguacateULB.Visible = False
        '
        'LblRendSIng
        '
        Me.LblRendSIng.AutoSize = True
        Me.LblRendSIng.BackColor = System.Drawing.Color.White
        Me.LblRendSIng.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRendSIng.ForeColor = System.Drawing.Color.Black
        Me.LblRendSIng.Location = New System.Drawing.Point(1288, 16)
        Me.LblRendSIng.Name = "LblRendSIng"
        Me.LblRendSIng.Size = New System.Drawing.Size(16, 20)
        Me.LblRendSIng.TabIndex = 1343
        Me.LblRendSIng.Text = "0"
        Me.LblRendSIng.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblRendSIng.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(1319, 24)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(20, 20)
        Me.Label77.TabIndex = 1342
        Me.Label77.Text = "%"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label77.Visible = False
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(1121, 13)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(170, 20)
        Me.Label78.TabIndex = 1341
        Me.Label78.Text = "Rendimiento sin Ingredientes"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label78.Visible = False
        '
        'LblRenCIng
        '
        Me.LblRenCIng.AutoSize = True
        Me.LblRenCIng.BackColor = System.Drawing.Color.White
        Me.LblRenCIng.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRenCIng.ForeColor = System.Drawing.Color.Black
        Me.LblRenCIng.Location = New System.Drawing.Point(1272, 39)
        Me.LblRenCIng.Name = "LblRenCIng"
        Me.LblRenCIng.Size = New System.Drawing.Size(16, 20)
        Me.LblRenCIng.TabIndex = 1340
        Me.LblRenCIng.Text = "0"
        Me.LblRenCIng.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblRenCIng.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(1294, 38)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(20, 20)
        Me.Label45.TabIndex = 1339
        Me.Label45.Text = "%"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label45.Visible = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(1107, 33)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(175, 20)
        Me.Label46.TabIndex = 1338
        Me.Label46.Text = "Rendimiento con Ingredientes"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label46.Visible = False
        '
        'LblFoliodestupado
        '
        Me.LblFoliodestupado.AutoSize = True
        Me.LblFoliodestupado.BackColor = System.Drawing.Color.White
        Me.LblFoliodestupado.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblFoliodestupado.ForeColor = System.Drawing.Color.Black
        Me.LblFoliodestupado.Location = New System.Drawing.Point(104, 17)
        Me.LblFoliodestupado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFoliodestupado.Name = "LblFoliodestupado"
        Me.LblFoliodestupado.Size = New System.Drawing.Size(13, 20)
        Me.LblFoliodestupado.TabIndex = 1316
        Me.LblFoliodestupado.Text = "-"
        '
        'FechaProceso
        '
        Me.FechaProceso.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaProceso.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaProceso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaProceso.Location = New System.Drawing.Point(250, 15)
        Me.FechaProceso.Name = "FechaProceso"
        Me.FechaProceso.Size = New System.Drawing.Size(115, 24)
        Me.FechaProceso.TabIndex = 1315
        '
        'LblTotalLbs
        '
        Me.LblTotalLbs.AutoSize = True
        Me.LblTotalLbs.BackColor = System.Drawing.Color.White
        Me.LblTotalLbs.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblTotalLbs.ForeColor = System.Drawing.Color.Black
        Me.LblTotalLbs.Location = New System.Drawing.Point(1092, -4)
        Me.LblTotalLbs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTotalLbs.Name = "LblTotalLbs"
        Me.LblTotalLbs.Size = New System.Drawing.Size(16, 20)
        Me.LblTotalLbs.TabIndex = 1308
        Me.LblTotalLbs.Text = "0"
        Me.LblTotalLbs.Visible = False
        '
        'TabIngredientes
        '
        Me.TabIngredientes.Controls.Add(Me.GroupBox8)
        Me.TabIngredientes.Controls.Add(Me.GroupBox7)
        Me.TabIngredientes.Controls.Add(Me.DTFechaEnvazado)
        Me.TabIngredientes.Controls.Add(Me.Label44)
        Me.TabIngredientes.Controls.Add(Me.GroupBox6)
        Me.TabIngredientes.Controls.Add(Me.CmbPresentacionPzas)
        Me.TabIngredientes.Controls.Add(Me.Label38)
        Me.TabIngredientes.Controls.Add(Me.GroupBox5)
        Me.TabIngredientes.Controls.Add(Me.GroupBox1)
        Me.TabIngredientes.Controls.Add(Me.GroupBox4)
        Me.TabIngredientes.Controls.Add(Me.LblLoteEnvasado)
        Me.TabIngredientes.Controls.Add(Me.LblIDMezcladora)
        Me.TabIngredientes.Controls.Add(Me.LblIdFormula)
        Me.TabIngredientes.Controls.Add(Me.Label28)
        Me.TabIngredientes.Controls.Add(Me.Label17)
        Me.TabIngredientes.Controls.Add(Me.Label18)
        Me.TabIngredientes.Controls.Add(Me.LblFormulaEnvasado)
        Me.TabIngredientes.Controls.Add(Me.Label25)
        Me.TabIngredientes.Controls.Add(Me.Datos_PEnvasado)
        Me.TabIngredientes.Controls.Add(Me.btnremovepzas)
        Me.TabIngredientes.Controls.Add(Me.Btnaddpiezas)
        Me.TabIngredientes.Controls.Add(Me.Label2)
        Me.TabIngredientes.Controls.Add(Me.TxtNPiezasenvasado)
        Me.TabIngredientes.Controls.Add(Me.GroupBox2)
        Me.TabIngredientes.Location = New System.Drawing.Point(4, 22)
        Me.TabIngredientes.Name = "TabIngredientes"
        Me.TabIngredientes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabIngredientes.Size = New System.Drawing.Size(1314, 739)
        Me.TabIngredientes.TabIndex = 1
        Me.TabIngredientes.Text = "ENVASADO"
        Me.TabIngredientes.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.Resumen_Piezas)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(927, 96)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(377, 311)
        Me.GroupBox8.TabIndex = 1395
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "RESUMEN DE PIEZAS POR PRESENTACION"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label54.Location = New System.Drawing.Point(-182, 1)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(57, 14)
        Me.Label54.TabIndex = 1177
        Me.Label54.Text = "Producto"
        '
        'Resumen_Piezas
        '
        Me.Resumen_Piezas.AllowUserToAddRows = False
        Me.Resumen_Piezas.AllowUserToDeleteRows = False
        Me.Resumen_Piezas.AllowUserToResizeColumns = False
        Me.Resumen_Piezas.AllowUserToResizeRows = False
        Me.Resumen_Piezas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.Resumen_Piezas.BackgroundColor = System.Drawing.Color.Gray
        Me.Resumen_Piezas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Resumen_Piezas.Location = New System.Drawing.Point(6, 22)
        Me.Resumen_Piezas.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Resumen_Piezas.MultiSelect = False
        Me.Resumen_Piezas.Name = "Resumen_Piezas"
        Me.Resumen_Piezas.RowHeadersVisible = False
        Me.Resumen_Piezas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Resumen_Piezas.Size = New System.Drawing.Size(365, 282)
        Me.Resumen_Piezas.StandardTab = True
        Me.Resumen_Piezas.TabIndex = 1172
        Me.Resumen_Piezas.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.LblLibrasBatchEnvasado)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.LblMerma)
        Me.GroupBox7.Controls.Add(Me.TxtReprocesoAgregado)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.TxtReprocesoRemove)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.TxtLibrasUtilizadas)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.TxtLibrasPiezas)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.LblPzastotales)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.Label61)
        Me.GroupBox7.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(768, 413)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(530, 329)
        Me.GroupBox7.TabIndex = 1394
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Resumen de Operaciones"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.LightBlue
        Me.Label26.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(16, 225)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(158, 22)
        Me.Label26.TabIndex = 1328
        Me.Label26.Text = "Lbs Mezcladora"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLibrasBatchEnvasado
        '
        Me.LblLibrasBatchEnvasado.AutoSize = True
        Me.LblLibrasBatchEnvasado.BackColor = System.Drawing.Color.White
        Me.LblLibrasBatchEnvasado.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasBatchEnvasado.ForeColor = System.Drawing.Color.SeaGreen
        Me.LblLibrasBatchEnvasado.Location = New System.Drawing.Point(65, 275)
        Me.LblLibrasBatchEnvasado.Name = "LblLibrasBatchEnvasado"
        Me.LblLibrasBatchEnvasado.Size = New System.Drawing.Size(26, 29)
        Me.LblLibrasBatchEnvasado.TabIndex = 1336
        Me.LblLibrasBatchEnvasado.Text = "0"
        Me.LblLibrasBatchEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.LightBlue
        Me.Label14.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(410, 249)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 22)
        Me.Label14.TabIndex = 1338
        Me.Label14.Text = " +/-"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.LightBlue
        Me.Label36.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(367, 225)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(144, 22)
        Me.Label36.TabIndex = 1339
        Me.Label36.Text = "Lbs Diferencia"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMerma
        '
        Me.LblMerma.AutoSize = True
        Me.LblMerma.BackColor = System.Drawing.Color.White
        Me.LblMerma.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMerma.ForeColor = System.Drawing.Color.Black
        Me.LblMerma.Location = New System.Drawing.Point(402, 275)
        Me.LblMerma.Name = "LblMerma"
        Me.LblMerma.Size = New System.Drawing.Size(26, 29)
        Me.LblMerma.TabIndex = 1340
        Me.LblMerma.Text = "0"
        Me.LblMerma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtReprocesoAgregado
        '
        Me.TxtReprocesoAgregado.AutoSize = True
        Me.TxtReprocesoAgregado.BackColor = System.Drawing.Color.Transparent
        Me.TxtReprocesoAgregado.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReprocesoAgregado.ForeColor = System.Drawing.Color.Black
        Me.TxtReprocesoAgregado.Location = New System.Drawing.Point(428, 148)
        Me.TxtReprocesoAgregado.Name = "TxtReprocesoAgregado"
        Me.TxtReprocesoAgregado.Size = New System.Drawing.Size(26, 29)
        Me.TxtReprocesoAgregado.TabIndex = 1388
        Me.TxtReprocesoAgregado.Text = "0"
        Me.TxtReprocesoAgregado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightBlue
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(277, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 22)
        Me.Label5.TabIndex = 1387
        Me.Label5.Text = "Lbs Reproceso"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.LightBlue
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(280, 158)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 22)
        Me.Label7.TabIndex = 1386
        Me.Label7.Text = "Agregado"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtReprocesoRemove
        '
        Me.TxtReprocesoRemove.AutoSize = True
        Me.TxtReprocesoRemove.BackColor = System.Drawing.Color.Transparent
        Me.TxtReprocesoRemove.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReprocesoRemove.ForeColor = System.Drawing.Color.Black
        Me.TxtReprocesoRemove.Location = New System.Drawing.Point(170, 148)
        Me.TxtReprocesoRemove.Name = "TxtReprocesoRemove"
        Me.TxtReprocesoRemove.Size = New System.Drawing.Size(26, 29)
        Me.TxtReprocesoRemove.TabIndex = 1362
        Me.TxtReprocesoRemove.Text = "0"
        Me.TxtReprocesoRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.LightBlue
        Me.Label23.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(17, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(151, 22)
        Me.Label23.TabIndex = 1361
        Me.Label23.Text = "Lbs Reproceso"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.LightBlue
        Me.Label20.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(18, 163)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 22)
        Me.Label20.TabIndex = 1360
        Me.Label20.Text = "Enviado:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.LightBlue
        Me.Label52.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(234, 245)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(50, 22)
        Me.Label52.TabIndex = 1329
        Me.Label52.Text = "total"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasUtilizadas
        '
        Me.TxtLibrasUtilizadas.AutoSize = True
        Me.TxtLibrasUtilizadas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasUtilizadas.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasUtilizadas.ForeColor = System.Drawing.Color.SeaGreen
        Me.TxtLibrasUtilizadas.Location = New System.Drawing.Point(233, 275)
        Me.TxtLibrasUtilizadas.Name = "TxtLibrasUtilizadas"
        Me.TxtLibrasUtilizadas.Size = New System.Drawing.Size(26, 29)
        Me.TxtLibrasUtilizadas.TabIndex = 1335
        Me.TxtLibrasUtilizadas.Text = "0"
        Me.TxtLibrasUtilizadas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.LightBlue
        Me.Label37.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(196, 225)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(138, 22)
        Me.Label37.TabIndex = 1327
        Me.Label37.Text = "Lbs utilizadas"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasPiezas
        '
        Me.TxtLibrasPiezas.AutoSize = True
        Me.TxtLibrasPiezas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasPiezas.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasPiezas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasPiezas.Location = New System.Drawing.Point(413, 51)
        Me.TxtLibrasPiezas.Name = "TxtLibrasPiezas"
        Me.TxtLibrasPiezas.Size = New System.Drawing.Size(26, 29)
        Me.TxtLibrasPiezas.TabIndex = 1332
        Me.TxtLibrasPiezas.Text = "0"
        Me.TxtLibrasPiezas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.LightBlue
        Me.Label21.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(280, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(127, 22)
        Me.Label21.TabIndex = 1339
        Me.Label21.Text = "Libras Total:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPzastotales
        '
        Me.LblPzastotales.AutoSize = True
        Me.LblPzastotales.BackColor = System.Drawing.Color.White
        Me.LblPzastotales.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPzastotales.ForeColor = System.Drawing.Color.Maroon
        Me.LblPzastotales.Location = New System.Drawing.Point(154, 51)
        Me.LblPzastotales.Name = "LblPzastotales"
        Me.LblPzastotales.Size = New System.Drawing.Size(26, 29)
        Me.LblPzastotales.TabIndex = 1356
        Me.LblPzastotales.Text = "0"
        Me.LblPzastotales.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.LightBlue
        Me.Label35.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(16, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(129, 22)
        Me.Label35.TabIndex = 1360
        Me.Label35.Text = "Piezas Total:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(21, 20)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(0, 25)
        Me.Label61.TabIndex = 0
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 27)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape7, Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape4, Me.RectangleShape3, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(524, 299)
        Me.ShapeContainer1.TabIndex = 1
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape7
        '
        Me.RectangleShape7.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape7.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape7.Location = New System.Drawing.Point(11, 188)
        Me.RectangleShape7.Name = "RectangleShape7"
        Me.RectangleShape7.Size = New System.Drawing.Size(160, 98)
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape6.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape6.Location = New System.Drawing.Point(358, 189)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(155, 98)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape5.Location = New System.Drawing.Point(184, 188)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(160, 98)
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape4.Location = New System.Drawing.Point(271, 92)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(249, 71)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape3.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape3.Location = New System.Drawing.Point(8, 92)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(249, 71)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(270, 4)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(249, 73)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.LightBlue
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(10, 5)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(247, 72)
        '
        'DTFechaEnvazado
        '
        Me.DTFechaEnvazado.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaEnvazado.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaEnvazado.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTFechaEnvazado.Location = New System.Drawing.Point(19, 61)
        Me.DTFechaEnvazado.Name = "DTFechaEnvazado"
        Me.DTFechaEnvazado.Size = New System.Drawing.Size(102, 24)
        Me.DTFechaEnvazado.TabIndex = 1392
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(17, 43)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(99, 15)
        Me.Label44.TabIndex = 1393
        Me.Label44.Text = "Fecha Envasado"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnPzasDesecho)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Location = New System.Drawing.Point(1236, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(68, 82)
        Me.GroupBox6.TabIndex = 1391
        Me.GroupBox6.TabStop = False
        '
        'btnPzasDesecho
        '
        Me.btnPzasDesecho.BackColor = System.Drawing.Color.Transparent
        Me.btnPzasDesecho.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPzasDesecho.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btnPzasDesecho.Image = CType(resources.GetObject("btnPzasDesecho.Image"), System.Drawing.Image)
        Me.btnPzasDesecho.Location = New System.Drawing.Point(17, 35)
        Me.btnPzasDesecho.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnPzasDesecho.Name = "btnPzasDesecho"
        Me.btnPzasDesecho.Size = New System.Drawing.Size(35, 38)
        Me.btnPzasDesecho.TabIndex = 1382
        Me.btnPzasDesecho.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPzasDesecho.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 14)
        Me.Label8.TabIndex = 1381
        Me.Label8.Text = "DESECHO"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 14)
        Me.Label9.TabIndex = 1380
        Me.Label9.Text = "(Pzas)"
        '
        'CmbPresentacionPzas
        '
        Me.CmbPresentacionPzas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbPresentacionPzas.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPresentacionPzas.FormattingEnabled = True
        Me.CmbPresentacionPzas.Location = New System.Drawing.Point(170, 62)
        Me.CmbPresentacionPzas.Name = "CmbPresentacionPzas"
        Me.CmbPresentacionPzas.Size = New System.Drawing.Size(121, 23)
        Me.CmbPresentacionPzas.TabIndex = 1390
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(167, 44)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(114, 15)
        Me.Label38.TabIndex = 1389
        Me.Label38.Text = "Presentación Pzas"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.BtnEnvRepro1)
        Me.GroupBox5.Controls.Add(Me.Label57)
        Me.GroupBox5.Controls.Add(Me.Label56)
        Me.GroupBox5.Location = New System.Drawing.Point(1016, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(86, 80)
        Me.GroupBox5.TabIndex = 1388
        Me.GroupBox5.TabStop = False
        '
        'BtnEnvRepro1
        '
        Me.BtnEnvRepro1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BtnEnvRepro1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnEnvRepro1.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEnvRepro1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnEnvRepro1.Image = CType(resources.GetObject("BtnEnvRepro1.Image"), System.Drawing.Image)
        Me.BtnEnvRepro1.Location = New System.Drawing.Point(17, 34)
        Me.BtnEnvRepro1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEnvRepro1.Name = "BtnEnvRepro1"
        Me.BtnEnvRepro1.Size = New System.Drawing.Size(45, 40)
        Me.BtnEnvRepro1.TabIndex = 1373
        Me.BtnEnvRepro1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEnvRepro1.UseVisualStyleBackColor = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(5, 18)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(70, 14)
        Me.Label57.TabIndex = 1386
        Me.Label57.Text = "ENV. A CAM"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(5, 2)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(80, 14)
        Me.Label56.TabIndex = 1385
        Me.Label56.Text = "REPROCESO 1"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnenvrepro2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.BtnReproceso2)
        Me.GroupBox1.Location = New System.Drawing.Point(1108, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(121, 82)
        Me.GroupBox1.TabIndex = 1387
        Me.GroupBox1.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(62, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 14)
        Me.Label32.TabIndex = 1372
        Me.Label32.Text = "Agregar"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(12, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 14)
        Me.Label11.TabIndex = 1371
        Me.Label11.Text = "Enviar"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnenvrepro2
        '
        Me.btnenvrepro2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.btnenvrepro2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnenvrepro2.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnenvrepro2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btnenvrepro2.Image = CType(resources.GetObject("btnenvrepro2.Image"), System.Drawing.Image)
        Me.btnenvrepro2.Location = New System.Drawing.Point(10, 35)
        Me.btnenvrepro2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnenvrepro2.Name = "btnenvrepro2"
        Me.btnenvrepro2.Size = New System.Drawing.Size(45, 40)
        Me.btnenvrepro2.TabIndex = 1370
        Me.btnenvrepro2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnenvrepro2.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(22, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 14)
        Me.Label6.TabIndex = 1369
        Me.Label6.Text = "REPROCESO 2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnReproceso2
        '
        Me.BtnReproceso2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnReproceso2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnReproceso2.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReproceso2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnReproceso2.Image = CType(resources.GetObject("BtnReproceso2.Image"), System.Drawing.Image)
        Me.BtnReproceso2.Location = New System.Drawing.Point(65, 34)
        Me.BtnReproceso2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnReproceso2.Name = "BtnReproceso2"
        Me.BtnReproceso2.Size = New System.Drawing.Size(45, 40)
        Me.BtnReproceso2.TabIndex = 1368
        Me.BtnReproceso2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnReproceso2.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DTHInicio)
        Me.GroupBox4.Controls.Add(Me.DTHFin)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Location = New System.Drawing.Point(711, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(294, 67)
        Me.GroupBox4.TabIndex = 1362
        Me.GroupBox4.TabStop = False
        '
        'DTHInicio
        '
        Me.DTHInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.DTHInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHInicio.Location = New System.Drawing.Point(9, 37)
        Me.DTHInicio.Name = "DTHInicio"
        Me.DTHInicio.ShowUpDown = True
        Me.DTHInicio.Size = New System.Drawing.Size(101, 24)
        Me.DTHInicio.TabIndex = 1400
        '
        'DTHFin
        '
        Me.DTHFin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHFin.Location = New System.Drawing.Point(132, 36)
        Me.DTHFin.Name = "DTHFin"
        Me.DTHFin.ShowUpDown = True
        Me.DTHFin.Size = New System.Drawing.Size(95, 24)
        Me.DTHFin.TabIndex = 1401
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(129, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(90, 15)
        Me.Label34.TabIndex = 1402
        Me.Label34.Text = "FIN ENVASADO"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 13)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(107, 15)
        Me.Label40.TabIndex = 1399
        Me.Label40.Text = "INICIO ENVASADO"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(246, 14)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(43, 47)
        Me.Button2.TabIndex = 382
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'LblLoteEnvasado
        '
        Me.LblLoteEnvasado.AutoSize = True
        Me.LblLoteEnvasado.BackColor = System.Drawing.Color.Turquoise
        Me.LblLoteEnvasado.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLoteEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblLoteEnvasado.Location = New System.Drawing.Point(436, 41)
        Me.LblLoteEnvasado.Name = "LblLoteEnvasado"
        Me.LblLoteEnvasado.Size = New System.Drawing.Size(0, 37)
        Me.LblLoteEnvasado.TabIndex = 1353
        Me.LblLoteEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblIDMezcladora
        '
        Me.LblIDMezcladora.AutoSize = True
        Me.LblIDMezcladora.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblIDMezcladora.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIDMezcladora.ForeColor = System.Drawing.Color.Black
        Me.LblIDMezcladora.Location = New System.Drawing.Point(35, 22)
        Me.LblIDMezcladora.Name = "LblIDMezcladora"
        Me.LblIDMezcladora.Size = New System.Drawing.Size(0, 18)
        Me.LblIDMezcladora.TabIndex = 1352
        Me.LblIDMezcladora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblIdFormula
        '
        Me.LblIdFormula.AutoSize = True
        Me.LblIdFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblIdFormula.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIdFormula.ForeColor = System.Drawing.Color.Black
        Me.LblIdFormula.Location = New System.Drawing.Point(119, 22)
        Me.LblIdFormula.Name = "LblIdFormula"
        Me.LblIdFormula.Size = New System.Drawing.Size(0, 18)
        Me.LblIdFormula.TabIndex = 1351
        Me.LblIdFormula.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(12, 5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 14)
        Me.Label28.TabIndex = 1350
        Me.Label28.Text = "ID MEZCLADORA"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(192, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(108, 14)
        Me.Label17.TabIndex = 1349
        Me.Label17.Text = "NOMBRE FROMULA"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(427, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 18)
        Me.Label18.TabIndex = 1347
        Me.Label18.Text = "No. LOTE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFormulaEnvasado
        '
        Me.LblFormulaEnvasado.AutoSize = True
        Me.LblFormulaEnvasado.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFormulaEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFormulaEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblFormulaEnvasado.Location = New System.Drawing.Point(193, 22)
        Me.LblFormulaEnvasado.Name = "LblFormulaEnvasado"
        Me.LblFormulaEnvasado.Size = New System.Drawing.Size(0, 18)
        Me.LblFormulaEnvasado.TabIndex = 1346
        Me.LblFormulaEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(119, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 14)
        Me.Label25.TabIndex = 1345
        Me.Label25.Text = "ID FORMULA"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Datos_PEnvasado
        '
        Me.Datos_PEnvasado.AllowUserToAddRows = False
        Me.Datos_PEnvasado.AllowUserToDeleteRows = False
        Me.Datos_PEnvasado.AllowUserToResizeColumns = False
        Me.Datos_PEnvasado.AllowUserToResizeRows = False
        Me.Datos_PEnvasado.BackgroundColor = System.Drawing.Color.Gray
        Me.Datos_PEnvasado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Datos_PEnvasado.DefaultCellStyle = DataGridViewCellStyle3
        Me.Datos_PEnvasado.Enabled = False
        Me.Datos_PEnvasado.Location = New System.Drawing.Point(15, 89)
        Me.Datos_PEnvasado.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Datos_PEnvasado.MultiSelect = False
        Me.Datos_PEnvasado.Name = "Datos_PEnvasado"
        Me.Datos_PEnvasado.ReadOnly = True
        Me.Datos_PEnvasado.RowHeadersVisible = False
        Me.Datos_PEnvasado.Size = New System.Drawing.Size(898, 311)
        Me.Datos_PEnvasado.StandardTab = True
        Me.Datos_PEnvasado.TabIndex = 1342
        Me.Datos_PEnvasado.TabStop = False
        '
        'btnremovepzas
        '
        Me.btnremovepzas.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.btnremovepzas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnremovepzas.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnremovepzas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.btnremovepzas.Image = CType(resources.GetObject("btnremovepzas.Image"), System.Drawing.Image)
        Me.btnremovepzas.Location = New System.Drawing.Point(662, 29)
        Me.btnremovepzas.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnremovepzas.Name = "btnremovepzas"
        Me.btnremovepzas.Size = New System.Drawing.Size(46, 52)
        Me.btnremovepzas.TabIndex = 1341
        Me.btnremovepzas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnremovepzas.UseVisualStyleBackColor = False
        '
        'Btnaddpiezas
        '
        Me.Btnaddpiezas.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Btnaddpiezas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btnaddpiezas.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btnaddpiezas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Btnaddpiezas.Image = CType(resources.GetObject("Btnaddpiezas.Image"), System.Drawing.Image)
        Me.Btnaddpiezas.Location = New System.Drawing.Point(615, 29)
        Me.Btnaddpiezas.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Btnaddpiezas.Name = "Btnaddpiezas"
        Me.Btnaddpiezas.Size = New System.Drawing.Size(46, 52)
        Me.Btnaddpiezas.TabIndex = 1340
        Me.Btnaddpiezas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btnaddpiezas.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(324, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 15)
        Me.Label2.TabIndex = 1322
        Me.Label2.Text = "Piezas a PT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNPiezasenvasado
        '
        Me.TxtNPiezasenvasado.BackColor = System.Drawing.Color.White
        Me.TxtNPiezasenvasado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNPiezasenvasado.Location = New System.Drawing.Point(327, 61)
        Me.TxtNPiezasenvasado.Name = "TxtNPiezasenvasado"
        Me.TxtNPiezasenvasado.Size = New System.Drawing.Size(60, 21)
        Me.TxtNPiezasenvasado.TabIndex = 1321
        Me.TxtNPiezasenvasado.Text = "0"
        Me.TxtNPiezasenvasado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Lblpiezasmateriales)
        Me.GroupBox2.Controls.Add(Me.Lblpresentacionmateriales)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.DatosMateriales)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 413)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(750, 329)
        Me.GroupBox2.TabIndex = 1320
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "MATERIAL PIEZAS "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(223, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 16)
        Me.Label29.TabIndex = 1405
        Me.Label29.Text = "Piezas:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(11, 19)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(87, 16)
        Me.Label48.TabIndex = 1404
        Me.Label48.Text = "Presentacion:"
        '
        'Lblpiezasmateriales
        '
        Me.Lblpiezasmateriales.AutoSize = True
        Me.Lblpiezasmateriales.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblpiezasmateriales.Location = New System.Drawing.Point(281, 16)
        Me.Lblpiezasmateriales.Name = "Lblpiezasmateriales"
        Me.Lblpiezasmateriales.Size = New System.Drawing.Size(101, 18)
        Me.Lblpiezasmateriales.TabIndex = 1403
        Me.Lblpiezasmateriales.Text = "presentacion"
        '
        'Lblpresentacionmateriales
        '
        Me.Lblpresentacionmateriales.AutoSize = True
        Me.Lblpresentacionmateriales.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblpresentacionmateriales.Location = New System.Drawing.Point(99, 19)
        Me.Lblpresentacionmateriales.Name = "Lblpresentacionmateriales"
        Me.Lblpresentacionmateriales.Size = New System.Drawing.Size(101, 18)
        Me.Lblpresentacionmateriales.TabIndex = 1402
        Me.Lblpresentacionmateriales.Text = "presentacion"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(706, 16)
        Me.Button8.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(30, 29)
        Me.Button8.TabIndex = 1397
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button9.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(673, 16)
        Me.Button9.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(30, 29)
        Me.Button9.TabIndex = 1396
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(-182, 1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 14)
        Me.Label24.TabIndex = 1177
        Me.Label24.Text = "Producto"
        '
        'DatosMateriales
        '
        Me.DatosMateriales.AllowUserToAddRows = False
        Me.DatosMateriales.AllowUserToDeleteRows = False
        Me.DatosMateriales.AllowUserToResizeColumns = False
        Me.DatosMateriales.AllowUserToResizeRows = False
        Me.DatosMateriales.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosMateriales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosMateriales.Location = New System.Drawing.Point(0, 49)
        Me.DatosMateriales.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosMateriales.MultiSelect = False
        Me.DatosMateriales.Name = "DatosMateriales"
        Me.DatosMateriales.RowHeadersVisible = False
        Me.DatosMateriales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosMateriales.Size = New System.Drawing.Size(736, 275)
        Me.DatosMateriales.StandardTab = True
        Me.DatosMateriales.TabIndex = 1172
        Me.DatosMateriales.TabStop = False
        '
        'TxtPulpaConservacion
        '
        Me.TxtPulpaConservacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.TxtPulpaConservacion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPulpaConservacion.Location = New System.Drawing.Point(952, 46)
        Me.TxtPulpaConservacion.Name = "TxtPulpaConservacion"
        Me.TxtPulpaConservacion.Size = New System.Drawing.Size(62, 21)
        Me.TxtPulpaConservacion.TabIndex = 1327
        Me.TxtPulpaConservacion.Text = "0"
        Me.TxtPulpaConservacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtPulpaConservacion.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(944, 29)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(118, 14)
        Me.Label30.TabIndex = 1325
        Me.Label30.Text = "PULPA CAMARAS (LB)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label30.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(1016, 44)
        Me.Button3.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 25)
        Me.Button3.TabIndex = 1324
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.BtnBuscarLoteAguacate)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.TxtPulpaConservacion)
        Me.Panel1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel1.Location = New System.Drawing.Point(5, -13)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1065, 109)
        Me.Panel1.TabIndex = 1322
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Button5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Button5.ForeColor = System.Drawing.Color.White
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.Location = New System.Drawing.Point(331, 14)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 72)
        Me.Button5.TabIndex = 1328
        Me.Button5.Text = "Reproceso 2 S/Mezcladora"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button5, "Conservación")
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(250, 14)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 60)
        Me.Button4.TabIndex = 380
        Me.Button4.Text = "Conservación"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button4, "Conservación")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'BtnBuscarLoteAguacate
        '
        Me.BtnBuscarLoteAguacate.BackColor = System.Drawing.Color.Transparent
        Me.BtnBuscarLoteAguacate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnBuscarLoteAguacate.FlatAppearance.BorderSize = 0
        Me.BtnBuscarLoteAguacate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnBuscarLoteAguacate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnBuscarLoteAguacate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscarLoteAguacate.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnBuscarLoteAguacate.ForeColor = System.Drawing.Color.White
        Me.BtnBuscarLoteAguacate.Image = CType(resources.GetObject("BtnBuscarLoteAguacate.Image"), System.Drawing.Image)
        Me.BtnBuscarLoteAguacate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnBuscarLoteAguacate.Location = New System.Drawing.Point(10, 14)
        Me.BtnBuscarLoteAguacate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnBuscarLoteAguacate.Name = "BtnBuscarLoteAguacate"
        Me.BtnBuscarLoteAguacate.Size = New System.Drawing.Size(60, 60)
        Me.BtnBuscarLoteAguacate.TabIndex = 378
        Me.BtnBuscarLoteAguacate.Text = "Nuevo"
        Me.BtnBuscarLoteAguacate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnBuscarLoteAguacate, "Nuevo")
        Me.BtnBuscarLoteAguacate.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(569, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 23)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "P R O D U C C I O N"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.BtnSalir.Location = New System.Drawing.Point(422, 14)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 60)
        Me.BtnSalir.TabIndex = 12
        Me.BtnSalir.Text = "Atrás"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnSalir, "Atrás")
        Me.BtnSalir.UseVisualStyleBackColor = False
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
        Me.BtnGuardar.Location = New System.Drawing.Point(70, 14)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(60, 60)
        Me.BtnGuardar.TabIndex = 8
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnGuardar, "Guardar")
        Me.BtnGuardar.UseVisualStyleBackColor = False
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
        Me.BtnEditar.Location = New System.Drawing.Point(130, 14)
        Me.BtnEditar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEditar.TabIndex = 9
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
        Me.BtnEliminar.Location = New System.Drawing.Point(190, 14)
        Me.BtnEliminar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEliminar.TabIndex = 10
        Me.BtnEliminar.Text = "Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnEliminar, "Eliminar")
        Me.BtnEliminar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(6, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 1328
        Me.Label3.Text = "Fecha "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FechaLotificacion
        '
        Me.FechaLotificacion.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaLotificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaLotificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaLotificacion.Location = New System.Drawing.Point(108, 78)
        Me.FechaLotificacion.Name = "FechaLotificacion"
        Me.FechaLotificacion.Size = New System.Drawing.Size(102, 24)
        Me.FechaLotificacion.TabIndex = 1327
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel2.Controls.Add(Me.FechaLotificacion)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.LblFolio)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(1077, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(242, 128)
        Me.Panel2.TabIndex = 1326
        '
        'LblFolio
        '
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.Color.Black
        Me.LblFolio.Location = New System.Drawing.Point(135, 15)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(14, 20)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 20)
        Me.Label1.TabIndex = 261
        Me.Label1.Text = "Folio Proceso:"
        '
        'FrmProduccionEnvasado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1323, 981)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupEncabezado)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmProduccionEnvasado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmProduccionEnvasado"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPresentaciones.ResumeLayout(False)
        Me.PanelPresentaciones.ResumeLayout(False)
        Me.PanelPresentaciones.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DatosIngredientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatosPresentaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupEncabezado.ResumeLayout(False)
        Me.GroupEncabezado.PerformLayout()
        Me.TabIngredientes.ResumeLayout(False)
        Me.TabIngredientes.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.Resumen_Piezas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Datos_PEnvasado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DatosMateriales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
