Partial Class FormDestupado
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDestupado))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LblDesechoTupoT = New System.Windows.Forms.Label()
        Me.RadioButtonID = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RadioButtonProduccion = New System.Windows.Forms.RadioButton()
        Me.LblFMaduraDevTPlaneacion = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblFMaduraDevT = New System.Windows.Forms.Label()
        Me.LblPorcentajeT = New System.Windows.Forms.Label()
        Me.LblDifT = New System.Windows.Forms.Label()
        Me.LblTFverde = New System.Windows.Forms.Label()
        Me.LblVerdesT = New System.Windows.Forms.Label()
        Me.LblMadurosT = New System.Windows.Forms.Label()
        Me.LbsTotalCorrida = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblTotalLote = New System.Windows.Forms.Label()
        Me.LblMuestraT = New System.Windows.Forms.Label()
        Me.LblFVerdeDevT = New System.Windows.Forms.Label()
        Me.LblBasuraT = New System.Windows.Forms.Label()
        Me.LblDesechoT = New System.Windows.Forms.Label()
        Me.BtnQuitarLote = New System.Windows.Forms.Button()
        Me.BtmAgregarLote = New System.Windows.Forms.Button()
        Me.BtnBuscarLote = New System.Windows.Forms.Button()
        Me.Txtlote = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.DatosLotes = New System.Windows.Forms.DataGridView()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FechaProceso = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMadurosKG = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtTemperatura = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DTHFin = New System.Windows.Forms.DateTimePicker()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DTHInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LblMuestra = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtFirmeza = New System.Windows.Forms.TextBox()
        Me.LblPorcentajeDeshi = New System.Windows.Forms.Label()
        Me.LblKgsVerdes = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblVerdes = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LblBin = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LblKgsMaduros = New System.Windows.Forms.Label()
        Me.LblKgsDif = New System.Windows.Forms.Label()
        Me.TxtProcentajeDesh = New System.Windows.Forms.TextBox()
        Me.TxtDif = New System.Windows.Forms.TextBox()
        Me.txtMaduros = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.BtnRegresarBin = New System.Windows.Forms.Button()
        Me.BtnAgregarMaduro = New System.Windows.Forms.Button()
        Me.Datos_Maduracion = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LblTotalBinsLote = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtKgsOrigenFruta = New System.Windows.Forms.TextBox()
        Me.DatosBinsProceso = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnExcel = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DatosLotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Datos_Maduracion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DatosBinsProceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblDesechoTupoT)
        Me.GroupBox3.Controls.Add(Me.RadioButtonID)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.RadioButtonProduccion)
        Me.GroupBox3.Controls.Add(Me.LblFMaduraDevTPlaneacion)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.LblFMaduraDevT)
        Me.GroupBox3.Controls.Add(Me.LblPorcentajeT)
        Me.GroupBox3.Controls.Add(Me.LblDifT)
        Me.GroupBox3.Controls.Add(Me.LblTFverde)
        Me.GroupBox3.Controls.Add(Me.LblVerdesT)
        Me.GroupBox3.Controls.Add(Me.LblMadurosT)
        Me.GroupBox3.Controls.Add(Me.LbsTotalCorrida)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.LblTotalLote)
        Me.GroupBox3.Controls.Add(Me.LblMuestraT)
        Me.GroupBox3.Controls.Add(Me.LblFVerdeDevT)
        Me.GroupBox3.Controls.Add(Me.LblBasuraT)
        Me.GroupBox3.Controls.Add(Me.LblDesechoT)
        Me.GroupBox3.Controls.Add(Me.BtnQuitarLote)
        Me.GroupBox3.Controls.Add(Me.BtmAgregarLote)
        Me.GroupBox3.Controls.Add(Me.BtnBuscarLote)
        Me.GroupBox3.Controls.Add(Me.Txtlote)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.DatosLotes)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(9, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1330, 258)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'LblDesechoTupoT
        '
        Me.LblDesechoTupoT.AutoSize = True
        Me.LblDesechoTupoT.BackColor = System.Drawing.Color.Transparent
        Me.LblDesechoTupoT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDesechoTupoT.ForeColor = System.Drawing.Color.Black
        Me.LblDesechoTupoT.Location = New System.Drawing.Point(758, 237)
        Me.LblDesechoTupoT.Name = "LblDesechoTupoT"
        Me.LblDesechoTupoT.Size = New System.Drawing.Size(31, 15)
        Me.LblDesechoTupoT.TabIndex = 1504
        Me.LblDesechoTupoT.Text = "0.00"
        '
        'RadioButtonID
        '
        Me.RadioButtonID.AutoSize = True
        Me.RadioButtonID.Location = New System.Drawing.Point(846, 22)
        Me.RadioButtonID.Name = "RadioButtonID"
        Me.RadioButtonID.Size = New System.Drawing.Size(53, 20)
        Me.RadioButtonID.TabIndex = 4
        Me.RadioButtonID.TabStop = True
        Me.RadioButtonID.Text = "I + D"
        Me.RadioButtonID.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(10, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 22)
        Me.Label25.TabIndex = 1503
        Me.Label25.Text = "LOTES"
        '
        'RadioButtonProduccion
        '
        Me.RadioButtonProduccion.AutoSize = True
        Me.RadioButtonProduccion.Location = New System.Drawing.Point(749, 22)
        Me.RadioButtonProduccion.Name = "RadioButtonProduccion"
        Me.RadioButtonProduccion.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonProduccion.TabIndex = 3
        Me.RadioButtonProduccion.TabStop = True
        Me.RadioButtonProduccion.Text = "Producción"
        Me.RadioButtonProduccion.UseVisualStyleBackColor = True
        '
        'LblFMaduraDevTPlaneacion
        '
        Me.LblFMaduraDevTPlaneacion.AutoSize = True
        Me.LblFMaduraDevTPlaneacion.BackColor = System.Drawing.Color.Transparent
        Me.LblFMaduraDevTPlaneacion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFMaduraDevTPlaneacion.ForeColor = System.Drawing.Color.Black
        Me.LblFMaduraDevTPlaneacion.Location = New System.Drawing.Point(1013, 238)
        Me.LblFMaduraDevTPlaneacion.Name = "LblFMaduraDevTPlaneacion"
        Me.LblFMaduraDevTPlaneacion.Size = New System.Drawing.Size(31, 15)
        Me.LblFMaduraDevTPlaneacion.TabIndex = 1320
        Me.LblFMaduraDevTPlaneacion.Text = "0.00"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(668, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 20)
        Me.Label10.TabIndex = 1356
        Me.Label10.Text = "Folio para:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFMaduraDevT
        '
        Me.LblFMaduraDevT.AutoSize = True
        Me.LblFMaduraDevT.BackColor = System.Drawing.Color.Transparent
        Me.LblFMaduraDevT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFMaduraDevT.ForeColor = System.Drawing.Color.Black
        Me.LblFMaduraDevT.Location = New System.Drawing.Point(928, 237)
        Me.LblFMaduraDevT.Name = "LblFMaduraDevT"
        Me.LblFMaduraDevT.Size = New System.Drawing.Size(31, 15)
        Me.LblFMaduraDevT.TabIndex = 1319
        Me.LblFMaduraDevT.Text = "0.00"
        '
        'LblPorcentajeT
        '
        Me.LblPorcentajeT.AutoSize = True
        Me.LblPorcentajeT.BackColor = System.Drawing.Color.Transparent
        Me.LblPorcentajeT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPorcentajeT.ForeColor = System.Drawing.Color.Black
        Me.LblPorcentajeT.Location = New System.Drawing.Point(500, 237)
        Me.LblPorcentajeT.Name = "LblPorcentajeT"
        Me.LblPorcentajeT.Size = New System.Drawing.Size(31, 15)
        Me.LblPorcentajeT.TabIndex = 1318
        Me.LblPorcentajeT.Text = "0.00"
        '
        'LblDifT
        '
        Me.LblDifT.AutoSize = True
        Me.LblDifT.BackColor = System.Drawing.Color.Transparent
        Me.LblDifT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDifT.ForeColor = System.Drawing.Color.Black
        Me.LblDifT.Location = New System.Drawing.Point(412, 237)
        Me.LblDifT.Name = "LblDifT"
        Me.LblDifT.Size = New System.Drawing.Size(31, 15)
        Me.LblDifT.TabIndex = 1317
        Me.LblDifT.Text = "0.00"
        '
        'LblTFverde
        '
        Me.LblTFverde.AutoSize = True
        Me.LblTFverde.BackColor = System.Drawing.Color.Transparent
        Me.LblTFverde.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTFverde.ForeColor = System.Drawing.Color.Black
        Me.LblTFverde.Location = New System.Drawing.Point(1265, 238)
        Me.LblTFverde.Name = "LblTFverde"
        Me.LblTFverde.Size = New System.Drawing.Size(31, 15)
        Me.LblTFverde.TabIndex = 1316
        Me.LblTFverde.Text = "0.00"
        '
        'LblVerdesT
        '
        Me.LblVerdesT.AutoSize = True
        Me.LblVerdesT.BackColor = System.Drawing.Color.Transparent
        Me.LblVerdesT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVerdesT.ForeColor = System.Drawing.Color.Black
        Me.LblVerdesT.Location = New System.Drawing.Point(230, 237)
        Me.LblVerdesT.Name = "LblVerdesT"
        Me.LblVerdesT.Size = New System.Drawing.Size(31, 15)
        Me.LblVerdesT.TabIndex = 1315
        Me.LblVerdesT.Text = "0.00"
        '
        'LblMadurosT
        '
        Me.LblMadurosT.AutoSize = True
        Me.LblMadurosT.BackColor = System.Drawing.Color.Transparent
        Me.LblMadurosT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMadurosT.ForeColor = System.Drawing.Color.Black
        Me.LblMadurosT.Location = New System.Drawing.Point(320, 237)
        Me.LblMadurosT.Name = "LblMadurosT"
        Me.LblMadurosT.Size = New System.Drawing.Size(31, 15)
        Me.LblMadurosT.TabIndex = 1314
        Me.LblMadurosT.Text = "0.00"
        '
        'LbsTotalCorrida
        '
        Me.LbsTotalCorrida.AutoSize = True
        Me.LbsTotalCorrida.BackColor = System.Drawing.SystemColors.Control
        Me.LbsTotalCorrida.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbsTotalCorrida.ForeColor = System.Drawing.SystemColors.Highlight
        Me.LbsTotalCorrida.Location = New System.Drawing.Point(1180, 237)
        Me.LbsTotalCorrida.Name = "LbsTotalCorrida"
        Me.LbsTotalCorrida.Size = New System.Drawing.Size(36, 17)
        Me.LbsTotalCorrida.TabIndex = 1313
        Me.LbsTotalCorrida.Text = "0.00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(441, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "TOTAL DEL LOTE (LBS)"
        '
        'LblTotalLote
        '
        Me.LblTotalLote.AutoSize = True
        Me.LblTotalLote.BackColor = System.Drawing.Color.White
        Me.LblTotalLote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalLote.ForeColor = System.Drawing.Color.Black
        Me.LblTotalLote.Location = New System.Drawing.Point(600, 25)
        Me.LblTotalLote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTotalLote.Name = "LblTotalLote"
        Me.LblTotalLote.Size = New System.Drawing.Size(31, 15)
        Me.LblTotalLote.TabIndex = 2
        Me.LblTotalLote.Text = "0.00"
        '
        'LblMuestraT
        '
        Me.LblMuestraT.AutoSize = True
        Me.LblMuestraT.BackColor = System.Drawing.Color.Transparent
        Me.LblMuestraT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMuestraT.ForeColor = System.Drawing.Color.Black
        Me.LblMuestraT.Location = New System.Drawing.Point(1098, 237)
        Me.LblMuestraT.Name = "LblMuestraT"
        Me.LblMuestraT.Size = New System.Drawing.Size(31, 15)
        Me.LblMuestraT.TabIndex = 1309
        Me.LblMuestraT.Text = "0.00"
        '
        'LblFVerdeDevT
        '
        Me.LblFVerdeDevT.AutoSize = True
        Me.LblFVerdeDevT.BackColor = System.Drawing.Color.Transparent
        Me.LblFVerdeDevT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFVerdeDevT.ForeColor = System.Drawing.Color.Black
        Me.LblFVerdeDevT.Location = New System.Drawing.Point(843, 238)
        Me.LblFVerdeDevT.Name = "LblFVerdeDevT"
        Me.LblFVerdeDevT.Size = New System.Drawing.Size(31, 15)
        Me.LblFVerdeDevT.TabIndex = 1308
        Me.LblFVerdeDevT.Text = "0.00"
        '
        'LblBasuraT
        '
        Me.LblBasuraT.AutoSize = True
        Me.LblBasuraT.BackColor = System.Drawing.Color.Transparent
        Me.LblBasuraT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBasuraT.ForeColor = System.Drawing.Color.Black
        Me.LblBasuraT.Location = New System.Drawing.Point(668, 237)
        Me.LblBasuraT.Name = "LblBasuraT"
        Me.LblBasuraT.Size = New System.Drawing.Size(31, 15)
        Me.LblBasuraT.TabIndex = 1307
        Me.LblBasuraT.Text = "0.00"
        '
        'LblDesechoT
        '
        Me.LblDesechoT.AutoSize = True
        Me.LblDesechoT.BackColor = System.Drawing.Color.Transparent
        Me.LblDesechoT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDesechoT.ForeColor = System.Drawing.Color.Black
        Me.LblDesechoT.Location = New System.Drawing.Point(583, 237)
        Me.LblDesechoT.Name = "LblDesechoT"
        Me.LblDesechoT.Size = New System.Drawing.Size(31, 15)
        Me.LblDesechoT.TabIndex = 1306
        Me.LblDesechoT.Text = "0.00"
        '
        'BtnQuitarLote
        '
        Me.BtnQuitarLote.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnQuitarLote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarLote.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarLote.Image = CType(resources.GetObject("BtnQuitarLote.Image"), System.Drawing.Image)
        Me.BtnQuitarLote.Location = New System.Drawing.Point(983, 7)
        Me.BtnQuitarLote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnQuitarLote.Name = "BtnQuitarLote"
        Me.BtnQuitarLote.Size = New System.Drawing.Size(40, 40)
        Me.BtnQuitarLote.TabIndex = 6
        Me.BtnQuitarLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitarLote.UseVisualStyleBackColor = False
        '
        'BtmAgregarLote
        '
        Me.BtmAgregarLote.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtmAgregarLote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtmAgregarLote.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtmAgregarLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtmAgregarLote.Image = CType(resources.GetObject("BtmAgregarLote.Image"), System.Drawing.Image)
        Me.BtmAgregarLote.Location = New System.Drawing.Point(945, 7)
        Me.BtmAgregarLote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtmAgregarLote.Name = "BtmAgregarLote"
        Me.BtmAgregarLote.Size = New System.Drawing.Size(40, 40)
        Me.BtmAgregarLote.TabIndex = 5
        Me.BtmAgregarLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtmAgregarLote.UseVisualStyleBackColor = False
        '
        'BtnBuscarLote
        '
        Me.BtnBuscarLote.BackColor = System.Drawing.Color.White
        Me.BtnBuscarLote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscarLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnBuscarLote.Image = CType(resources.GetObject("BtnBuscarLote.Image"), System.Drawing.Image)
        Me.BtnBuscarLote.Location = New System.Drawing.Point(382, 18)
        Me.BtnBuscarLote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnBuscarLote.Name = "BtnBuscarLote"
        Me.BtnBuscarLote.Size = New System.Drawing.Size(30, 30)
        Me.BtnBuscarLote.TabIndex = 1
        Me.BtnBuscarLote.UseVisualStyleBackColor = False
        '
        'Txtlote
        '
        Me.Txtlote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txtlote.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txtlote.Enabled = False
        Me.Txtlote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtlote.Location = New System.Drawing.Point(196, 23)
        Me.Txtlote.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Txtlote.Name = "Txtlote"
        Me.Txtlote.Size = New System.Drawing.Size(182, 21)
        Me.Txtlote.TabIndex = 0
        Me.Txtlote.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(-513, 34)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(68, 14)
        Me.Label36.TabIndex = 1166
        Me.Label36.Text = "Kgs Origen"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox1.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(-510, 54)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(77, 22)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "0"
        '
        'DatosLotes
        '
        Me.DatosLotes.AllowUserToAddRows = False
        Me.DatosLotes.AllowUserToDeleteRows = False
        Me.DatosLotes.AllowUserToResizeRows = False
        Me.DatosLotes.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.DatosLotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DatosLotes.DefaultCellStyle = DataGridViewCellStyle1
        Me.DatosLotes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DatosLotes.Location = New System.Drawing.Point(11, 54)
        Me.DatosLotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosLotes.MultiSelect = False
        Me.DatosLotes.Name = "DatosLotes"
        Me.DatosLotes.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DatosLotes.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DatosLotes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosLotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosLotes.Size = New System.Drawing.Size(1313, 182)
        Me.DatosLotes.StandardTab = True
        Me.DatosLotes.TabIndex = 1126
        Me.DatosLotes.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(126, 29)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 15)
        Me.Label19.TabIndex = 1228
        Me.Label19.Text = "No. LOTE:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(3, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 20)
        Me.Label7.TabIndex = 1288
        Me.Label7.Text = "Fecha Destupado"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FechaProceso
        '
        Me.FechaProceso.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaProceso.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaProceso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaProceso.Location = New System.Drawing.Point(137, 33)
        Me.FechaProceso.Name = "FechaProceso"
        Me.FechaProceso.Size = New System.Drawing.Size(115, 24)
        Me.FechaProceso.TabIndex = 1287
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.LblFolio)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.FechaProceso)
        Me.Panel3.Location = New System.Drawing.Point(1068, 2)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(263, 66)
        Me.Panel3.TabIndex = 1235
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 1289
        Me.Label2.Tag = ""
        Me.Label2.Text = "Folio Destupado"
        '
        'LblFolio
        '
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.Color.Black
        Me.LblFolio.Location = New System.Drawing.Point(134, 6)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(35, 16)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "0001"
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
        Me.Panel1.Location = New System.Drawing.Point(-3, -3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1061, 70)
        Me.Panel1.TabIndex = 1234
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(617, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(184, 32)
        Me.Label17.TabIndex = 376
        Me.Label17.Text = "DESTUPADO"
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.BtnExcel)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtMadurosKG)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.TxtTemperatura)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.LblMuestra)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.TxtFirmeza)
        Me.GroupBox4.Controls.Add(Me.LblPorcentajeDeshi)
        Me.GroupBox4.Controls.Add(Me.LblKgsVerdes)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.LblVerdes)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.LblBin)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.LblKgsMaduros)
        Me.GroupBox4.Controls.Add(Me.LblKgsDif)
        Me.GroupBox4.Controls.Add(Me.TxtProcentajeDesh)
        Me.GroupBox4.Controls.Add(Me.TxtDif)
        Me.GroupBox4.Controls.Add(Me.txtMaduros)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.TextBox3)
        Me.GroupBox4.Controls.Add(Me.BtnRegresarBin)
        Me.GroupBox4.Controls.Add(Me.BtnAgregarMaduro)
        Me.GroupBox4.Controls.Add(Me.Datos_Maduracion)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(466, 338)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(867, 483)
        Me.GroupBox4.TabIndex = 1233
        Me.GroupBox4.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(251, 80)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 14)
        Me.Label9.TabIndex = 1509
        Me.Label9.Text = "MADURA"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(251, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 14)
        Me.Label11.TabIndex = 1508
        Me.Label11.Text = "(KG)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMadurosKG
        '
        Me.txtMadurosKG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMadurosKG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMadurosKG.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMadurosKG.Location = New System.Drawing.Point(251, 109)
        Me.txtMadurosKG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMadurosKG.Name = "txtMadurosKG"
        Me.txtMadurosKG.Size = New System.Drawing.Size(57, 22)
        Me.txtMadurosKG.TabIndex = 0
        Me.txtMadurosKG.Text = "0"
        Me.txtMadurosKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(251, 66)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 14)
        Me.Label12.TabIndex = 1507
        Me.Label12.Text = "PESO F."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(676, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 14)
        Me.Label8.TabIndex = 1505
        Me.Label8.Text = "(°C)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(331, 81)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 14)
        Me.Label6.TabIndex = 1504
        Me.Label6.Text = "MADURA"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(676, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 14)
        Me.Label27.TabIndex = 1503
        Me.Label27.Text = "TEMPERATURA"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtTemperatura
        '
        Me.TxtTemperatura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTemperatura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTemperatura.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTemperatura.Location = New System.Drawing.Point(679, 110)
        Me.TxtTemperatura.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtTemperatura.Name = "TxtTemperatura"
        Me.TxtTemperatura.Size = New System.Drawing.Size(57, 22)
        Me.TxtTemperatura.TabIndex = 3
        Me.TxtTemperatura.Text = "0"
        Me.TxtTemperatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(22, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(197, 22)
        Me.Label5.TabIndex = 1501
        Me.Label5.Text = "BINS PROCESADOS"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.DTHFin)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.DTHInicio)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Location = New System.Drawing.Point(547, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 48)
        Me.GroupBox2.TabIndex = 1333
        Me.GroupBox2.TabStop = False
        '
        'DTHFin
        '
        Me.DTHFin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHFin.Location = New System.Drawing.Point(153, 22)
        Me.DTHFin.Name = "DTHFin"
        Me.DTHFin.ShowUpDown = True
        Me.DTHFin.Size = New System.Drawing.Size(62, 24)
        Me.DTHFin.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(261, 8)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(43, 39)
        Me.Button2.TabIndex = 2
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(11, 4)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 13)
        Me.Label39.TabIndex = 1330
        Me.Label39.Text = "Hora Inicio Vaciado"
        '
        'DTHInicio
        '
        Me.DTHInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.DTHInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHInicio.Location = New System.Drawing.Point(28, 21)
        Me.DTHInicio.Name = "DTHInicio"
        Me.DTHInicio.ShowUpDown = True
        Me.DTHInicio.Size = New System.Drawing.Size(71, 24)
        Me.DTHInicio.TabIndex = 0
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(130, 4)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 13)
        Me.Label38.TabIndex = 1331
        Me.Label38.Text = "Hora Fin de Vaciado"
        '
        'LblMuestra
        '
        Me.LblMuestra.AutoSize = True
        Me.LblMuestra.BackColor = System.Drawing.Color.White
        Me.LblMuestra.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMuestra.ForeColor = System.Drawing.Color.Black
        Me.LblMuestra.Location = New System.Drawing.Point(549, 452)
        Me.LblMuestra.Name = "LblMuestra"
        Me.LblMuestra.Size = New System.Drawing.Size(31, 15)
        Me.LblMuestra.TabIndex = 1311
        Me.LblMuestra.Text = "0.00"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(593, 95)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 14)
        Me.Label15.TabIndex = 1310
        Me.Label15.Text = "FIRMEZA"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(502, 96)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 14)
        Me.Label21.TabIndex = 1309
        Me.Label21.Text = "(%)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(502, 82)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 14)
        Me.Label22.TabIndex = 1308
        Me.Label22.Text = "PERDIDA PESO"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(410, 97)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 14)
        Me.Label16.TabIndex = 1307
        Me.Label16.Text = "(LIBRAS)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(331, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 14)
        Me.Label4.TabIndex = 1306
        Me.Label4.Text = "(LIBRAS)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(593, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 14)
        Me.Label14.TabIndex = 1305
        Me.Label14.Text = "MONITOREO"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtFirmeza
        '
        Me.TxtFirmeza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFirmeza.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFirmeza.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFirmeza.Location = New System.Drawing.Point(596, 110)
        Me.TxtFirmeza.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtFirmeza.Name = "TxtFirmeza"
        Me.TxtFirmeza.Size = New System.Drawing.Size(57, 22)
        Me.TxtFirmeza.TabIndex = 2
        Me.TxtFirmeza.Text = "0"
        Me.TxtFirmeza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblPorcentajeDeshi
        '
        Me.LblPorcentajeDeshi.AutoSize = True
        Me.LblPorcentajeDeshi.BackColor = System.Drawing.Color.White
        Me.LblPorcentajeDeshi.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPorcentajeDeshi.ForeColor = System.Drawing.Color.Red
        Me.LblPorcentajeDeshi.Location = New System.Drawing.Point(453, 452)
        Me.LblPorcentajeDeshi.Name = "LblPorcentajeDeshi"
        Me.LblPorcentajeDeshi.Size = New System.Drawing.Size(31, 15)
        Me.LblPorcentajeDeshi.TabIndex = 1302
        Me.LblPorcentajeDeshi.Text = "0.00"
        '
        'LblKgsVerdes
        '
        Me.LblKgsVerdes.AutoSize = True
        Me.LblKgsVerdes.BackColor = System.Drawing.Color.White
        Me.LblKgsVerdes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKgsVerdes.ForeColor = System.Drawing.Color.Black
        Me.LblKgsVerdes.Location = New System.Drawing.Point(137, 452)
        Me.LblKgsVerdes.Name = "LblKgsVerdes"
        Me.LblKgsVerdes.Size = New System.Drawing.Size(31, 15)
        Me.LblKgsVerdes.TabIndex = 1250
        Me.LblKgsVerdes.Text = "0.00"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(410, 81)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(79, 14)
        Me.Label31.TabIndex = 1301
        Me.Label31.Text = "PERDIDA PESO"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(149, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 14)
        Me.Label3.TabIndex = 1289
        Me.Label3.Text = "(LIBRAS)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblVerdes
        '
        Me.LblVerdes.AutoSize = True
        Me.LblVerdes.BackColor = System.Drawing.Color.White
        Me.LblVerdes.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVerdes.ForeColor = System.Drawing.Color.Black
        Me.LblVerdes.Location = New System.Drawing.Point(149, 117)
        Me.LblVerdes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblVerdes.Name = "LblVerdes"
        Me.LblVerdes.Size = New System.Drawing.Size(36, 18)
        Me.LblVerdes.TabIndex = 1230
        Me.LblVerdes.Text = "0.00"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(6, 452)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 15)
        Me.Label18.TabIndex = 1285
        Me.Label18.Text = "TOTALES:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBin
        '
        Me.LblBin.AutoSize = True
        Me.LblBin.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblBin.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBin.ForeColor = System.Drawing.Color.Black
        Me.LblBin.Location = New System.Drawing.Point(4, 113)
        Me.LblBin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblBin.Name = "LblBin"
        Me.LblBin.Size = New System.Drawing.Size(13, 18)
        Me.LblBin.TabIndex = 1229
        Me.LblBin.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 14)
        Me.Label13.TabIndex = 1227
        Me.Label13.Text = " No. BIN"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblKgsMaduros
        '
        Me.LblKgsMaduros.AutoSize = True
        Me.LblKgsMaduros.BackColor = System.Drawing.Color.White
        Me.LblKgsMaduros.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKgsMaduros.ForeColor = System.Drawing.Color.Black
        Me.LblKgsMaduros.Location = New System.Drawing.Point(233, 452)
        Me.LblKgsMaduros.Name = "LblKgsMaduros"
        Me.LblKgsMaduros.Size = New System.Drawing.Size(31, 15)
        Me.LblKgsMaduros.TabIndex = 1240
        Me.LblKgsMaduros.Text = "0.00"
        '
        'LblKgsDif
        '
        Me.LblKgsDif.AutoSize = True
        Me.LblKgsDif.BackColor = System.Drawing.Color.White
        Me.LblKgsDif.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKgsDif.ForeColor = System.Drawing.Color.Red
        Me.LblKgsDif.Location = New System.Drawing.Point(349, 452)
        Me.LblKgsDif.Name = "LblKgsDif"
        Me.LblKgsDif.Size = New System.Drawing.Size(31, 15)
        Me.LblKgsDif.TabIndex = 1243
        Me.LblKgsDif.Text = "0.00"
        '
        'TxtProcentajeDesh
        '
        Me.TxtProcentajeDesh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtProcentajeDesh.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtProcentajeDesh.Enabled = False
        Me.TxtProcentajeDesh.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProcentajeDesh.Location = New System.Drawing.Point(502, 110)
        Me.TxtProcentajeDesh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtProcentajeDesh.Name = "TxtProcentajeDesh"
        Me.TxtProcentajeDesh.Size = New System.Drawing.Size(61, 22)
        Me.TxtProcentajeDesh.TabIndex = 2
        Me.TxtProcentajeDesh.Text = "0"
        Me.TxtProcentajeDesh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDif
        '
        Me.TxtDif.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDif.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtDif.Enabled = False
        Me.TxtDif.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDif.Location = New System.Drawing.Point(413, 112)
        Me.TxtDif.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtDif.Name = "TxtDif"
        Me.TxtDif.Size = New System.Drawing.Size(59, 22)
        Me.TxtDif.TabIndex = 1
        Me.TxtDif.Text = "0"
        Me.TxtDif.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaduros
        '
        Me.txtMaduros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaduros.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaduros.Enabled = False
        Me.txtMaduros.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaduros.Location = New System.Drawing.Point(331, 110)
        Me.txtMaduros.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMaduros.Name = "txtMaduros"
        Me.txtMaduros.Size = New System.Drawing.Size(57, 22)
        Me.txtMaduros.TabIndex = 0
        Me.txtMaduros.Text = "0"
        Me.txtMaduros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(331, 67)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 14)
        Me.Label28.TabIndex = 1191
        Me.Label28.Text = "PESO F."
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(149, 81)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 14)
        Me.Label33.TabIndex = 1172
        Me.Label33.Text = "PESO F. VERDE"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(-513, 34)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(68, 14)
        Me.Label34.TabIndex = 1166
        Me.Label34.Text = "Kgs Origen"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(-510, 54)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(77, 22)
        Me.TextBox3.TabIndex = 4
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = "0"
        '
        'BtnRegresarBin
        '
        Me.BtnRegresarBin.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnRegresarBin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnRegresarBin.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRegresarBin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnRegresarBin.Image = CType(resources.GetObject("BtnRegresarBin.Image"), System.Drawing.Image)
        Me.BtnRegresarBin.Location = New System.Drawing.Point(807, 90)
        Me.BtnRegresarBin.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnRegresarBin.Name = "BtnRegresarBin"
        Me.BtnRegresarBin.Size = New System.Drawing.Size(40, 40)
        Me.BtnRegresarBin.TabIndex = 6
        Me.BtnRegresarBin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnRegresarBin.UseVisualStyleBackColor = False
        '
        'BtnAgregarMaduro
        '
        Me.BtnAgregarMaduro.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAgregarMaduro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregarMaduro.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarMaduro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarMaduro.Image = CType(resources.GetObject("BtnAgregarMaduro.Image"), System.Drawing.Image)
        Me.BtnAgregarMaduro.Location = New System.Drawing.Point(769, 90)
        Me.BtnAgregarMaduro.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnAgregarMaduro.Name = "BtnAgregarMaduro"
        Me.BtnAgregarMaduro.Size = New System.Drawing.Size(40, 40)
        Me.BtnAgregarMaduro.TabIndex = 5
        Me.BtnAgregarMaduro.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarMaduro.UseVisualStyleBackColor = False
        '
        'Datos_Maduracion
        '
        Me.Datos_Maduracion.AllowUserToAddRows = False
        Me.Datos_Maduracion.AllowUserToDeleteRows = False
        Me.Datos_Maduracion.AllowUserToResizeRows = False
        Me.Datos_Maduracion.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.Datos_Maduracion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Datos_Maduracion.DefaultCellStyle = DataGridViewCellStyle3
        Me.Datos_Maduracion.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Maduracion.Location = New System.Drawing.Point(6, 139)
        Me.Datos_Maduracion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Maduracion.MultiSelect = False
        Me.Datos_Maduracion.Name = "Datos_Maduracion"
        Me.Datos_Maduracion.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datos_Maduracion.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.Datos_Maduracion.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Datos_Maduracion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Maduracion.Size = New System.Drawing.Size(847, 304)
        Me.Datos_Maduracion.StandardTab = True
        Me.Datos_Maduracion.TabIndex = 1126
        Me.Datos_Maduracion.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.LblTotalBinsLote)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TxtKgsOrigenFruta)
        Me.GroupBox1.Controls.Add(Me.DatosBinsProceso)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(1, 338)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(459, 483)
        Me.GroupBox1.TabIndex = 1232
        Me.GroupBox1.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(221, 22)
        Me.Label24.TabIndex = 1502
        Me.Label24.Text = "BINS EN MADURACION"
        '
        'LblTotalBinsLote
        '
        Me.LblTotalBinsLote.AutoSize = True
        Me.LblTotalBinsLote.BackColor = System.Drawing.Color.White
        Me.LblTotalBinsLote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalBinsLote.ForeColor = System.Drawing.Color.Black
        Me.LblTotalBinsLote.Location = New System.Drawing.Point(147, 453)
        Me.LblTotalBinsLote.Name = "LblTotalBinsLote"
        Me.LblTotalBinsLote.Size = New System.Drawing.Size(31, 15)
        Me.LblTotalBinsLote.TabIndex = 1286
        Me.LblTotalBinsLote.Text = "0.00"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(18, 453)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 15)
        Me.Label23.TabIndex = 1287
        Me.Label23.Text = "TOTALES:"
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
        'DatosBinsProceso
        '
        Me.DatosBinsProceso.AllowUserToAddRows = False
        Me.DatosBinsProceso.AllowUserToDeleteRows = False
        Me.DatosBinsProceso.AllowUserToResizeRows = False
        Me.DatosBinsProceso.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.DatosBinsProceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DatosBinsProceso.DefaultCellStyle = DataGridViewCellStyle5
        Me.DatosBinsProceso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DatosBinsProceso.Location = New System.Drawing.Point(6, 48)
        Me.DatosBinsProceso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosBinsProceso.MultiSelect = False
        Me.DatosBinsProceso.Name = "DatosBinsProceso"
        Me.DatosBinsProceso.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DatosBinsProceso.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatosBinsProceso.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DatosBinsProceso.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosBinsProceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosBinsProceso.Size = New System.Drawing.Size(447, 389)
        Me.DatosBinsProceso.StandardTab = True
        Me.DatosBinsProceso.TabIndex = 1126
        Me.DatosBinsProceso.TabStop = False
        '
        'BtnExcel
        '
        Me.BtnExcel.BackColor = System.Drawing.Color.Transparent
        Me.BtnExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnExcel.FlatAppearance.BorderSize = 0
        Me.BtnExcel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnExcel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnExcel.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExcel.ForeColor = System.Drawing.Color.White
        Me.BtnExcel.Image = CType(resources.GetObject("BtnExcel.Image"), System.Drawing.Image)
        Me.BtnExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExcel.Location = New System.Drawing.Point(488, 26)
        Me.BtnExcel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.Size = New System.Drawing.Size(48, 44)
        Me.BtnExcel.TabIndex = 377
        Me.BtnExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExcel.UseVisualStyleBackColor = False
        '
        'FormDestupado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1337, 810)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormDestupado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  "
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DatosLotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Datos_Maduracion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DatosBinsProceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
