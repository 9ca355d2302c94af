Partial Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tabcontrol As System.Windows.Forms.TabControl
    Friend WithEvents Lotes As System.Windows.Forms.TabPage
    Friend WithEvents Paletizado As System.Windows.Forms.TabPage
    Friend WithEvents RectangleShape14 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents DTFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents LMunicipioCli1 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents LblFolioProceso As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CtnRend1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabLotes As System.Windows.Forms.TabPage
    Friend WithEvents CtnRend3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents LblCajas As System.Windows.Forms.Label
    Friend WithEvents CheckCaja As System.Windows.Forms.CheckBox
    Friend WithEvents Datos_Cajas As System.Windows.Forms.DataGridView
    Friend WithEvents TxtCajasDescargar As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents DDetFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents BtnEliminarDetPal As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarDetPal As System.Windows.Forms.Button
    Friend WithEvents CtnRend4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents LblPiezas As System.Windows.Forms.Label
    Friend WithEvents TxtPiezasDescargar As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BtnquitarPieza As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CtnRend2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LblPallets As System.Windows.Forms.Label
    Friend WithEvents BtnFLAG As System.Windows.Forms.Button
    Friend WithEvents CmbTarimas As System.Windows.Forms.ComboBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents BtnImprimirEtiquetaP As System.Windows.Forms.Button
    Friend WithEvents Datos_Pallets As System.Windows.Forms.DataGridView
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents DTFechaPallet As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnEliminarPallet As System.Windows.Forms.Button
    Friend WithEvents BtnRegistrarPallet As System.Windows.Forms.Button
    Friend WithEvents Completos As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LblLote2 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents LPIMMEX2 As System.Windows.Forms.Label
    Friend WithEvents LMunicipioCli2 As System.Windows.Forms.Label
    Friend WithEvents LDomicilio2 As System.Windows.Forms.Label
    Friend WithEvents BtnEliminarTAG As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Datos_DetallePalletsTerminados As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Datos_PalletsTerminados As System.Windows.Forms.DataGridView
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnTiemposEmpacado As System.Windows.Forms.Button
    Friend WithEvents BtnTiemposIQF As System.Windows.Forms.Button

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tabcontrol = New System.Windows.Forms.TabControl()
        Me.Lotes = New System.Windows.Forms.TabPage()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape14 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LblFolioProceso = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.DTFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblLote2 = New System.Windows.Forms.Label()
        Me.LMunicipioCli1 = New System.Windows.Forms.Label()
        Me.BtnFormula = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.LblFormula = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.LblBatch2 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.LblIDMezcladora = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblIDEnvazado = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LblCodigo = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Lblcodigopresentacion = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.LblDescripcion = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.LblLote = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.LblPiezasxCaja = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.LblCajasxPallet = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.LblPzasEmpacadas = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblCajasEmpacadas = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblPzasDif = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Datos_Lotes = New System.Windows.Forms.DataGridView()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.CmbCodigoProducto = New System.Windows.Forms.ComboBox()
        Me.BtnAgregarCodigoProducto = New System.Windows.Forms.Button()
        Me.BtnQuitarCodigoProducto = New System.Windows.Forms.Button()
        Me.Datos_ResumenPresentacion = New System.Windows.Forms.DataGridView()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabLotes = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DtFechaPresurizado = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxtPzasPresurizadas = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtLbsPresurizadas = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDesechoPresurizado = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtLbsDesechoPresurizado = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TxtReprocesoPresurizado = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtLbsreprocesoPresurizado = New System.Windows.Forms.TextBox()
        Me.ChkRecodificado = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblPzasPresurizadas = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblLibrasPresurizadas = New System.Windows.Forms.Label()
        Me.Datos_Presurizado = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.DTFechaIQF = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtPiezasIQF = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.TxtLibrasIQF = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtTemperaturaAIQF = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TxtTemperaturaTIQF = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TxtTemperaturaSIQF = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.DTHInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.DTHTerminoIng = New System.Windows.Forms.DateTimePicker()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.DTHSalida = New System.Windows.Forms.DateTimePicker()
        Me.BtnAgregarIQF = New System.Windows.Forms.Button()
        Me.BtnQuitarIQF = New System.Windows.Forms.Button()
        Me.BtnTiemposIQF = New System.Windows.Forms.Button()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.LblPzasIQF = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.LblLibrasIQF = New System.Windows.Forms.Label()
        Me.Datos_IQF = New System.Windows.Forms.DataGridView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.DTReproceso = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtReprocesoT = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtLibrasReprocesoT = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.CmbTReproceso = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.CmbOrigenreproceso = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CmbMotivoRepro = New System.Windows.Forms.ComboBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.LblPzasReproceso = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LblLibrasReproceso = New System.Windows.Forms.Label()
        Me.Datos_Reproceso = New System.Windows.Forms.DataGridView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.DTDesecho = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtPzasDesecho = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtLibrasDesecho = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.CmbOrigenDesecho = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.LblPzasDesecho = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.LblLibrasDesecho = New System.Windows.Forms.Label()
        Me.Datos_Desecho = New System.Windows.Forms.DataGridView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.DTMuestras = New System.Windows.Forms.DateTimePicker()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TxtPzasMuestra = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TxtLibrasMuestra = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmbOrigenMuestra = New System.Windows.Forms.ComboBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.TxtPzasMuestra2 = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TxtLibrasMuestra2 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.CmbOrigenMuestra2 = New System.Windows.Forms.ComboBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.LblPzasMuestra = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.LblLibrasMuestra = New System.Windows.Forms.Label()
        Me.Datos_Muestra = New System.Windows.Forms.DataGridView()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.DTSobrante = New System.Windows.Forms.DateTimePicker()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TxtPzasSobrantes = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TxtLbsSobrantes = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.LblPzasSobrantes = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.LblLbsSobrantes = New System.Windows.Forms.Label()
        Me.Datos_Sobrntes = New System.Windows.Forms.DataGridView()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.DTSecundario = New System.Windows.Forms.DateTimePicker()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtSecEtiquetado = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtSecTapadas = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtSecEnfajillado = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TxtTempSecundario = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TxtLbsSecund = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DTSecInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DTSecFin = New System.Windows.Forms.DateTimePicker()
        Me.BtnAgregarSecundario = New System.Windows.Forms.Button()
        Me.BtnEliminarSecundario = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.LblPzasTEtiq = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.LblPzasTTapadas = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.LblPzasTenfaj = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.LblLibrasTSecun = New System.Windows.Forms.Label()
        Me.Datos_Secundario = New System.Windows.Forms.DataGridView()
        Me.Paletizado = New System.Windows.Forms.TabPage()
        Me.CtnRend1 = New System.Windows.Forms.GroupBox()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.HinicioEmpacado = New System.Windows.Forms.DateTimePicker()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.HoraFinEmpacado = New System.Windows.Forms.DateTimePicker()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TxtTemperaturaEmpacado = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.dtFCaducidad = New System.Windows.Forms.DateTimePicker()
        Me.BtnTiemposEmpacado = New System.Windows.Forms.Button()
        Me.CtnRend2 = New System.Windows.Forms.GroupBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.DTFechaPallet = New System.Windows.Forms.DateTimePicker()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.CmbTarimas = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmbPedido = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TxtNoPalletInt = New System.Windows.Forms.TextBox()
        Me.BtnRegistrarPallet = New System.Windows.Forms.Button()
        Me.BtnEliminarPallet = New System.Windows.Forms.Button()
        Me.BtnImprimirEtiquetaP = New System.Windows.Forms.Button()
        Me.BtnFLAG = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblPallets = New System.Windows.Forms.Label()
        Me.Datos_Pallets = New System.Windows.Forms.DataGridView()
        Me.CtnRend3 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.DDetFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TxtCajasDescargar = New System.Windows.Forms.TextBox()
        Me.CheckCaja = New System.Windows.Forms.CheckBox()
        Me.CheckMix = New System.Windows.Forms.CheckBox()
        Me.BtnAgregarDetPal = New System.Windows.Forms.Button()
        Me.BtnEliminarDetPal = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblCajas = New System.Windows.Forms.Label()
        Me.Datos_Cajas = New System.Windows.Forms.DataGridView()
        Me.CtnRend4 = New System.Windows.Forms.GroupBox()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.TxtPiezasDescargar = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnquitarPieza = New System.Windows.Forms.Button()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.LblPiezas = New System.Windows.Forms.Label()
        Me.Datos_Piezas = New System.Windows.Forms.DataGridView()
        Me.Completos = New System.Windows.Forms.TabPage()
        Me.LPIMMEX2 = New System.Windows.Forms.Label()
        Me.LMunicipioCli2 = New System.Windows.Forms.Label()
        Me.LDomicilio2 = New System.Windows.Forms.Label()
        Me.BtnEliminarTAG = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Datos_PalletsTerminados = New System.Windows.Forms.DataGridView()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Datos_DetallePalletsTerminados = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Tabcontrol.SuspendLayout()
        Me.Lotes.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.Datos_ResumenPresentacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl3.SuspendLayout()
        Me.TabLotes.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Datos_Presurizado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Datos_IQF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Datos_Desecho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.Datos_Muestra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.Datos_Sobrntes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.Datos_Secundario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paletizado.SuspendLayout()
        Me.CtnRend1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.CtnRend2.SuspendLayout()
        CType(Me.Datos_Pallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtnRend3.SuspendLayout()
        CType(Me.Datos_Cajas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CtnRend4.SuspendLayout()
        CType(Me.Datos_Piezas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Completos.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.Datos_PalletsTerminados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.Datos_DetallePalletsTerminados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tabcontrol
        '
        Me.Tabcontrol.Controls.Add(Me.Lotes)
        Me.Tabcontrol.Controls.Add(Me.Paletizado)
        Me.Tabcontrol.Controls.Add(Me.Completos)
        Me.Tabcontrol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabcontrol.Name = "Tabcontrol"
        Me.Tabcontrol.Size = New System.Drawing.Size(1264, 720)
        Me.Tabcontrol.TabIndex = 0
        '
        'Lotes
        '
        Me.Lotes.AutoScroll = True
        Me.Lotes.Controls.Add(Me.GroupBox7)
        Me.Lotes.Controls.Add(Me.GroupBox9)
        Me.Lotes.Controls.Add(Me.TabControl3)
        Me.Lotes.Controls.Add(Me.ShapeContainer2)
        Me.Lotes.Location = New System.Drawing.Point(4, 22)
        Me.Lotes.Name = "Lotes"
        Me.Lotes.Padding = New System.Windows.Forms.Padding(3)
        Me.Lotes.Size = New System.Drawing.Size(1256, 692)
        Me.Lotes.TabIndex = 0
        Me.Lotes.Text = "Lotes"
        Me.Lotes.UseVisualStyleBackColor = True
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape14, Me.RectangleShape2, Me.RectangleShape3, Me.RectangleShape4, Me.RectangleShape5})
        Me.ShapeContainer2.Size = New System.Drawing.Size(1256, 692)
        Me.ShapeContainer2.TabIndex = 3
        Me.ShapeContainer2.TabStop = False
        '
        'RectangleShape14
        '
        Me.RectangleShape14.Location = New System.Drawing.Point(3, 3)
        Me.RectangleShape14.Name = "RectangleShape14"
        Me.RectangleShape14.Size = New System.Drawing.Size(1225, 265)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Location = New System.Drawing.Point(3, 267)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(1225, 212)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.Location = New System.Drawing.Point(3, 478)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(1233, 565)
        '
        'RectangleShape4
        '
        Me.RectangleShape4.Location = New System.Drawing.Point(2, 2)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(1232, 481)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.Location = New System.Drawing.Point(1, 1)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(1236, 686)
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.LblFolioProceso)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.DTFecha)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.LblLote2)
        Me.GroupBox7.Controls.Add(Me.LMunicipioCli1)
        Me.GroupBox7.Controls.Add(Me.BtnFormula)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Controls.Add(Me.LblFormula)
        Me.GroupBox7.Controls.Add(Me.Label60)
        Me.GroupBox7.Controls.Add(Me.LblBatch2)
        Me.GroupBox7.Controls.Add(Me.Label66)
        Me.GroupBox7.Controls.Add(Me.LblIDMezcladora)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.LblIDEnvazado)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.LblPresentacion)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.LblCodigo)
        Me.GroupBox7.Controls.Add(Me.Label63)
        Me.GroupBox7.Controls.Add(Me.Lblcodigopresentacion)
        Me.GroupBox7.Controls.Add(Me.Label62)
        Me.GroupBox7.Controls.Add(Me.LblDescripcion)
        Me.GroupBox7.Controls.Add(Me.Label86)
        Me.GroupBox7.Controls.Add(Me.LblLote)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.LblPiezasxCaja)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.LblCajasxPallet)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.LblPzasEmpacadas)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.LblCajasEmpacadas)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.LblPzasDif)
        Me.GroupBox7.Controls.Add(Me.Label82)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Controls.Add(Me.Button4)
        Me.GroupBox7.Controls.Add(Me.Button15)
        Me.GroupBox7.Controls.Add(Me.Datos_Lotes)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(1220, 260)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Lote"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "FOLIO PROCESO:"
        '
        'LblFolioProceso
        '
        Me.LblFolioProceso.Location = New System.Drawing.Point(112, 20)
        Me.LblFolioProceso.Name = "LblFolioProceso"
        Me.LblFolioProceso.Size = New System.Drawing.Size(70, 20)
        Me.LblFolioProceso.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(186, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 20)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "FECHA:"
        '
        'DTFecha
        '
        Me.DTFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTFecha.Location = New System.Drawing.Point(236, 20)
        Me.DTFecha.Name = "DTFecha"
        Me.DTFecha.Size = New System.Drawing.Size(100, 20)
        Me.DTFecha.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(340, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 20)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "LOTE:"
        '
        'LblLote2
        '
        Me.LblLote2.Location = New System.Drawing.Point(384, 20)
        Me.LblLote2.Name = "LblLote2"
        Me.LblLote2.Size = New System.Drawing.Size(70, 20)
        Me.LblLote2.TabIndex = 5
        '
        'LMunicipioCli1
        '
        Me.LMunicipioCli1.Location = New System.Drawing.Point(458, 20)
        Me.LMunicipioCli1.Name = "LMunicipioCli1"
        Me.LMunicipioCli1.Size = New System.Drawing.Size(20, 20)
        Me.LMunicipioCli1.TabIndex = 6
        '
        'BtnFormula
        '
        Me.BtnFormula.Location = New System.Drawing.Point(482, 20)
        Me.BtnFormula.Name = "BtnFormula"
        Me.BtnFormula.Size = New System.Drawing.Size(75, 25)
        Me.BtnFormula.TabIndex = 7
        Me.BtnFormula.Text = "Formula"
        Me.BtnFormula.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(561, 20)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(60, 20)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "FORMULA:"
        '
        'LblFormula
        '
        Me.LblFormula.Location = New System.Drawing.Point(625, 20)
        Me.LblFormula.Name = "LblFormula"
        Me.LblFormula.Size = New System.Drawing.Size(70, 20)
        Me.LblFormula.TabIndex = 9
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(699, 20)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(46, 20)
        Me.Label60.TabIndex = 10
        Me.Label60.Text = "BATCH:"
        '
        'LblBatch2
        '
        Me.LblBatch2.Location = New System.Drawing.Point(749, 20)
        Me.LblBatch2.Name = "LblBatch2"
        Me.LblBatch2.Size = New System.Drawing.Size(70, 20)
        Me.LblBatch2.TabIndex = 11
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(823, 20)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(102, 20)
        Me.Label66.TabIndex = 12
        Me.Label66.Text = "ID MEZCLADORA:"
        '
        'LblIDMezcladora
        '
        Me.LblIDMezcladora.Location = New System.Drawing.Point(929, 20)
        Me.LblIDMezcladora.Name = "LblIDMezcladora"
        Me.LblIDMezcladora.Size = New System.Drawing.Size(70, 20)
        Me.LblIDMezcladora.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(1003, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "ID ENVASADO:"
        '
        'LblIDEnvazado
        '
        Me.LblIDEnvazado.Location = New System.Drawing.Point(1095, 20)
        Me.LblIDEnvazado.Name = "LblIDEnvazado"
        Me.LblIDEnvazado.Size = New System.Drawing.Size(70, 20)
        Me.LblIDEnvazado.TabIndex = 15
        Me.LblIDEnvazado.Text = "-"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(95, 20)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "PRESENTACION:"
        '
        'LblPresentacion
        '
        Me.LblPresentacion.Location = New System.Drawing.Point(105, 49)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(70, 20)
        Me.LblPresentacion.TabIndex = 17
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(179, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 20)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "CODIGO:"
        '
        'LblCodigo
        '
        Me.LblCodigo.Location = New System.Drawing.Point(236, 49)
        Me.LblCodigo.Name = "LblCodigo"
        Me.LblCodigo.Size = New System.Drawing.Size(70, 20)
        Me.LblCodigo.TabIndex = 19
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(310, 49)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(144, 20)
        Me.Label63.TabIndex = 20
        Me.Label63.Text = "CODIGO PRESENTACION:"
        '
        'Lblcodigopresentacion
        '
        Me.Lblcodigopresentacion.Location = New System.Drawing.Point(458, 49)
        Me.Lblcodigopresentacion.Name = "Lblcodigopresentacion"
        Me.Lblcodigopresentacion.Size = New System.Drawing.Size(70, 20)
        Me.Lblcodigopresentacion.TabIndex = 21
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(532, 49)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(88, 20)
        Me.Label62.TabIndex = 22
        Me.Label62.Text = "DESCRIPCION:"
        '
        'LblDescripcion
        '
        Me.LblDescripcion.Location = New System.Drawing.Point(624, 49)
        Me.LblDescripcion.Name = "LblDescripcion"
        Me.LblDescripcion.Size = New System.Drawing.Size(70, 20)
        Me.LblDescripcion.TabIndex = 23
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(698, 49)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(40, 20)
        Me.Label86.TabIndex = 24
        Me.Label86.Text = "LOTE:"
        '
        'LblLote
        '
        Me.LblLote.Location = New System.Drawing.Point(742, 49)
        Me.LblLote.Name = "LblLote"
        Me.LblLote.Size = New System.Drawing.Size(70, 20)
        Me.LblLote.TabIndex = 25
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(816, 49)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(95, 20)
        Me.Label45.TabIndex = 26
        Me.Label45.Text = "PIEZASX CAJA:"
        '
        'LblPiezasxCaja
        '
        Me.LblPiezasxCaja.Location = New System.Drawing.Point(915, 49)
        Me.LblPiezasxCaja.Name = "LblPiezasxCaja"
        Me.LblPiezasxCaja.Size = New System.Drawing.Size(70, 20)
        Me.LblPiezasxCaja.TabIndex = 27
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(989, 49)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(102, 20)
        Me.Label46.TabIndex = 28
        Me.Label46.Text = "CAJASX PALLET:"
        '
        'LblCajasxPallet
        '
        Me.LblCajasxPallet.Location = New System.Drawing.Point(1095, 49)
        Me.LblCajasxPallet.Name = "LblCajasxPallet"
        Me.LblCajasxPallet.Size = New System.Drawing.Size(70, 20)
        Me.LblCajasxPallet.TabIndex = 29
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(6, 73)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(116, 20)
        Me.Label47.TabIndex = 30
        Me.Label47.Text = "PZAS. EMPACADAS:"
        '
        'LblPzasEmpacadas
        '
        Me.LblPzasEmpacadas.Location = New System.Drawing.Point(126, 73)
        Me.LblPzasEmpacadas.Name = "LblPzasEmpacadas"
        Me.LblPzasEmpacadas.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasEmpacadas.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(200, 73)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(116, 20)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "CAJAS EMPACADAS:"
        '
        'LblCajasEmpacadas
        '
        Me.LblCajasEmpacadas.Location = New System.Drawing.Point(320, 73)
        Me.LblCajasEmpacadas.Name = "LblCajasEmpacadas"
        Me.LblCajasEmpacadas.Size = New System.Drawing.Size(70, 20)
        Me.LblCajasEmpacadas.TabIndex = 33
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(394, 73)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 20)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "PZAS. DIF:"
        '
        'LblPzasDif
        '
        Me.LblPzasDif.Location = New System.Drawing.Point(472, 73)
        Me.LblPzasDif.Name = "LblPzasDif"
        Me.LblPzasDif.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasDif.TabIndex = 35
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(546, 73)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(20, 20)
        Me.Label82.TabIndex = 36
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(570, 73)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(20, 20)
        Me.Label53.TabIndex = 37
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(594, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 25)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "Reprocesos"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(684, 73)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 25)
        Me.Button4.TabIndex = 39
        Me.Button4.Text = "Desechos"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(763, 73)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(128, 25)
        Me.Button15.TabIndex = 40
        Me.Button15.Text = "Lotes Materiales"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Datos_Lotes
        '
        Me.Datos_Lotes.AllowUserToAddRows = False
        Me.Datos_Lotes.AllowUserToDeleteRows = False
        Me.Datos_Lotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Lotes.Location = New System.Drawing.Point(6, 102)
        Me.Datos_Lotes.Name = "Datos_Lotes"
        Me.Datos_Lotes.Size = New System.Drawing.Size(1208, 150)
        Me.Datos_Lotes.TabIndex = 41
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label81)
        Me.GroupBox9.Controls.Add(Me.CmbCodigoProducto)
        Me.GroupBox9.Controls.Add(Me.BtnAgregarCodigoProducto)
        Me.GroupBox9.Controls.Add(Me.BtnQuitarCodigoProducto)
        Me.GroupBox9.Controls.Add(Me.Datos_ResumenPresentacion)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 270)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(1220, 207)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Códigos"
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(6, 20)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(116, 20)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "CODIGO PRODUCTO:"
        '
        'CmbCodigoProducto
        '
        Me.CmbCodigoProducto.FormattingEnabled = True
        Me.CmbCodigoProducto.Location = New System.Drawing.Point(126, 20)
        Me.CmbCodigoProducto.Name = "CmbCodigoProducto"
        Me.CmbCodigoProducto.Size = New System.Drawing.Size(170, 21)
        Me.CmbCodigoProducto.TabIndex = 1
        '
        'BtnAgregarCodigoProducto
        '
        Me.BtnAgregarCodigoProducto.Location = New System.Drawing.Point(300, 20)
        Me.BtnAgregarCodigoProducto.Name = "BtnAgregarCodigoProducto"
        Me.BtnAgregarCodigoProducto.Size = New System.Drawing.Size(114, 25)
        Me.BtnAgregarCodigoProducto.TabIndex = 2
        Me.BtnAgregarCodigoProducto.Text = "Agregar código"
        Me.BtnAgregarCodigoProducto.UseVisualStyleBackColor = True
        '
        'BtnQuitarCodigoProducto
        '
        Me.BtnQuitarCodigoProducto.Location = New System.Drawing.Point(418, 20)
        Me.BtnQuitarCodigoProducto.Name = "BtnQuitarCodigoProducto"
        Me.BtnQuitarCodigoProducto.Size = New System.Drawing.Size(107, 25)
        Me.BtnQuitarCodigoProducto.TabIndex = 3
        Me.BtnQuitarCodigoProducto.Text = "Quitar código"
        Me.BtnQuitarCodigoProducto.UseVisualStyleBackColor = True
        '
        'Datos_ResumenPresentacion
        '
        Me.Datos_ResumenPresentacion.AllowUserToAddRows = False
        Me.Datos_ResumenPresentacion.AllowUserToDeleteRows = False
        Me.Datos_ResumenPresentacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_ResumenPresentacion.Location = New System.Drawing.Point(6, 49)
        Me.Datos_ResumenPresentacion.Name = "Datos_ResumenPresentacion"
        Me.Datos_ResumenPresentacion.Size = New System.Drawing.Size(1208, 150)
        Me.Datos_ResumenPresentacion.TabIndex = 4
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabLotes)
        Me.TabControl3.Location = New System.Drawing.Point(6, 481)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Size = New System.Drawing.Size(1228, 560)
        Me.TabControl3.TabIndex = 2
        '
        'TabLotes
        '
        Me.TabLotes.AutoScroll = True
        Me.TabLotes.Controls.Add(Me.GroupBox2)
        Me.TabLotes.Controls.Add(Me.GroupBox1)
        Me.TabLotes.Controls.Add(Me.GroupBox3)
        Me.TabLotes.Controls.Add(Me.GroupBox5)
        Me.TabLotes.Controls.Add(Me.GroupBox6)
        Me.TabLotes.Controls.Add(Me.GroupBox12)
        Me.TabLotes.Controls.Add(Me.GroupBox8)
        Me.TabLotes.Location = New System.Drawing.Point(4, 22)
        Me.TabLotes.Name = "TabLotes"
        Me.TabLotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLotes.Size = New System.Drawing.Size(1220, 534)
        Me.TabLotes.TabIndex = 0
        Me.TabLotes.Text = "Lote"
        Me.TabLotes.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.DtFechaPresurizado)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.TxtPzasPresurizadas)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TxtLbsPresurizadas)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.txtDesechoPresurizado)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.TxtLbsDesechoPresurizado)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.TxtReprocesoPresurizado)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.TxtLbsreprocesoPresurizado)
        Me.GroupBox2.Controls.Add(Me.ChkRecodificado)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.LblPzasPresurizadas)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.LblLibrasPresurizadas)
        Me.GroupBox2.Controls.Add(Me.Datos_Presurizado)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(590, 303)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Presurizado"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "FECHA PRESURIZADO:"
        '
        'DtFechaPresurizado
        '
        Me.DtFechaPresurizado.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DtFechaPresurizado.Location = New System.Drawing.Point(140, 20)
        Me.DtFechaPresurizado.Name = "DtFechaPresurizado"
        Me.DtFechaPresurizado.Size = New System.Drawing.Size(100, 20)
        Me.DtFechaPresurizado.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(244, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(137, 20)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "PZAS. PRESURIZADAS:"
        '
        'TxtPzasPresurizadas
        '
        Me.TxtPzasPresurizadas.Location = New System.Drawing.Point(385, 20)
        Me.TxtPzasPresurizadas.Name = "TxtPzasPresurizadas"
        Me.TxtPzasPresurizadas.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasPresurizadas.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(130, 20)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "LBS. PRESURIZADAS:"
        '
        'TxtLbsPresurizadas
        '
        Me.TxtLbsPresurizadas.Location = New System.Drawing.Point(140, 44)
        Me.TxtLbsPresurizadas.Name = "TxtLbsPresurizadas"
        Me.TxtLbsPresurizadas.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsPresurizadas.TabIndex = 5
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(214, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(144, 20)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "DESECHO PRESURIZADO:"
        '
        'txtDesechoPresurizado
        '
        Me.txtDesechoPresurizado.Location = New System.Drawing.Point(362, 44)
        Me.txtDesechoPresurizado.Name = "txtDesechoPresurizado"
        Me.txtDesechoPresurizado.Size = New System.Drawing.Size(70, 20)
        Me.txtDesechoPresurizado.TabIndex = 7
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 68)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(179, 20)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "LBS. DESECHO PRESURIZADO:"
        '
        'TxtLbsDesechoPresurizado
        '
        Me.TxtLbsDesechoPresurizado.Location = New System.Drawing.Point(189, 68)
        Me.TxtLbsDesechoPresurizado.Name = "TxtLbsDesechoPresurizado"
        Me.TxtLbsDesechoPresurizado.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsDesechoPresurizado.TabIndex = 9
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(263, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(158, 20)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "REPROCESO PRESURIZADO:"
        '
        'TxtReprocesoPresurizado
        '
        Me.TxtReprocesoPresurizado.Location = New System.Drawing.Point(425, 68)
        Me.TxtReprocesoPresurizado.Name = "TxtReprocesoPresurizado"
        Me.TxtReprocesoPresurizado.Size = New System.Drawing.Size(70, 20)
        Me.TxtReprocesoPresurizado.TabIndex = 11
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 92)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(186, 20)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "LBS REPROCESO PRESURIZADO:"
        '
        'TxtLbsreprocesoPresurizado
        '
        Me.TxtLbsreprocesoPresurizado.Location = New System.Drawing.Point(196, 92)
        Me.TxtLbsreprocesoPresurizado.Name = "TxtLbsreprocesoPresurizado"
        Me.TxtLbsreprocesoPresurizado.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsreprocesoPresurizado.TabIndex = 13
        '
        'ChkRecodificado
        '
        Me.ChkRecodificado.Location = New System.Drawing.Point(270, 92)
        Me.ChkRecodificado.Name = "ChkRecodificado"
        Me.ChkRecodificado.Size = New System.Drawing.Size(120, 24)
        Me.ChkRecodificado.TabIndex = 14
        Me.ChkRecodificado.Text = "Recodificado"
        Me.ChkRecodificado.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(394, 92)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.TabIndex = 15
        Me.Button6.Text = "Agregar"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(473, 92)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 25)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "Quitar"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 20)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "PZAS. PRESURIZADAS:"
        '
        'LblPzasPresurizadas
        '
        Me.LblPzasPresurizadas.Location = New System.Drawing.Point(147, 121)
        Me.LblPzasPresurizadas.Name = "LblPzasPresurizadas"
        Me.LblPzasPresurizadas.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasPresurizadas.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(221, 121)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "LIBRAS PRESURIZADAS:"
        '
        'LblLibrasPresurizadas
        '
        Me.LblLibrasPresurizadas.Location = New System.Drawing.Point(369, 121)
        Me.LblLibrasPresurizadas.Name = "LblLibrasPresurizadas"
        Me.LblLibrasPresurizadas.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasPresurizadas.TabIndex = 20
        '
        'Datos_Presurizado
        '
        Me.Datos_Presurizado.AllowUserToAddRows = False
        Me.Datos_Presurizado.AllowUserToDeleteRows = False
        Me.Datos_Presurizado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Presurizado.Location = New System.Drawing.Point(6, 145)
        Me.Datos_Presurizado.Name = "Datos_Presurizado"
        Me.Datos_Presurizado.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Presurizado.TabIndex = 21
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label94)
        Me.GroupBox1.Controls.Add(Me.DTFechaIQF)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtPiezasIQF)
        Me.GroupBox1.Controls.Add(Me.Label91)
        Me.GroupBox1.Controls.Add(Me.TxtLibrasIQF)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TxtTemperaturaAIQF)
        Me.GroupBox1.Controls.Add(Me.Label71)
        Me.GroupBox1.Controls.Add(Me.TxtTemperaturaTIQF)
        Me.GroupBox1.Controls.Add(Me.Label75)
        Me.GroupBox1.Controls.Add(Me.TxtTemperaturaSIQF)
        Me.GroupBox1.Controls.Add(Me.Label65)
        Me.GroupBox1.Controls.Add(Me.DTHInicio)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.DTHTerminoIng)
        Me.GroupBox1.Controls.Add(Me.Label78)
        Me.GroupBox1.Controls.Add(Me.DTHSalida)
        Me.GroupBox1.Controls.Add(Me.BtnAgregarIQF)
        Me.GroupBox1.Controls.Add(Me.BtnQuitarIQF)
        Me.GroupBox1.Controls.Add(Me.BtnTiemposIQF)
        Me.GroupBox1.Controls.Add(Me.Label92)
        Me.GroupBox1.Controls.Add(Me.LblPzasIQF)
        Me.GroupBox1.Controls.Add(Me.Label90)
        Me.GroupBox1.Controls.Add(Me.LblLibrasIQF)
        Me.GroupBox1.Controls.Add(Me.Datos_IQF)
        Me.GroupBox1.Location = New System.Drawing.Point(600, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(590, 303)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IQF"
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(6, 20)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(74, 20)
        Me.Label94.TabIndex = 0
        Me.Label94.Text = "FECHA IQF:"
        '
        'DTFechaIQF
        '
        Me.DTFechaIQF.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTFechaIQF.Location = New System.Drawing.Point(84, 20)
        Me.DTFechaIQF.Name = "DTFechaIQF"
        Me.DTFechaIQF.Size = New System.Drawing.Size(100, 20)
        Me.DTFechaIQF.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(188, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "PIEZAS IQF:"
        '
        'TxtPiezasIQF
        '
        Me.TxtPiezasIQF.Location = New System.Drawing.Point(273, 20)
        Me.TxtPiezasIQF.Name = "TxtPiezasIQF"
        Me.TxtPiezasIQF.Size = New System.Drawing.Size(70, 20)
        Me.TxtPiezasIQF.TabIndex = 3
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(347, 20)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(81, 20)
        Me.Label91.TabIndex = 4
        Me.Label91.Text = "LIBRAS IQF:"
        '
        'TxtLibrasIQF
        '
        Me.TxtLibrasIQF.Location = New System.Drawing.Point(432, 20)
        Me.TxtLibrasIQF.Name = "TxtLibrasIQF"
        Me.TxtLibrasIQF.Size = New System.Drawing.Size(70, 20)
        Me.TxtLibrasIQF.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(123, 20)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "TEMPERATURA AIQF:"
        '
        'TxtTemperaturaAIQF
        '
        Me.TxtTemperaturaAIQF.Location = New System.Drawing.Point(133, 44)
        Me.TxtTemperaturaAIQF.Name = "TxtTemperaturaAIQF"
        Me.TxtTemperaturaAIQF.Size = New System.Drawing.Size(70, 20)
        Me.TxtTemperaturaAIQF.TabIndex = 7
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(207, 44)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(123, 20)
        Me.Label71.TabIndex = 8
        Me.Label71.Text = "TEMPERATURA TIQF:"
        '
        'TxtTemperaturaTIQF
        '
        Me.TxtTemperaturaTIQF.Location = New System.Drawing.Point(334, 44)
        Me.TxtTemperaturaTIQF.Name = "TxtTemperaturaTIQF"
        Me.TxtTemperaturaTIQF.Size = New System.Drawing.Size(70, 20)
        Me.TxtTemperaturaTIQF.TabIndex = 9
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(408, 44)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(123, 20)
        Me.Label75.TabIndex = 10
        Me.Label75.Text = "TEMPERATURA SIQF:"
        '
        'TxtTemperaturaSIQF
        '
        Me.TxtTemperaturaSIQF.Location = New System.Drawing.Point(6, 68)
        Me.TxtTemperaturaSIQF.Name = "TxtTemperaturaSIQF"
        Me.TxtTemperaturaSIQF.Size = New System.Drawing.Size(70, 20)
        Me.TxtTemperaturaSIQF.TabIndex = 11
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(80, 68)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(88, 20)
        Me.Label65.TabIndex = 12
        Me.Label65.Text = "HORA INICIO:"
        '
        'DTHInicio
        '
        Me.DTHInicio.CustomFormat = "HH:mm"
        Me.DTHInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHInicio.Location = New System.Drawing.Point(172, 68)
        Me.DTHInicio.Name = "DTHInicio"
        Me.DTHInicio.ShowUpDown = True
        Me.DTHInicio.Size = New System.Drawing.Size(70, 20)
        Me.DTHInicio.TabIndex = 13
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(246, 68)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(95, 20)
        Me.Label76.TabIndex = 14
        Me.Label76.Text = "HORA TERMINO:"
        '
        'DTHTerminoIng
        '
        Me.DTHTerminoIng.CustomFormat = "HH:mm"
        Me.DTHTerminoIng.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHTerminoIng.Location = New System.Drawing.Point(345, 68)
        Me.DTHTerminoIng.Name = "DTHTerminoIng"
        Me.DTHTerminoIng.ShowUpDown = True
        Me.DTHTerminoIng.Size = New System.Drawing.Size(70, 20)
        Me.DTHTerminoIng.TabIndex = 15
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(419, 68)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(88, 20)
        Me.Label78.TabIndex = 16
        Me.Label78.Text = "HORA SALIDA:"
        '
        'DTHSalida
        '
        Me.DTHSalida.CustomFormat = "HH:mm"
        Me.DTHSalida.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHSalida.Location = New System.Drawing.Point(511, 68)
        Me.DTHSalida.Name = "DTHSalida"
        Me.DTHSalida.ShowUpDown = True
        Me.DTHSalida.Size = New System.Drawing.Size(70, 20)
        Me.DTHSalida.TabIndex = 17
        '
        'BtnAgregarIQF
        '
        Me.BtnAgregarIQF.Location = New System.Drawing.Point(6, 92)
        Me.BtnAgregarIQF.Name = "BtnAgregarIQF"
        Me.BtnAgregarIQF.Size = New System.Drawing.Size(75, 25)
        Me.BtnAgregarIQF.TabIndex = 18
        Me.BtnAgregarIQF.Text = "Agregar"
        Me.BtnAgregarIQF.UseVisualStyleBackColor = True
        '
        'BtnQuitarIQF
        '
        Me.BtnQuitarIQF.Location = New System.Drawing.Point(85, 92)
        Me.BtnQuitarIQF.Name = "BtnQuitarIQF"
        Me.BtnQuitarIQF.Size = New System.Drawing.Size(75, 25)
        Me.BtnQuitarIQF.TabIndex = 19
        Me.BtnQuitarIQF.Text = "Quitar"
        Me.BtnQuitarIQF.UseVisualStyleBackColor = True
        '
        'BtnTiemposIQF
        '
        Me.BtnTiemposIQF.Location = New System.Drawing.Point(164, 92)
        Me.BtnTiemposIQF.Name = "BtnTiemposIQF"
        Me.BtnTiemposIQF.Size = New System.Drawing.Size(121, 25)
        Me.BtnTiemposIQF.TabIndex = 20
        Me.BtnTiemposIQF.Text = "Guardar tiempos"
        Me.BtnTiemposIQF.UseVisualStyleBackColor = True
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(289, 92)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(74, 20)
        Me.Label92.TabIndex = 21
        Me.Label92.Text = "PZAS. IQF:"
        '
        'LblPzasIQF
        '
        Me.LblPzasIQF.Location = New System.Drawing.Point(367, 92)
        Me.LblPzasIQF.Name = "LblPzasIQF"
        Me.LblPzasIQF.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasIQF.TabIndex = 22
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(441, 92)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(81, 20)
        Me.Label90.TabIndex = 23
        Me.Label90.Text = "LIBRAS IQF:"
        '
        'LblLibrasIQF
        '
        Me.LblLibrasIQF.Location = New System.Drawing.Point(6, 121)
        Me.LblLibrasIQF.Name = "LblLibrasIQF"
        Me.LblLibrasIQF.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasIQF.TabIndex = 24
        '
        'Datos_IQF
        '
        Me.Datos_IQF.AllowUserToAddRows = False
        Me.Datos_IQF.AllowUserToDeleteRows = False
        Me.Datos_IQF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_IQF.Location = New System.Drawing.Point(6, 145)
        Me.Datos_IQF.Name = "Datos_IQF"
        Me.Datos_IQF.Size = New System.Drawing.Size(578, 150)
        Me.Datos_IQF.TabIndex = 25
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label55)
        Me.GroupBox3.Controls.Add(Me.DTReproceso)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.TxtReprocesoT)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.TxtLibrasReprocesoT)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.CmbTReproceso)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.CmbOrigenreproceso)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.CmbMotivoRepro)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.LblPzasReproceso)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.LblLibrasReproceso)
        Me.GroupBox3.Controls.Add(Me.Datos_Reproceso)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 313)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(590, 285)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Reproceso"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(6, 20)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(74, 20)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "REPROCESO:"
        '
        'DTReproceso
        '
        Me.DTReproceso.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTReproceso.Location = New System.Drawing.Point(84, 20)
        Me.DTReproceso.Name = "DTReproceso"
        Me.DTReproceso.Size = New System.Drawing.Size(100, 20)
        Me.DTReproceso.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(188, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 20)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "REPROCESO T:"
        '
        'TxtReprocesoT
        '
        Me.TxtReprocesoT.Location = New System.Drawing.Point(280, 20)
        Me.TxtReprocesoT.Name = "TxtReprocesoT"
        Me.TxtReprocesoT.Size = New System.Drawing.Size(70, 20)
        Me.TxtReprocesoT.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(354, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(137, 20)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "LIBRAS REPROCESO T:"
        '
        'TxtLibrasReprocesoT
        '
        Me.TxtLibrasReprocesoT.Location = New System.Drawing.Point(495, 20)
        Me.TxtLibrasReprocesoT.Name = "TxtLibrasReprocesoT"
        Me.TxtLibrasReprocesoT.Size = New System.Drawing.Size(70, 20)
        Me.TxtLibrasReprocesoT.TabIndex = 5
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(6, 44)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(109, 20)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "TIPO REPROCESO:"
        '
        'CmbTReproceso
        '
        Me.CmbTReproceso.FormattingEnabled = True
        Me.CmbTReproceso.Items.AddRange(New Object() {"REPROCESO ENV. A CAMARAS", "PULPA ENV. A CAMARAS", "REPROCESO 2"})
        Me.CmbTReproceso.Location = New System.Drawing.Point(119, 44)
        Me.CmbTReproceso.Name = "CmbTReproceso"
        Me.CmbTReproceso.Size = New System.Drawing.Size(170, 21)
        Me.CmbTReproceso.TabIndex = 7
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(293, 44)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(123, 20)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "ORIGEN REPROCESO:"
        '
        'CmbOrigenreproceso
        '
        Me.CmbOrigenreproceso.FormattingEnabled = True
        Me.CmbOrigenreproceso.Items.AddRange(New Object() {"PRODUCCION", "PT"})
        Me.CmbOrigenreproceso.Location = New System.Drawing.Point(6, 69)
        Me.CmbOrigenreproceso.Name = "CmbOrigenreproceso"
        Me.CmbOrigenreproceso.Size = New System.Drawing.Size(170, 21)
        Me.CmbOrigenreproceso.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(180, 69)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(95, 20)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "MOTIVO REPRO:"
        '
        'CmbMotivoRepro
        '
        Me.CmbMotivoRepro.FormattingEnabled = True
        Me.CmbMotivoRepro.Items.AddRange(New Object() {"SOBRANTE", "MATERIA EXTRAÑA", "MAL SELLADO", "PERFORACION", "RECODIFICADO", "BURBUJA", "RESELLADO", "FUERA DE RANGO", "OTROS"})
        Me.CmbMotivoRepro.Location = New System.Drawing.Point(279, 69)
        Me.CmbMotivoRepro.Name = "CmbMotivoRepro"
        Me.CmbMotivoRepro.Size = New System.Drawing.Size(170, 21)
        Me.CmbMotivoRepro.TabIndex = 11
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(453, 69)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 25)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "Agregar"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(6, 98)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 25)
        Me.Button8.TabIndex = 13
        Me.Button8.Text = "Quitar"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(85, 98)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(116, 20)
        Me.Label43.TabIndex = 14
        Me.Label43.Text = "PZAS. REPROCESO:"
        '
        'LblPzasReproceso
        '
        Me.LblPzasReproceso.Location = New System.Drawing.Point(205, 98)
        Me.LblPzasReproceso.Name = "LblPzasReproceso"
        Me.LblPzasReproceso.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasReproceso.TabIndex = 15
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(279, 98)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(123, 20)
        Me.Label39.TabIndex = 16
        Me.Label39.Text = "LIBRAS REPROCESO:"
        '
        'LblLibrasReproceso
        '
        Me.LblLibrasReproceso.Location = New System.Drawing.Point(406, 98)
        Me.LblLibrasReproceso.Name = "LblLibrasReproceso"
        Me.LblLibrasReproceso.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasReproceso.TabIndex = 17
        '
        'Datos_Reproceso
        '
        Me.Datos_Reproceso.AllowUserToAddRows = False
        Me.Datos_Reproceso.AllowUserToDeleteRows = False
        Me.Datos_Reproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Reproceso.Location = New System.Drawing.Point(6, 127)
        Me.Datos_Reproceso.Name = "Datos_Reproceso"
        Me.Datos_Reproceso.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Reproceso.TabIndex = 18
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label87)
        Me.GroupBox5.Controls.Add(Me.DTDesecho)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.TxtPzasDesecho)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.TxtLibrasDesecho)
        Me.GroupBox5.Controls.Add(Me.Label80)
        Me.GroupBox5.Controls.Add(Me.CmbOrigenDesecho)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.LblPzasDesecho)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Controls.Add(Me.LblLibrasDesecho)
        Me.GroupBox5.Controls.Add(Me.Datos_Desecho)
        Me.GroupBox5.Location = New System.Drawing.Point(600, 313)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(590, 255)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Desecho"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(6, 20)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(60, 20)
        Me.Label87.TabIndex = 0
        Me.Label87.Text = "DESECHO:"
        '
        'DTDesecho
        '
        Me.DTDesecho.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTDesecho.Location = New System.Drawing.Point(70, 20)
        Me.DTDesecho.Name = "DTDesecho"
        Me.DTDesecho.Size = New System.Drawing.Size(100, 20)
        Me.DTDesecho.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(174, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(102, 20)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "PZAS. DESECHO:"
        '
        'TxtPzasDesecho
        '
        Me.TxtPzasDesecho.Location = New System.Drawing.Point(280, 20)
        Me.TxtPzasDesecho.Name = "TxtPzasDesecho"
        Me.TxtPzasDesecho.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasDesecho.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(354, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 20)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "LIBRAS DESECHO:"
        '
        'TxtLibrasDesecho
        '
        Me.TxtLibrasDesecho.Location = New System.Drawing.Point(467, 20)
        Me.TxtLibrasDesecho.Name = "TxtLibrasDesecho"
        Me.TxtLibrasDesecho.Size = New System.Drawing.Size(70, 20)
        Me.TxtLibrasDesecho.TabIndex = 5
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(6, 44)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(109, 20)
        Me.Label80.TabIndex = 6
        Me.Label80.Text = "ORIGEN DESECHO:"
        '
        'CmbOrigenDesecho
        '
        Me.CmbOrigenDesecho.FormattingEnabled = True
        Me.CmbOrigenDesecho.Items.AddRange(New Object() {"PT"})
        Me.CmbOrigenDesecho.Location = New System.Drawing.Point(119, 44)
        Me.CmbOrigenDesecho.Name = "CmbOrigenDesecho"
        Me.CmbOrigenDesecho.Size = New System.Drawing.Size(170, 21)
        Me.CmbOrigenDesecho.TabIndex = 7
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(293, 44)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 25)
        Me.Button11.TabIndex = 8
        Me.Button11.Text = "Agregar"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(372, 44)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(75, 25)
        Me.Button10.TabIndex = 9
        Me.Button10.Text = "Quitar"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(451, 44)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(102, 20)
        Me.Label77.TabIndex = 10
        Me.Label77.Text = "PZAS. DESECHO:"
        '
        'LblPzasDesecho
        '
        Me.LblPzasDesecho.Location = New System.Drawing.Point(6, 73)
        Me.LblPzasDesecho.Name = "LblPzasDesecho"
        Me.LblPzasDesecho.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasDesecho.TabIndex = 11
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(80, 73)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(109, 20)
        Me.Label58.TabIndex = 12
        Me.Label58.Text = "LIBRAS DESECHO:"
        '
        'LblLibrasDesecho
        '
        Me.LblLibrasDesecho.Location = New System.Drawing.Point(193, 73)
        Me.LblLibrasDesecho.Name = "LblLibrasDesecho"
        Me.LblLibrasDesecho.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasDesecho.TabIndex = 13
        '
        'Datos_Desecho
        '
        Me.Datos_Desecho.AllowUserToAddRows = False
        Me.Datos_Desecho.AllowUserToDeleteRows = False
        Me.Datos_Desecho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Desecho.Location = New System.Drawing.Point(6, 97)
        Me.Datos_Desecho.Name = "Datos_Desecho"
        Me.Datos_Desecho.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Desecho.TabIndex = 14
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label70)
        Me.GroupBox6.Controls.Add(Me.DTMuestras)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.TxtPzasMuestra)
        Me.GroupBox6.Controls.Add(Me.Label95)
        Me.GroupBox6.Controls.Add(Me.TxtLibrasMuestra)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.CmbOrigenMuestra)
        Me.GroupBox6.Controls.Add(Me.Button13)
        Me.GroupBox6.Controls.Add(Me.Label96)
        Me.GroupBox6.Controls.Add(Me.TxtPzasMuestra2)
        Me.GroupBox6.Controls.Add(Me.Label97)
        Me.GroupBox6.Controls.Add(Me.TxtLibrasMuestra2)
        Me.GroupBox6.Controls.Add(Me.Label67)
        Me.GroupBox6.Controls.Add(Me.CmbOrigenMuestra2)
        Me.GroupBox6.Controls.Add(Me.Button14)
        Me.GroupBox6.Controls.Add(Me.Button12)
        Me.GroupBox6.Controls.Add(Me.Label85)
        Me.GroupBox6.Controls.Add(Me.LblPzasMuestra)
        Me.GroupBox6.Controls.Add(Me.Label83)
        Me.GroupBox6.Controls.Add(Me.LblLibrasMuestra)
        Me.GroupBox6.Controls.Add(Me.Datos_Muestra)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 602)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(590, 289)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Muestras"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(6, 20)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(67, 20)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "MUESTRAS:"
        '
        'DTMuestras
        '
        Me.DTMuestras.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTMuestras.Location = New System.Drawing.Point(77, 20)
        Me.DTMuestras.Name = "DTMuestras"
        Me.DTMuestras.Size = New System.Drawing.Size(100, 20)
        Me.DTMuestras.TabIndex = 1
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(181, 20)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(102, 20)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "PZAS. MUESTRA:"
        '
        'TxtPzasMuestra
        '
        Me.TxtPzasMuestra.Location = New System.Drawing.Point(287, 20)
        Me.TxtPzasMuestra.Name = "TxtPzasMuestra"
        Me.TxtPzasMuestra.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasMuestra.TabIndex = 3
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(361, 20)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(109, 20)
        Me.Label95.TabIndex = 4
        Me.Label95.Text = "LIBRAS MUESTRA:"
        '
        'TxtLibrasMuestra
        '
        Me.TxtLibrasMuestra.Location = New System.Drawing.Point(474, 20)
        Me.TxtLibrasMuestra.Name = "TxtLibrasMuestra"
        Me.TxtLibrasMuestra.Size = New System.Drawing.Size(70, 20)
        Me.TxtLibrasMuestra.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "ORIGEN MUESTRA:"
        '
        'CmbOrigenMuestra
        '
        Me.CmbOrigenMuestra.FormattingEnabled = True
        Me.CmbOrigenMuestra.Items.AddRange(New Object() {"CONTROL DE CALIDAD", "I+D"})
        Me.CmbOrigenMuestra.Location = New System.Drawing.Point(119, 44)
        Me.CmbOrigenMuestra.Name = "CmbOrigenMuestra"
        Me.CmbOrigenMuestra.Size = New System.Drawing.Size(170, 21)
        Me.CmbOrigenMuestra.TabIndex = 7
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(293, 44)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(75, 25)
        Me.Button13.TabIndex = 8
        Me.Button13.Text = "Agregar"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(372, 44)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(109, 20)
        Me.Label96.TabIndex = 9
        Me.Label96.Text = "PZAS. MUESTRA2:"
        '
        'TxtPzasMuestra2
        '
        Me.TxtPzasMuestra2.Location = New System.Drawing.Point(485, 44)
        Me.TxtPzasMuestra2.Name = "TxtPzasMuestra2"
        Me.TxtPzasMuestra2.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasMuestra2.TabIndex = 10
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(6, 73)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(116, 20)
        Me.Label97.TabIndex = 11
        Me.Label97.Text = "LIBRAS MUESTRA2:"
        '
        'TxtLibrasMuestra2
        '
        Me.TxtLibrasMuestra2.Location = New System.Drawing.Point(126, 73)
        Me.TxtLibrasMuestra2.Name = "TxtLibrasMuestra2"
        Me.TxtLibrasMuestra2.Size = New System.Drawing.Size(70, 20)
        Me.TxtLibrasMuestra2.TabIndex = 12
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(200, 73)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(116, 20)
        Me.Label67.TabIndex = 13
        Me.Label67.Text = "ORIGEN MUESTRA2:"
        '
        'CmbOrigenMuestra2
        '
        Me.CmbOrigenMuestra2.FormattingEnabled = True
        Me.CmbOrigenMuestra2.Items.AddRange(New Object() {"CONTROL DE CALIDAD"})
        Me.CmbOrigenMuestra2.Location = New System.Drawing.Point(320, 73)
        Me.CmbOrigenMuestra2.Name = "CmbOrigenMuestra2"
        Me.CmbOrigenMuestra2.Size = New System.Drawing.Size(170, 21)
        Me.CmbOrigenMuestra2.TabIndex = 14
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(494, 73)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(79, 25)
        Me.Button14.TabIndex = 15
        Me.Button14.Text = "Agregar 2"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(6, 102)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(75, 25)
        Me.Button12.TabIndex = 16
        Me.Button12.Text = "Quitar"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(85, 102)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(102, 20)
        Me.Label85.TabIndex = 17
        Me.Label85.Text = "PZAS. MUESTRA:"
        '
        'LblPzasMuestra
        '
        Me.LblPzasMuestra.Location = New System.Drawing.Point(191, 102)
        Me.LblPzasMuestra.Name = "LblPzasMuestra"
        Me.LblPzasMuestra.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasMuestra.TabIndex = 18
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(265, 102)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(109, 20)
        Me.Label83.TabIndex = 19
        Me.Label83.Text = "LIBRAS MUESTRA:"
        '
        'LblLibrasMuestra
        '
        Me.LblLibrasMuestra.Location = New System.Drawing.Point(378, 102)
        Me.LblLibrasMuestra.Name = "LblLibrasMuestra"
        Me.LblLibrasMuestra.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasMuestra.TabIndex = 20
        '
        'Datos_Muestra
        '
        Me.Datos_Muestra.AllowUserToAddRows = False
        Me.Datos_Muestra.AllowUserToDeleteRows = False
        Me.Datos_Muestra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Muestra.Location = New System.Drawing.Point(6, 131)
        Me.Datos_Muestra.Name = "Datos_Muestra"
        Me.Datos_Muestra.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Muestra.TabIndex = 21
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label88)
        Me.GroupBox12.Controls.Add(Me.DTSobrante)
        Me.GroupBox12.Controls.Add(Me.Label89)
        Me.GroupBox12.Controls.Add(Me.TxtPzasSobrantes)
        Me.GroupBox12.Controls.Add(Me.Label93)
        Me.GroupBox12.Controls.Add(Me.TxtLbsSobrantes)
        Me.GroupBox12.Controls.Add(Me.Button7)
        Me.GroupBox12.Controls.Add(Me.Button2)
        Me.GroupBox12.Controls.Add(Me.Label84)
        Me.GroupBox12.Controls.Add(Me.LblPzasSobrantes)
        Me.GroupBox12.Controls.Add(Me.Label61)
        Me.GroupBox12.Controls.Add(Me.LblLbsSobrantes)
        Me.GroupBox12.Controls.Add(Me.Datos_Sobrntes)
        Me.GroupBox12.Location = New System.Drawing.Point(600, 602)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(590, 231)
        Me.GroupBox12.TabIndex = 5
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Sobrantes"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(6, 20)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(67, 20)
        Me.Label88.TabIndex = 0
        Me.Label88.Text = "SOBRANTE:"
        '
        'DTSobrante
        '
        Me.DTSobrante.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTSobrante.Location = New System.Drawing.Point(77, 20)
        Me.DTSobrante.Name = "DTSobrante"
        Me.DTSobrante.Size = New System.Drawing.Size(100, 20)
        Me.DTSobrante.TabIndex = 1
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(181, 20)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(116, 20)
        Me.Label89.TabIndex = 2
        Me.Label89.Text = "PZAS. SOBRANTES:"
        '
        'TxtPzasSobrantes
        '
        Me.TxtPzasSobrantes.Location = New System.Drawing.Point(301, 20)
        Me.TxtPzasSobrantes.Name = "TxtPzasSobrantes"
        Me.TxtPzasSobrantes.Size = New System.Drawing.Size(70, 20)
        Me.TxtPzasSobrantes.TabIndex = 3
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(375, 20)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(109, 20)
        Me.Label93.TabIndex = 4
        Me.Label93.Text = "LBS. SOBRANTES:"
        '
        'TxtLbsSobrantes
        '
        Me.TxtLbsSobrantes.Location = New System.Drawing.Point(488, 20)
        Me.TxtLbsSobrantes.Name = "TxtLbsSobrantes"
        Me.TxtLbsSobrantes.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsSobrantes.TabIndex = 5
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(6, 44)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 25)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "Agregar"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(85, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Quitar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(164, 44)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(116, 20)
        Me.Label84.TabIndex = 8
        Me.Label84.Text = "PZAS. SOBRANTES:"
        '
        'LblPzasSobrantes
        '
        Me.LblPzasSobrantes.Location = New System.Drawing.Point(284, 44)
        Me.LblPzasSobrantes.Name = "LblPzasSobrantes"
        Me.LblPzasSobrantes.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasSobrantes.TabIndex = 9
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(358, 44)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(109, 20)
        Me.Label61.TabIndex = 10
        Me.Label61.Text = "LBS. SOBRANTES:"
        '
        'LblLbsSobrantes
        '
        Me.LblLbsSobrantes.Location = New System.Drawing.Point(471, 44)
        Me.LblLbsSobrantes.Name = "LblLbsSobrantes"
        Me.LblLbsSobrantes.Size = New System.Drawing.Size(70, 20)
        Me.LblLbsSobrantes.TabIndex = 11
        '
        'Datos_Sobrntes
        '
        Me.Datos_Sobrntes.AllowUserToAddRows = False
        Me.Datos_Sobrntes.AllowUserToDeleteRows = False
        Me.Datos_Sobrntes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Sobrntes.Location = New System.Drawing.Point(6, 73)
        Me.Datos_Sobrntes.Name = "Datos_Sobrntes"
        Me.Datos_Sobrntes.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Sobrntes.TabIndex = 12
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label79)
        Me.GroupBox8.Controls.Add(Me.DTSecundario)
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Controls.Add(Me.TxtSecEtiquetado)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.TxtSecTapadas)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.TxtSecEnfajillado)
        Me.GroupBox8.Controls.Add(Me.Label52)
        Me.GroupBox8.Controls.Add(Me.TxtTempSecundario)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.TxtLbsSecund)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.DTSecInicio)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.DTSecFin)
        Me.GroupBox8.Controls.Add(Me.BtnAgregarSecundario)
        Me.GroupBox8.Controls.Add(Me.BtnEliminarSecundario)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Controls.Add(Me.LblPzasTEtiq)
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.LblPzasTTapadas)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.LblPzasTenfaj)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.LblLibrasTSecun)
        Me.GroupBox8.Controls.Add(Me.Datos_Secundario)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 895)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(590, 303)
        Me.GroupBox8.TabIndex = 6
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Empaque secundario"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(6, 20)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(81, 20)
        Me.Label79.TabIndex = 0
        Me.Label79.Text = "SECUNDARIO:"
        '
        'DTSecundario
        '
        Me.DTSecundario.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTSecundario.Location = New System.Drawing.Point(91, 20)
        Me.DTSecundario.Name = "DTSecundario"
        Me.DTSecundario.Size = New System.Drawing.Size(100, 20)
        Me.DTSecundario.TabIndex = 1
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(195, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(109, 20)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "SEC ETIQUETADO:"
        '
        'TxtSecEtiquetado
        '
        Me.TxtSecEtiquetado.Location = New System.Drawing.Point(308, 20)
        Me.TxtSecEtiquetado.Name = "TxtSecEtiquetado"
        Me.TxtSecEtiquetado.Size = New System.Drawing.Size(70, 20)
        Me.TxtSecEtiquetado.TabIndex = 3
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(382, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 20)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "SEC TAPADAS:"
        '
        'TxtSecTapadas
        '
        Me.TxtSecTapadas.Location = New System.Drawing.Point(474, 20)
        Me.TxtSecTapadas.Name = "TxtSecTapadas"
        Me.TxtSecTapadas.Size = New System.Drawing.Size(70, 20)
        Me.TxtSecTapadas.TabIndex = 5
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 20)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "SEC ENFAJILLADO:"
        '
        'TxtSecEnfajillado
        '
        Me.TxtSecEnfajillado.Location = New System.Drawing.Point(126, 44)
        Me.TxtSecEnfajillado.Name = "TxtSecEnfajillado"
        Me.TxtSecEnfajillado.Size = New System.Drawing.Size(70, 20)
        Me.TxtSecEnfajillado.TabIndex = 7
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(200, 44)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(116, 20)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "TEMP SECUNDARIO:"
        '
        'TxtTempSecundario
        '
        Me.TxtTempSecundario.Location = New System.Drawing.Point(320, 44)
        Me.TxtTempSecundario.Name = "TxtTempSecundario"
        Me.TxtTempSecundario.Size = New System.Drawing.Size(70, 20)
        Me.TxtTempSecundario.TabIndex = 9
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(394, 44)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(88, 20)
        Me.Label54.TabIndex = 10
        Me.Label54.Text = "LBS. SECUND:"
        '
        'TxtLbsSecund
        '
        Me.TxtLbsSecund.Location = New System.Drawing.Point(486, 44)
        Me.TxtLbsSecund.Name = "TxtLbsSecund"
        Me.TxtLbsSecund.Size = New System.Drawing.Size(70, 20)
        Me.TxtLbsSecund.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "HORA INICIO:"
        '
        'DTSecInicio
        '
        Me.DTSecInicio.CustomFormat = "HH:mm"
        Me.DTSecInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTSecInicio.Location = New System.Drawing.Point(98, 68)
        Me.DTSecInicio.Name = "DTSecInicio"
        Me.DTSecInicio.ShowUpDown = True
        Me.DTSecInicio.Size = New System.Drawing.Size(70, 20)
        Me.DTSecInicio.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(172, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 20)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "HORA FIN:"
        '
        'DTSecFin
        '
        Me.DTSecFin.CustomFormat = "HH:mm"
        Me.DTSecFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTSecFin.Location = New System.Drawing.Point(243, 68)
        Me.DTSecFin.Name = "DTSecFin"
        Me.DTSecFin.ShowUpDown = True
        Me.DTSecFin.Size = New System.Drawing.Size(70, 20)
        Me.DTSecFin.TabIndex = 15
        '
        'BtnAgregarSecundario
        '
        Me.BtnAgregarSecundario.Location = New System.Drawing.Point(317, 68)
        Me.BtnAgregarSecundario.Name = "BtnAgregarSecundario"
        Me.BtnAgregarSecundario.Size = New System.Drawing.Size(75, 25)
        Me.BtnAgregarSecundario.TabIndex = 16
        Me.BtnAgregarSecundario.Text = "Agregar"
        Me.BtnAgregarSecundario.UseVisualStyleBackColor = True
        '
        'BtnEliminarSecundario
        '
        Me.BtnEliminarSecundario.Location = New System.Drawing.Point(396, 68)
        Me.BtnEliminarSecundario.Name = "BtnEliminarSecundario"
        Me.BtnEliminarSecundario.Size = New System.Drawing.Size(75, 25)
        Me.BtnEliminarSecundario.TabIndex = 17
        Me.BtnEliminarSecundario.Text = "Quitar"
        Me.BtnEliminarSecundario.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(475, 68)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(88, 20)
        Me.Label57.TabIndex = 18
        Me.Label57.Text = "PZAS. TETIQ:"
        '
        'LblPzasTEtiq
        '
        Me.LblPzasTEtiq.Location = New System.Drawing.Point(6, 97)
        Me.LblPzasTEtiq.Name = "LblPzasTEtiq"
        Me.LblPzasTEtiq.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasTEtiq.TabIndex = 19
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(80, 97)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(109, 20)
        Me.Label44.TabIndex = 20
        Me.Label44.Text = "PZAS. TTAPADAS:"
        '
        'LblPzasTTapadas
        '
        Me.LblPzasTTapadas.Location = New System.Drawing.Point(193, 97)
        Me.LblPzasTTapadas.Name = "LblPzasTTapadas"
        Me.LblPzasTTapadas.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasTTapadas.TabIndex = 21
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(267, 97)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(95, 20)
        Me.Label42.TabIndex = 22
        Me.Label42.Text = "PZAS. TENFAJ:"
        '
        'LblPzasTenfaj
        '
        Me.LblPzasTenfaj.Location = New System.Drawing.Point(366, 97)
        Me.LblPzasTenfaj.Name = "LblPzasTenfaj"
        Me.LblPzasTenfaj.Size = New System.Drawing.Size(70, 20)
        Me.LblPzasTenfaj.TabIndex = 23
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(440, 97)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(102, 20)
        Me.Label56.TabIndex = 24
        Me.Label56.Text = "LIBRAS TSECUN:"
        '
        'LblLibrasTSecun
        '
        Me.LblLibrasTSecun.Location = New System.Drawing.Point(6, 121)
        Me.LblLibrasTSecun.Name = "LblLibrasTSecun"
        Me.LblLibrasTSecun.Size = New System.Drawing.Size(70, 20)
        Me.LblLibrasTSecun.TabIndex = 25
        '
        'Datos_Secundario
        '
        Me.Datos_Secundario.AllowUserToAddRows = False
        Me.Datos_Secundario.AllowUserToDeleteRows = False
        Me.Datos_Secundario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Secundario.Location = New System.Drawing.Point(6, 145)
        Me.Datos_Secundario.Name = "Datos_Secundario"
        Me.Datos_Secundario.Size = New System.Drawing.Size(578, 150)
        Me.Datos_Secundario.TabIndex = 26
        '
        'Paletizado
        '
        Me.Paletizado.AutoScroll = True
        Me.Paletizado.Controls.Add(Me.CtnRend1)
        Me.Paletizado.Location = New System.Drawing.Point(4, 22)
        Me.Paletizado.Name = "Paletizado"
        Me.Paletizado.Padding = New System.Windows.Forms.Padding(3)
        Me.Paletizado.Size = New System.Drawing.Size(1256, 692)
        Me.Paletizado.TabIndex = 1
        Me.Paletizado.Text = "Paletizado"
        Me.Paletizado.UseVisualStyleBackColor = True
        '
        'CtnRend1
        '
        Me.CtnRend1.Controls.Add(Me.GroupBox4)
        Me.CtnRend1.Controls.Add(Me.CtnRend2)
        Me.CtnRend1.Controls.Add(Me.CtnRend3)
        Me.CtnRend1.Controls.Add(Me.CtnRend4)
        Me.CtnRend1.Controls.Add(Me.ShapeContainer4)
        Me.CtnRend1.Location = New System.Drawing.Point(6, 6)
        Me.CtnRend1.Name = "CtnRend1"
        Me.CtnRend1.Size = New System.Drawing.Size(1220, 743)
        Me.CtnRend1.TabIndex = 0
        Me.CtnRend1.TabStop = False
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer4.Size = New System.Drawing.Size(1220, 743)
        Me.ShapeContainer4.TabIndex = 4
        Me.ShapeContainer4.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Location = New System.Drawing.Point(3, 17)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1205, 58)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label72)
        Me.GroupBox4.Controls.Add(Me.HinicioEmpacado)
        Me.GroupBox4.Controls.Add(Me.Label73)
        Me.GroupBox4.Controls.Add(Me.HoraFinEmpacado)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.TxtTemperaturaEmpacado)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.dtFCaducidad)
        Me.GroupBox4.Controls.Add(Me.BtnTiemposEmpacado)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1200, 53)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Empacado"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(6, 20)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(88, 20)
        Me.Label72.TabIndex = 0
        Me.Label72.Text = "HORA INICIO:"
        '
        'HinicioEmpacado
        '
        Me.HinicioEmpacado.CustomFormat = "HH:mm"
        Me.HinicioEmpacado.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HinicioEmpacado.Location = New System.Drawing.Point(98, 20)
        Me.HinicioEmpacado.Name = "HinicioEmpacado"
        Me.HinicioEmpacado.ShowUpDown = True
        Me.HinicioEmpacado.Size = New System.Drawing.Size(70, 20)
        Me.HinicioEmpacado.TabIndex = 1
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(172, 20)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(67, 20)
        Me.Label73.TabIndex = 2
        Me.Label73.Text = "HORA FIN:"
        '
        'HoraFinEmpacado
        '
        Me.HoraFinEmpacado.CustomFormat = "HH:mm"
        Me.HoraFinEmpacado.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HoraFinEmpacado.Location = New System.Drawing.Point(243, 20)
        Me.HoraFinEmpacado.Name = "HoraFinEmpacado"
        Me.HoraFinEmpacado.ShowUpDown = True
        Me.HoraFinEmpacado.Size = New System.Drawing.Size(70, 20)
        Me.HoraFinEmpacado.TabIndex = 3
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(317, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(151, 20)
        Me.Label59.TabIndex = 4
        Me.Label59.Text = "TEMPERATURA EMPACADO:"
        '
        'TxtTemperaturaEmpacado
        '
        Me.TxtTemperaturaEmpacado.Location = New System.Drawing.Point(472, 20)
        Me.TxtTemperaturaEmpacado.Name = "TxtTemperaturaEmpacado"
        Me.TxtTemperaturaEmpacado.Size = New System.Drawing.Size(70, 20)
        Me.TxtTemperaturaEmpacado.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(546, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(95, 20)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "F. CADUCIDAD:"
        '
        'dtFCaducidad
        '
        Me.dtFCaducidad.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtFCaducidad.Location = New System.Drawing.Point(645, 20)
        Me.dtFCaducidad.Name = "dtFCaducidad"
        Me.dtFCaducidad.Size = New System.Drawing.Size(100, 20)
        Me.dtFCaducidad.TabIndex = 7
        '
        'BtnTiemposEmpacado
        '
        Me.BtnTiemposEmpacado.Location = New System.Drawing.Point(749, 20)
        Me.BtnTiemposEmpacado.Name = "BtnTiemposEmpacado"
        Me.BtnTiemposEmpacado.Size = New System.Drawing.Size(121, 25)
        Me.BtnTiemposEmpacado.TabIndex = 8
        Me.BtnTiemposEmpacado.Text = "Guardar tiempos"
        Me.BtnTiemposEmpacado.UseVisualStyleBackColor = True
        '
        'CtnRend2
        '
        Me.CtnRend2.Controls.Add(Me.Label41)
        Me.CtnRend2.Controls.Add(Me.DTFechaPallet)
        Me.CtnRend2.Controls.Add(Me.Label74)
        Me.CtnRend2.Controls.Add(Me.CmbTarimas)
        Me.CtnRend2.Controls.Add(Me.Label14)
        Me.CtnRend2.Controls.Add(Me.CmbPedido)
        Me.CtnRend2.Controls.Add(Me.Label68)
        Me.CtnRend2.Controls.Add(Me.TxtNoPalletInt)
        Me.CtnRend2.Controls.Add(Me.BtnRegistrarPallet)
        Me.CtnRend2.Controls.Add(Me.BtnEliminarPallet)
        Me.CtnRend2.Controls.Add(Me.BtnImprimirEtiquetaP)
        Me.CtnRend2.Controls.Add(Me.BtnFLAG)
        Me.CtnRend2.Controls.Add(Me.Label6)
        Me.CtnRend2.Controls.Add(Me.LblPallets)
        Me.CtnRend2.Controls.Add(Me.Datos_Pallets)
        Me.CtnRend2.Location = New System.Drawing.Point(6, 77)
        Me.CtnRend2.Name = "CtnRend2"
        Me.CtnRend2.Size = New System.Drawing.Size(1200, 236)
        Me.CtnRend2.TabIndex = 1
        Me.CtnRend2.TabStop = False
        Me.CtnRend2.Text = "Pallets"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(6, 20)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(95, 20)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "FECHA PALLET:"
        '
        'DTFechaPallet
        '
        Me.DTFechaPallet.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTFechaPallet.Location = New System.Drawing.Point(105, 20)
        Me.DTFechaPallet.Name = "DTFechaPallet"
        Me.DTFechaPallet.Size = New System.Drawing.Size(100, 20)
        Me.DTFechaPallet.TabIndex = 1
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(209, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(53, 20)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "TARIMA:"
        '
        'CmbTarimas
        '
        Me.CmbTarimas.FormattingEnabled = True
        Me.CmbTarimas.Location = New System.Drawing.Point(266, 20)
        Me.CmbTarimas.Name = "CmbTarimas"
        Me.CmbTarimas.Size = New System.Drawing.Size(170, 21)
        Me.CmbTarimas.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(440, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 20)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "PEDIDO:"
        '
        'CmbPedido
        '
        Me.CmbPedido.FormattingEnabled = True
        Me.CmbPedido.Location = New System.Drawing.Point(497, 20)
        Me.CmbPedido.Name = "CmbPedido"
        Me.CmbPedido.Size = New System.Drawing.Size(170, 21)
        Me.CmbPedido.TabIndex = 5
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(671, 20)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(137, 20)
        Me.Label68.TabIndex = 6
        Me.Label68.Text = "No. PALLET INTERNO:"
        '
        'TxtNoPalletInt
        '
        Me.TxtNoPalletInt.Location = New System.Drawing.Point(812, 20)
        Me.TxtNoPalletInt.Name = "TxtNoPalletInt"
        Me.TxtNoPalletInt.Size = New System.Drawing.Size(70, 20)
        Me.TxtNoPalletInt.TabIndex = 7
        '
        'BtnRegistrarPallet
        '
        Me.BtnRegistrarPallet.Location = New System.Drawing.Point(886, 20)
        Me.BtnRegistrarPallet.Name = "BtnRegistrarPallet"
        Me.BtnRegistrarPallet.Size = New System.Drawing.Size(128, 25)
        Me.BtnRegistrarPallet.TabIndex = 8
        Me.BtnRegistrarPallet.Text = "Registrar pallet"
        Me.BtnRegistrarPallet.UseVisualStyleBackColor = True
        '
        'BtnEliminarPallet
        '
        Me.BtnEliminarPallet.Location = New System.Drawing.Point(1018, 20)
        Me.BtnEliminarPallet.Name = "BtnEliminarPallet"
        Me.BtnEliminarPallet.Size = New System.Drawing.Size(121, 25)
        Me.BtnEliminarPallet.TabIndex = 9
        Me.BtnEliminarPallet.Text = "Eliminar pallet"
        Me.BtnEliminarPallet.UseVisualStyleBackColor = True
        '
        'BtnImprimirEtiquetaP
        '
        Me.BtnImprimirEtiquetaP.Location = New System.Drawing.Point(6, 49)
        Me.BtnImprimirEtiquetaP.Name = "BtnImprimirEtiquetaP"
        Me.BtnImprimirEtiquetaP.Size = New System.Drawing.Size(135, 25)
        Me.BtnImprimirEtiquetaP.TabIndex = 10
        Me.BtnImprimirEtiquetaP.Text = "Imprimir etiqueta"
        Me.BtnImprimirEtiquetaP.UseVisualStyleBackColor = True
        '
        'BtnFLAG
        '
        Me.BtnFLAG.Location = New System.Drawing.Point(145, 49)
        Me.BtnFLAG.Name = "BtnFLAG"
        Me.BtnFLAG.Size = New System.Drawing.Size(75, 25)
        Me.BtnFLAG.TabIndex = 11
        Me.BtnFLAG.Text = "FLAG"
        Me.BtnFLAG.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "PALLETS:"
        '
        'LblPallets
        '
        Me.LblPallets.Location = New System.Drawing.Point(288, 49)
        Me.LblPallets.Name = "LblPallets"
        Me.LblPallets.Size = New System.Drawing.Size(70, 20)
        Me.LblPallets.TabIndex = 13
        '
        'Datos_Pallets
        '
        Me.Datos_Pallets.AllowUserToAddRows = False
        Me.Datos_Pallets.AllowUserToDeleteRows = False
        Me.Datos_Pallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Pallets.Location = New System.Drawing.Point(6, 78)
        Me.Datos_Pallets.Name = "Datos_Pallets"
        Me.Datos_Pallets.Size = New System.Drawing.Size(1188, 150)
        Me.Datos_Pallets.TabIndex = 14
        '
        'CtnRend3
        '
        Me.CtnRend3.Controls.Add(Me.Label69)
        Me.CtnRend3.Controls.Add(Me.DDetFecha)
        Me.CtnRend3.Controls.Add(Me.Label34)
        Me.CtnRend3.Controls.Add(Me.TxtCajasDescargar)
        Me.CtnRend3.Controls.Add(Me.CheckCaja)
        Me.CtnRend3.Controls.Add(Me.CheckMix)
        Me.CtnRend3.Controls.Add(Me.BtnAgregarDetPal)
        Me.CtnRend3.Controls.Add(Me.BtnEliminarDetPal)
        Me.CtnRend3.Controls.Add(Me.Label3)
        Me.CtnRend3.Controls.Add(Me.LblCajas)
        Me.CtnRend3.Controls.Add(Me.Datos_Cajas)
        Me.CtnRend3.Location = New System.Drawing.Point(6, 317)
        Me.CtnRend3.Name = "CtnRend3"
        Me.CtnRend3.Size = New System.Drawing.Size(1200, 207)
        Me.CtnRend3.TabIndex = 2
        Me.CtnRend3.TabStop = False
        Me.CtnRend3.Text = "Cajas"
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(6, 20)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(46, 20)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "FECHA:"
        '
        'DDetFecha
        '
        Me.DDetFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DDetFecha.Location = New System.Drawing.Point(56, 20)
        Me.DDetFecha.Name = "DDetFecha"
        Me.DDetFecha.Size = New System.Drawing.Size(100, 20)
        Me.DDetFecha.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(160, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 20)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "CAJAS:"
        '
        'TxtCajasDescargar
        '
        Me.TxtCajasDescargar.Location = New System.Drawing.Point(210, 20)
        Me.TxtCajasDescargar.Name = "TxtCajasDescargar"
        Me.TxtCajasDescargar.Size = New System.Drawing.Size(70, 20)
        Me.TxtCajasDescargar.TabIndex = 3
        Me.TxtCajasDescargar.Text = "0"
        '
        'CheckCaja
        '
        Me.CheckCaja.Location = New System.Drawing.Point(284, 20)
        Me.CheckCaja.Name = "CheckCaja"
        Me.CheckCaja.Size = New System.Drawing.Size(120, 24)
        Me.CheckCaja.TabIndex = 4
        Me.CheckCaja.Text = "Caja combinada"
        Me.CheckCaja.UseVisualStyleBackColor = True
        '
        'CheckMix
        '
        Me.CheckMix.Location = New System.Drawing.Point(408, 20)
        Me.CheckMix.Name = "CheckMix"
        Me.CheckMix.Size = New System.Drawing.Size(120, 24)
        Me.CheckMix.TabIndex = 5
        Me.CheckMix.Text = "Caja MIX"
        Me.CheckMix.UseVisualStyleBackColor = True
        '
        'BtnAgregarDetPal
        '
        Me.BtnAgregarDetPal.Location = New System.Drawing.Point(532, 20)
        Me.BtnAgregarDetPal.Name = "BtnAgregarDetPal"
        Me.BtnAgregarDetPal.Size = New System.Drawing.Size(107, 25)
        Me.BtnAgregarDetPal.TabIndex = 6
        Me.BtnAgregarDetPal.Text = "Agregar cajas"
        Me.BtnAgregarDetPal.UseVisualStyleBackColor = True
        '
        'BtnEliminarDetPal
        '
        Me.BtnEliminarDetPal.Location = New System.Drawing.Point(643, 20)
        Me.BtnEliminarDetPal.Name = "BtnEliminarDetPal"
        Me.BtnEliminarDetPal.Size = New System.Drawing.Size(93, 25)
        Me.BtnEliminarDetPal.TabIndex = 7
        Me.BtnEliminarDetPal.Text = "Quitar caja"
        Me.BtnEliminarDetPal.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(740, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "CAJAS:"
        '
        'LblCajas
        '
        Me.LblCajas.Location = New System.Drawing.Point(790, 20)
        Me.LblCajas.Name = "LblCajas"
        Me.LblCajas.Size = New System.Drawing.Size(70, 20)
        Me.LblCajas.TabIndex = 9
        '
        'Datos_Cajas
        '
        Me.Datos_Cajas.AllowUserToAddRows = False
        Me.Datos_Cajas.AllowUserToDeleteRows = False
        Me.Datos_Cajas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Cajas.Location = New System.Drawing.Point(6, 49)
        Me.Datos_Cajas.Name = "Datos_Cajas"
        Me.Datos_Cajas.Size = New System.Drawing.Size(1188, 150)
        Me.Datos_Cajas.TabIndex = 10
        '
        'CtnRend4
        '
        Me.CtnRend4.Controls.Add(Me.Label136)
        Me.CtnRend4.Controls.Add(Me.TxtPiezasDescargar)
        Me.CtnRend4.Controls.Add(Me.Button3)
        Me.CtnRend4.Controls.Add(Me.BtnquitarPieza)
        Me.CtnRend4.Controls.Add(Me.Label135)
        Me.CtnRend4.Controls.Add(Me.LblPiezas)
        Me.CtnRend4.Controls.Add(Me.Datos_Piezas)
        Me.CtnRend4.Location = New System.Drawing.Point(6, 528)
        Me.CtnRend4.Name = "CtnRend4"
        Me.CtnRend4.Size = New System.Drawing.Size(1200, 207)
        Me.CtnRend4.TabIndex = 3
        Me.CtnRend4.TabStop = False
        Me.CtnRend4.Text = "Piezas"
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(6, 20)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(53, 20)
        Me.Label136.TabIndex = 0
        Me.Label136.Text = "PIEZAS:"
        '
        'TxtPiezasDescargar
        '
        Me.TxtPiezasDescargar.Location = New System.Drawing.Point(63, 20)
        Me.TxtPiezasDescargar.Name = "TxtPiezasDescargar"
        Me.TxtPiezasDescargar.Size = New System.Drawing.Size(70, 20)
        Me.TxtPiezasDescargar.TabIndex = 1
        Me.TxtPiezasDescargar.Text = "0"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(137, 20)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Agregar"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BtnquitarPieza
        '
        Me.BtnquitarPieza.Location = New System.Drawing.Point(216, 20)
        Me.BtnquitarPieza.Name = "BtnquitarPieza"
        Me.BtnquitarPieza.Size = New System.Drawing.Size(75, 25)
        Me.BtnquitarPieza.TabIndex = 3
        Me.BtnquitarPieza.Text = "Quitar"
        Me.BtnquitarPieza.UseVisualStyleBackColor = True
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(295, 20)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(53, 20)
        Me.Label135.TabIndex = 4
        Me.Label135.Text = "PIEZAS:"
        '
        'LblPiezas
        '
        Me.LblPiezas.Location = New System.Drawing.Point(352, 20)
        Me.LblPiezas.Name = "LblPiezas"
        Me.LblPiezas.Size = New System.Drawing.Size(70, 20)
        Me.LblPiezas.TabIndex = 5
        '
        'Datos_Piezas
        '
        Me.Datos_Piezas.AllowUserToAddRows = False
        Me.Datos_Piezas.AllowUserToDeleteRows = False
        Me.Datos_Piezas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Piezas.Location = New System.Drawing.Point(6, 49)
        Me.Datos_Piezas.Name = "Datos_Piezas"
        Me.Datos_Piezas.Size = New System.Drawing.Size(1188, 150)
        Me.Datos_Piezas.TabIndex = 6
        '
        'Completos
        '
        Me.Completos.AutoScroll = True
        Me.Completos.Controls.Add(Me.LPIMMEX2)
        Me.Completos.Controls.Add(Me.LMunicipioCli2)
        Me.Completos.Controls.Add(Me.LDomicilio2)
        Me.Completos.Controls.Add(Me.BtnEliminarTAG)
        Me.Completos.Controls.Add(Me.GroupBox10)
        Me.Completos.Controls.Add(Me.GroupBox11)
        Me.Completos.Location = New System.Drawing.Point(4, 22)
        Me.Completos.Name = "Completos"
        Me.Completos.Padding = New System.Windows.Forms.Padding(3)
        Me.Completos.Size = New System.Drawing.Size(1256, 692)
        Me.Completos.TabIndex = 2
        Me.Completos.Text = "Completos"
        Me.Completos.UseVisualStyleBackColor = True
        '
        'LPIMMEX2
        '
        Me.LPIMMEX2.Location = New System.Drawing.Point(6, 6)
        Me.LPIMMEX2.Name = "LPIMMEX2"
        Me.LPIMMEX2.Size = New System.Drawing.Size(20, 20)
        Me.LPIMMEX2.TabIndex = 0
        '
        'LMunicipioCli2
        '
        Me.LMunicipioCli2.Location = New System.Drawing.Point(30, 6)
        Me.LMunicipioCli2.Name = "LMunicipioCli2"
        Me.LMunicipioCli2.Size = New System.Drawing.Size(20, 20)
        Me.LMunicipioCli2.TabIndex = 1
        '
        'LDomicilio2
        '
        Me.LDomicilio2.Location = New System.Drawing.Point(54, 6)
        Me.LDomicilio2.Name = "LDomicilio2"
        Me.LDomicilio2.Size = New System.Drawing.Size(20, 20)
        Me.LDomicilio2.TabIndex = 2
        '
        'BtnEliminarTAG
        '
        Me.BtnEliminarTAG.Location = New System.Drawing.Point(78, 6)
        Me.BtnEliminarTAG.Name = "BtnEliminarTAG"
        Me.BtnEliminarTAG.Size = New System.Drawing.Size(100, 25)
        Me.BtnEliminarTAG.TabIndex = 3
        Me.BtnEliminarTAG.Text = "Eliminar TAG"
        Me.BtnEliminarTAG.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Datos_PalletsTerminados)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 35)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(1220, 178)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Pallets completos"
        '
        'Datos_PalletsTerminados
        '
        Me.Datos_PalletsTerminados.AllowUserToAddRows = False
        Me.Datos_PalletsTerminados.AllowUserToDeleteRows = False
        Me.Datos_PalletsTerminados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_PalletsTerminados.Location = New System.Drawing.Point(6, 20)
        Me.Datos_PalletsTerminados.Name = "Datos_PalletsTerminados"
        Me.Datos_PalletsTerminados.Size = New System.Drawing.Size(1208, 150)
        Me.Datos_PalletsTerminados.TabIndex = 0
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Datos_DetallePalletsTerminados)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 217)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(1220, 178)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Cajas del pallet"
        '
        'Datos_DetallePalletsTerminados
        '
        Me.Datos_DetallePalletsTerminados.AllowUserToAddRows = False
        Me.Datos_DetallePalletsTerminados.AllowUserToDeleteRows = False
        Me.Datos_DetallePalletsTerminados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_DetallePalletsTerminados.Location = New System.Drawing.Point(6, 20)
        Me.Datos_DetallePalletsTerminados.Name = "Datos_DetallePalletsTerminados"
        Me.Datos_DetallePalletsTerminados.Size = New System.Drawing.Size(1208, 150)
        Me.Datos_DetallePalletsTerminados.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1264, 40)
        Me.Panel1.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(300, 20)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "ARMADO DE PALLETS"
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Location = New System.Drawing.Point(310, 8)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(75, 25)
        Me.BtnGuardar.TabIndex = 1
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'BtnEditar
        '
        Me.BtnEditar.Location = New System.Drawing.Point(389, 8)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(75, 25)
        Me.BtnEditar.TabIndex = 2
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.UseVisualStyleBackColor = True
        '
        'BtnSalir
        '
        Me.BtnSalir.Location = New System.Drawing.Point(468, 8)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(75, 25)
        Me.BtnSalir.TabIndex = 3
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'FrmPalletsLote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 761)
        Me.Controls.Add(Me.Tabcontrol)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmPalletsLote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Paletizado"
        Me.Tabcontrol.ResumeLayout(False)
        Me.Lotes.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.Datos_ResumenPresentacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl3.ResumeLayout(False)
        Me.TabLotes.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Datos_Presurizado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Datos_IQF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Datos_Desecho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.Datos_Muestra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.Datos_Sobrntes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.Datos_Secundario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paletizado.ResumeLayout(False)
        Me.CtnRend1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.CtnRend2.ResumeLayout(False)
        Me.CtnRend2.PerformLayout()
        CType(Me.Datos_Pallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtnRend3.ResumeLayout(False)
        Me.CtnRend3.PerformLayout()
        CType(Me.Datos_Cajas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CtnRend4.ResumeLayout(False)
        Me.CtnRend4.PerformLayout()
        CType(Me.Datos_Piezas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Completos.ResumeLayout(False)
        Me.Completos.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.Datos_PalletsTerminados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.Datos_DetallePalletsTerminados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
