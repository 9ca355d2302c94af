Partial Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmManifiestos))
        Me.TxtPlacasContenedor = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtMarcaModelo = New System.Windows.Forms.TextBox()
        Me.TxtTempFinal = New System.Windows.Forms.TextBox()
        Me.TxtTempMedia = New System.Windows.Forms.TextBox()
        Me.TxtTempInical = New System.Windows.Forms.TextBox()
        Me.TxtCPorte = New System.Windows.Forms.TextBox()
        Me.TxtCargaAlcanzada = New System.Windows.Forms.TextBox()
        Me.TxtUbicacionT = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Detalle_Manifiesto = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnExcel = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DTFechaLlegada = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DTFechaEmb = New System.Windows.Forms.DateTimePicker()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtPlacasTractor = New System.Windows.Forms.TextBox()
        Me.TxtCBAire = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TxtCapacidadCajas = New System.Windows.Forms.TextBox()
        Me.CmbPais = New System.Windows.Forms.ComboBox()
        Me.Eliminar_Pallet = New System.Windows.Forms.Button()
        Me.Agregar_Pallet = New System.Windows.Forms.Button()
        Me.TxtCliente = New System.Windows.Forms.TextBox()
        Me.TxtTransportista = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BtnBuscarCliente = New System.Windows.Forms.Button()
        Me.BtnBuscarTransportista = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.CmbTAG = New System.Windows.Forms.ComboBox()
        Me.TxtMarca = New System.Windows.Forms.TextBox()
        Me.TxtTemperaturaP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtNoContenedor = New System.Windows.Forms.TextBox()
        Me.TxtTermografo = New System.Windows.Forms.TextBox()
        Me.TxtTemperaturaCProgramada = New System.Windows.Forms.TextBox()
        Me.TxtFactura = New System.Windows.Forms.TextBox()
        Me.CmbChofer = New System.Windows.Forms.ComboBox()
        Me.CmbNoEconomico = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtPesoTarima = New System.Windows.Forms.TextBox()
        Me.CmbPedido = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtNumPedido = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtNoCandado = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblNumPallets = New System.Windows.Forms.Label()
        Me.LblDemora = New System.Windows.Forms.Label()
        CType(Me.Detalle_Manifiesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtPlacasContenedor
        '
        Me.TxtPlacasContenedor.BackColor = System.Drawing.Color.White
        Me.TxtPlacasContenedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPlacasContenedor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPlacasContenedor.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPlacasContenedor.ForeColor = System.Drawing.Color.Black
        Me.TxtPlacasContenedor.Location = New System.Drawing.Point(410, 225)
        Me.TxtPlacasContenedor.Name = "TxtPlacasContenedor"
        Me.TxtPlacasContenedor.Size = New System.Drawing.Size(115, 25)
        Me.TxtPlacasContenedor.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(407, 209)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 13)
        Me.Label23.TabIndex = 1060
        Me.Label23.Text = "Placas Contenedor"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(286, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 1059
        Me.Label6.Text = "No. Contenedor"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(165, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 1058
        Me.Label4.Text = "Termografo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 292)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 13)
        Me.Label2.TabIndex = 1057
        Me.Label2.Text = "Temperatura Carga prog"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 1056
        Me.Label1.Text = "Factura"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(689, 209)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 1055
        Me.Label7.Text = "Número de Pedido"
        Me.Label7.Visible = False
        '
        'TxtMarcaModelo
        '
        Me.TxtMarcaModelo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtMarcaModelo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtMarcaModelo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMarcaModelo.ForeColor = System.Drawing.Color.Black
        Me.TxtMarcaModelo.Location = New System.Drawing.Point(626, 169)
        Me.TxtMarcaModelo.Name = "TxtMarcaModelo"
        Me.TxtMarcaModelo.Size = New System.Drawing.Size(146, 25)
        Me.TxtMarcaModelo.TabIndex = 7
        '
        'TxtTempFinal
        '
        Me.TxtTempFinal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTempFinal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTempFinal.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTempFinal.ForeColor = System.Drawing.Color.Black
        Me.TxtTempFinal.Location = New System.Drawing.Point(505, 308)
        Me.TxtTempFinal.Name = "TxtTempFinal"
        Me.TxtTempFinal.Size = New System.Drawing.Size(92, 25)
        Me.TxtTempFinal.TabIndex = 17
        '
        'TxtTempMedia
        '
        Me.TxtTempMedia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTempMedia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTempMedia.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTempMedia.ForeColor = System.Drawing.Color.Black
        Me.TxtTempMedia.Location = New System.Drawing.Point(399, 308)
        Me.TxtTempMedia.Name = "TxtTempMedia"
        Me.TxtTempMedia.Size = New System.Drawing.Size(92, 25)
        Me.TxtTempMedia.TabIndex = 16
        '
        'TxtTempInical
        '
        Me.TxtTempInical.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTempInical.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTempInical.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTempInical.ForeColor = System.Drawing.Color.Black
        Me.TxtTempInical.Location = New System.Drawing.Point(294, 308)
        Me.TxtTempInical.Name = "TxtTempInical"
        Me.TxtTempInical.Size = New System.Drawing.Size(92, 25)
        Me.TxtTempInical.TabIndex = 15
        '
        'TxtCPorte
        '
        Me.TxtCPorte.BackColor = System.Drawing.Color.White
        Me.TxtCPorte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCPorte.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCPorte.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCPorte.ForeColor = System.Drawing.Color.Black
        Me.TxtCPorte.Location = New System.Drawing.Point(292, 380)
        Me.TxtCPorte.Name = "TxtCPorte"
        Me.TxtCPorte.Size = New System.Drawing.Size(92, 25)
        Me.TxtCPorte.TabIndex = 20
        '
        'TxtCargaAlcanzada
        '
        Me.TxtCargaAlcanzada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCargaAlcanzada.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCargaAlcanzada.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCargaAlcanzada.ForeColor = System.Drawing.Color.Black
        Me.TxtCargaAlcanzada.Location = New System.Drawing.Point(170, 308)
        Me.TxtCargaAlcanzada.Name = "TxtCargaAlcanzada"
        Me.TxtCargaAlcanzada.Size = New System.Drawing.Size(92, 25)
        Me.TxtCargaAlcanzada.TabIndex = 14
        '
        'TxtUbicacionT
        '
        Me.TxtUbicacionT.BackColor = System.Drawing.Color.White
        Me.TxtUbicacionT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUbicacionT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtUbicacionT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUbicacionT.ForeColor = System.Drawing.Color.Black
        Me.TxtUbicacionT.Location = New System.Drawing.Point(37, 380)
        Me.TxtUbicacionT.Name = "TxtUbicacionT"
        Me.TxtUbicacionT.Size = New System.Drawing.Size(114, 25)
        Me.TxtUbicacionT.TabIndex = 18
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(623, 153)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(121, 13)
        Me.Label30.TabIndex = 1074
        Me.Label30.Text = "Marca y Modelo Camion"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(502, 292)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(59, 13)
        Me.Label29.TabIndex = 1073
        Me.Label29.Text = "Temp Final"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(396, 292)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 13)
        Me.Label28.TabIndex = 1072
        Me.Label28.Text = "Temp media"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(293, 364)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(42, 13)
        Me.Label26.TabIndex = 1070
        Me.Label26.Text = "C Porte"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(167, 292)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(118, 13)
        Me.Label25.TabIndex = 1069
        Me.Label25.Text = "Temp Carga Alcanzada"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(33, 364)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 13)
        Me.Label24.TabIndex = 1068
        Me.Label24.Text = "Ubicacion Termografo"
        '
        'Detalle_Manifiesto
        '
        Me.Detalle_Manifiesto.AllowUserToAddRows = False
        Me.Detalle_Manifiesto.AllowUserToDeleteRows = False
        Me.Detalle_Manifiesto.AllowUserToOrderColumns = True
        Me.Detalle_Manifiesto.AllowUserToResizeColumns = False
        Me.Detalle_Manifiesto.AllowUserToResizeRows = False
        Me.Detalle_Manifiesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Detalle_Manifiesto.Location = New System.Drawing.Point(27, 535)
        Me.Detalle_Manifiesto.MultiSelect = False
        Me.Detalle_Manifiesto.Name = "Detalle_Manifiesto"
        Me.Detalle_Manifiesto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Detalle_Manifiesto.Size = New System.Drawing.Size(815, 198)
        Me.Detalle_Manifiesto.StandardTab = True
        Me.Detalle_Manifiesto.TabIndex = 1075
        Me.Detalle_Manifiesto.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BtnExcel)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Location = New System.Drawing.Point(8, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(612, 77)
        Me.Panel1.TabIndex = 1076
        '
        'BtnExcel
        '
        Me.BtnExcel.BackColor = System.Drawing.Color.Transparent
        Me.BtnExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnExcel.FlatAppearance.BorderSize = 0
        Me.BtnExcel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnExcel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExcel.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExcel.ForeColor = System.Drawing.Color.White
        Me.BtnExcel.Image = CType(resources.GetObject("BtnExcel.Image"), System.Drawing.Image)
        Me.BtnExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExcel.Location = New System.Drawing.Point(254, 5)
        Me.BtnExcel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.Size = New System.Drawing.Size(57, 64)
        Me.BtnExcel.TabIndex = 4
        Me.BtnExcel.Text = "&Exportar"
        Me.BtnExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExcel.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(435, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 23)
        Me.Label17.TabIndex = 376
        Me.Label17.Text = "MANIFIESTOS"
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.Transparent
        Me.BtnSalir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSalir.FlatAppearance.BorderSize = 0
        Me.BtnSalir.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSalir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnSalir.Location = New System.Drawing.Point(314, 5)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(57, 64)
        Me.BtnSalir.TabIndex = 5
        Me.BtnSalir.Text = "&Salir"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BtnNuevo.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNuevo.ForeColor = System.Drawing.Color.White
        Me.BtnNuevo.Image = CType(resources.GetObject("BtnNuevo.Image"), System.Drawing.Image)
        Me.BtnNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnNuevo.Location = New System.Drawing.Point(14, 5)
        Me.BtnNuevo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(57, 64)
        Me.BtnNuevo.TabIndex = 0
        Me.BtnNuevo.Tag = ""
        Me.BtnNuevo.Text = "&Nuevo"
        Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BtnGuardar.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.White
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnGuardar.Location = New System.Drawing.Point(74, 5)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(57, 64)
        Me.BtnGuardar.TabIndex = 1
        Me.BtnGuardar.Text = "&Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BtnEditar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEditar.ForeColor = System.Drawing.Color.White
        Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
        Me.BtnEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEditar.Location = New System.Drawing.Point(134, 5)
        Me.BtnEditar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(57, 64)
        Me.BtnEditar.TabIndex = 2
        Me.BtnEditar.Text = "&Editar"
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.BtnEliminar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminar.Location = New System.Drawing.Point(194, 5)
        Me.BtnEliminar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(57, 64)
        Me.BtnEliminar.TabIndex = 3
        Me.BtnEliminar.Text = "&Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel3.Controls.Add(Me.DTFechaLlegada)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.DTFechaEmb)
        Me.Panel3.Controls.Add(Me.LblFolio)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Location = New System.Drawing.Point(626, 3)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(223, 77)
        Me.Panel3.TabIndex = 1131
        '
        'DTFechaLlegada
        '
        Me.DTFechaLlegada.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaLlegada.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaLlegada.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTFechaLlegada.Location = New System.Drawing.Point(107, 50)
        Me.DTFechaLlegada.Name = "DTFechaLlegada"
        Me.DTFechaLlegada.Size = New System.Drawing.Size(99, 24)
        Me.DTFechaLlegada.TabIndex = 1136
        Me.DTFechaLlegada.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 14)
        Me.Label8.TabIndex = 1135
        Me.Label8.Text = "Fecha Llegada:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 14)
        Me.Label13.TabIndex = 1134
        Me.Label13.Text = "Fecha Embarque:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DTFechaEmb
        '
        Me.DTFechaEmb.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaEmb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFechaEmb.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTFechaEmb.Location = New System.Drawing.Point(107, 22)
        Me.DTFechaEmb.Name = "DTFechaEmb"
        Me.DTFechaEmb.Size = New System.Drawing.Size(99, 24)
        Me.DTFechaEmb.TabIndex = 0
        '
        'LblFolio
        '
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFolio.Location = New System.Drawing.Point(118, 5)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(35, 16)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "0001"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(3, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 261
        Me.Label14.Text = "Folio Manifiesto:"
        '
        'TxtPlacasTractor
        '
        Me.TxtPlacasTractor.BackColor = System.Drawing.Color.White
        Me.TxtPlacasTractor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPlacasTractor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPlacasTractor.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPlacasTractor.ForeColor = System.Drawing.Color.Black
        Me.TxtPlacasTractor.Location = New System.Drawing.Point(491, 169)
        Me.TxtPlacasTractor.Name = "TxtPlacasTractor"
        Me.TxtPlacasTractor.Size = New System.Drawing.Size(91, 25)
        Me.TxtPlacasTractor.TabIndex = 6
        '
        'TxtCBAire
        '
        Me.TxtCBAire.BackColor = System.Drawing.Color.White
        Me.TxtCBAire.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCBAire.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCBAire.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCBAire.ForeColor = System.Drawing.Color.Black
        Me.TxtCBAire.Location = New System.Drawing.Point(169, 380)
        Me.TxtCBAire.Name = "TxtCBAire"
        Me.TxtCBAire.Size = New System.Drawing.Size(115, 25)
        Me.TxtCBAire.TabIndex = 19
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(403, 364)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(78, 13)
        Me.Label32.TabIndex = 1141
        Me.Label32.Text = "Observaciones"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(285, 153)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(77, 13)
        Me.Label35.TabIndex = 1140
        Me.Label35.Text = "No.Economico"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(164, 364)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(73, 13)
        Me.Label31.TabIndex = 1138
        Me.Label31.Text = "Bolsas de aire"
        '
        'TxtObservaciones
        '
        Me.TxtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtObservaciones.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtObservaciones.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtObservaciones.ForeColor = System.Drawing.Color.Black
        Me.TxtObservaciones.Location = New System.Drawing.Point(404, 380)
        Me.TxtObservaciones.Multiline = True
        Me.TxtObservaciones.Name = "TxtObservaciones"
        Me.TxtObservaciones.Size = New System.Drawing.Size(440, 78)
        Me.TxtObservaciones.TabIndex = 23
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(164, 417)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(66, 13)
        Me.Label39.TabIndex = 1144
        Me.Label39.Text = "Pais Destino"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(34, 417)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(63, 13)
        Me.Label36.TabIndex = 1143
        Me.Label36.Text = "Total Cajas "
        '
        'TxtCapacidadCajas
        '
        Me.TxtCapacidadCajas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCapacidadCajas.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCapacidadCajas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCapacidadCajas.ForeColor = System.Drawing.Color.Black
        Me.TxtCapacidadCajas.Location = New System.Drawing.Point(36, 433)
        Me.TxtCapacidadCajas.Name = "TxtCapacidadCajas"
        Me.TxtCapacidadCajas.Size = New System.Drawing.Size(115, 25)
        Me.TxtCapacidadCajas.TabIndex = 21
        '
        'CmbPais
        '
        Me.CmbPais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPais.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbPais.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPais.FormattingEnabled = True
        Me.CmbPais.ItemHeight = 15
        Me.CmbPais.Items.AddRange(New Object() {"USA", "CANADA", "MEXICO", "EUROPA"})
        Me.CmbPais.Location = New System.Drawing.Point(170, 435)
        Me.CmbPais.Name = "CmbPais"
        Me.CmbPais.Size = New System.Drawing.Size(218, 23)
        Me.CmbPais.TabIndex = 22
        '
        'Eliminar_Pallet
        '
        Me.Eliminar_Pallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Eliminar_Pallet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Eliminar_Pallet.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Eliminar_Pallet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Eliminar_Pallet.Image = CType(resources.GetObject("Eliminar_Pallet.Image"), System.Drawing.Image)
        Me.Eliminar_Pallet.Location = New System.Drawing.Point(794, 487)
        Me.Eliminar_Pallet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Eliminar_Pallet.Name = "Eliminar_Pallet"
        Me.Eliminar_Pallet.Size = New System.Drawing.Size(40, 40)
        Me.Eliminar_Pallet.TabIndex = 29
        Me.Eliminar_Pallet.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Eliminar_Pallet.UseVisualStyleBackColor = False
        '
        'Agregar_Pallet
        '
        Me.Agregar_Pallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Agregar_Pallet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Agregar_Pallet.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Agregar_Pallet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Agregar_Pallet.Image = CType(resources.GetObject("Agregar_Pallet.Image"), System.Drawing.Image)
        Me.Agregar_Pallet.Location = New System.Drawing.Point(756, 487)
        Me.Agregar_Pallet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Agregar_Pallet.Name = "Agregar_Pallet"
        Me.Agregar_Pallet.Size = New System.Drawing.Size(40, 40)
        Me.Agregar_Pallet.TabIndex = 28
        Me.Agregar_Pallet.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Agregar_Pallet.UseVisualStyleBackColor = False
        '
        'TxtCliente
        '
        Me.TxtCliente.BackColor = System.Drawing.Color.White
        Me.TxtCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCliente.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCliente.ForeColor = System.Drawing.Color.Black
        Me.TxtCliente.Location = New System.Drawing.Point(36, 112)
        Me.TxtCliente.Name = "TxtCliente"
        Me.TxtCliente.Size = New System.Drawing.Size(405, 26)
        Me.TxtCliente.TabIndex = 0
        Me.TxtCliente.TabStop = False
        '
        'TxtTransportista
        '
        Me.TxtTransportista.BackColor = System.Drawing.Color.White
        Me.TxtTransportista.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTransportista.Enabled = False
        Me.TxtTransportista.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTransportista.ForeColor = System.Drawing.Color.Black
        Me.TxtTransportista.Location = New System.Drawing.Point(505, 112)
        Me.TxtTransportista.Name = "TxtTransportista"
        Me.TxtTransportista.Size = New System.Drawing.Size(291, 26)
        Me.TxtTransportista.TabIndex = 2
        Me.TxtTransportista.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(494, 153)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 1153
        Me.Label15.Text = "Placas Tractor"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(36, 153)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 1152
        Me.Label16.Text = "Chofer"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(502, 91)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 13)
        Me.Label19.TabIndex = 1151
        Me.Label19.Text = "Transportista"
        '
        'BtnBuscarCliente
        '
        Me.BtnBuscarCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnBuscarCliente.Image = CType(resources.GetObject("BtnBuscarCliente.Image"), System.Drawing.Image)
        Me.BtnBuscarCliente.Location = New System.Drawing.Point(446, 107)
        Me.BtnBuscarCliente.Name = "BtnBuscarCliente"
        Me.BtnBuscarCliente.Size = New System.Drawing.Size(35, 35)
        Me.BtnBuscarCliente.TabIndex = 1
        Me.BtnBuscarCliente.UseVisualStyleBackColor = True
        '
        'BtnBuscarTransportista
        '
        Me.BtnBuscarTransportista.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnBuscarTransportista.Image = CType(resources.GetObject("BtnBuscarTransportista.Image"), System.Drawing.Image)
        Me.BtnBuscarTransportista.Location = New System.Drawing.Point(803, 107)
        Me.BtnBuscarTransportista.Name = "BtnBuscarTransportista"
        Me.BtnBuscarTransportista.Size = New System.Drawing.Size(35, 35)
        Me.BtnBuscarTransportista.TabIndex = 3
        Me.BtnBuscarTransportista.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(35, 262)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(172, 15)
        Me.Label34.TabIndex = 1159
        Me.Label34.Text = "Información Complementaria"
        '
        'CmbTAG
        '
        Me.CmbTAG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTAG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbTAG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTAG.FormattingEnabled = True
        Me.CmbTAG.Location = New System.Drawing.Point(30, 504)
        Me.CmbTAG.Name = "CmbTAG"
        Me.CmbTAG.Size = New System.Drawing.Size(226, 23)
        Me.CmbTAG.TabIndex = 24
        '
        'TxtMarca
        '
        Me.TxtMarca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtMarca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtMarca.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMarca.ForeColor = System.Drawing.Color.Black
        Me.TxtMarca.Location = New System.Drawing.Point(282, 502)
        Me.TxtMarca.Name = "TxtMarca"
        Me.TxtMarca.Size = New System.Drawing.Size(274, 25)
        Me.TxtMarca.TabIndex = 25
        '
        'TxtTemperaturaP
        '
        Me.TxtTemperaturaP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTemperaturaP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTemperaturaP.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTemperaturaP.ForeColor = System.Drawing.Color.Black
        Me.TxtTemperaturaP.Location = New System.Drawing.Point(586, 502)
        Me.TxtTemperaturaP.Name = "TxtTemperaturaP"
        Me.TxtTemperaturaP.Size = New System.Drawing.Size(64, 25)
        Me.TxtTemperaturaP.TabIndex = 26
        Me.TxtTemperaturaP.Text = "3.5"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Location = New System.Drawing.Point(282, 487)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 13)
        Me.Label20.TabIndex = 1167
        Me.Label20.Text = "Marca"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Location = New System.Drawing.Point(583, 486)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 13)
        Me.Label21.TabIndex = 1166
        Me.Label21.Text = "Temperatura"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Location = New System.Drawing.Point(37, 486)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 13)
        Me.Label22.TabIndex = 1165
        Me.Label22.Text = "TAG"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(36, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(39, 13)
        Me.Label37.TabIndex = 1168
        Me.Label37.Text = "Cliente"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(291, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 1169
        Me.Label5.Text = "Temp Inical"
        '
        'TxtNoContenedor
        '
        Me.TxtNoContenedor.BackColor = System.Drawing.Color.White
        Me.TxtNoContenedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoContenedor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoContenedor.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNoContenedor.ForeColor = System.Drawing.Color.Black
        Me.TxtNoContenedor.Location = New System.Drawing.Point(289, 225)
        Me.TxtNoContenedor.Name = "TxtNoContenedor"
        Me.TxtNoContenedor.Size = New System.Drawing.Size(95, 25)
        Me.TxtNoContenedor.TabIndex = 11
        '
        'TxtTermografo
        '
        Me.TxtTermografo.BackColor = System.Drawing.Color.White
        Me.TxtTermografo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTermografo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTermografo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTermografo.ForeColor = System.Drawing.Color.Black
        Me.TxtTermografo.Location = New System.Drawing.Point(168, 225)
        Me.TxtTermografo.Name = "TxtTermografo"
        Me.TxtTermografo.Size = New System.Drawing.Size(88, 25)
        Me.TxtTermografo.TabIndex = 10
        '
        'TxtTemperaturaCProgramada
        '
        Me.TxtTemperaturaCProgramada.BackColor = System.Drawing.Color.White
        Me.TxtTemperaturaCProgramada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTemperaturaCProgramada.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTemperaturaCProgramada.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTemperaturaCProgramada.ForeColor = System.Drawing.Color.Black
        Me.TxtTemperaturaCProgramada.Location = New System.Drawing.Point(40, 308)
        Me.TxtTemperaturaCProgramada.Name = "TxtTemperaturaCProgramada"
        Me.TxtTemperaturaCProgramada.Size = New System.Drawing.Size(115, 25)
        Me.TxtTemperaturaCProgramada.TabIndex = 13
        '
        'TxtFactura
        '
        Me.TxtFactura.BackColor = System.Drawing.Color.White
        Me.TxtFactura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFactura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFactura.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFactura.ForeColor = System.Drawing.Color.Black
        Me.TxtFactura.Location = New System.Drawing.Point(39, 225)
        Me.TxtFactura.Name = "TxtFactura"
        Me.TxtFactura.Size = New System.Drawing.Size(115, 25)
        Me.TxtFactura.TabIndex = 9
        '
        'CmbChofer
        '
        Me.CmbChofer.BackColor = System.Drawing.Color.White
        Me.CmbChofer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbChofer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbChofer.FormattingEnabled = True
        Me.CmbChofer.Location = New System.Drawing.Point(39, 169)
        Me.CmbChofer.Name = "CmbChofer"
        Me.CmbChofer.Size = New System.Drawing.Size(218, 23)
        Me.CmbChofer.TabIndex = 4
        '
        'CmbNoEconomico
        '
        Me.CmbNoEconomico.BackColor = System.Drawing.Color.White
        Me.CmbNoEconomico.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CmbNoEconomico.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbNoEconomico.FormattingEnabled = True
        Me.CmbNoEconomico.Location = New System.Drawing.Point(282, 169)
        Me.CmbNoEconomico.Name = "CmbNoEconomico"
        Me.CmbNoEconomico.Size = New System.Drawing.Size(178, 23)
        Me.CmbNoEconomico.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Location = New System.Drawing.Point(663, 487)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(66, 13)
        Me.Label27.TabIndex = 1177
        Me.Label27.Text = "Peso Tarima"
        '
        'TxtPesoTarima
        '
        Me.TxtPesoTarima.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPesoTarima.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtPesoTarima.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPesoTarima.ForeColor = System.Drawing.Color.Black
        Me.TxtPesoTarima.Location = New System.Drawing.Point(666, 503)
        Me.TxtPesoTarima.Name = "TxtPesoTarima"
        Me.TxtPesoTarima.Size = New System.Drawing.Size(55, 25)
        Me.TxtPesoTarima.TabIndex = 27
        Me.TxtPesoTarima.Text = "57"
        '
        'CmbPedido
        '
        Me.CmbPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbPedido.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPedido.FormattingEnabled = True
        Me.CmbPedido.Location = New System.Drawing.Point(689, 225)
        Me.CmbPedido.Name = "CmbPedido"
        Me.CmbPedido.Size = New System.Drawing.Size(155, 23)
        Me.CmbPedido.TabIndex = 8
        Me.CmbPedido.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(545, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 1178
        Me.Label3.Text = "Número de Pedido"
        Me.Label3.Visible = False
        '
        'TxtNumPedido
        '
        Me.TxtNumPedido.BackColor = System.Drawing.Color.White
        Me.TxtNumPedido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNumPedido.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNumPedido.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNumPedido.ForeColor = System.Drawing.Color.Black
        Me.TxtNumPedido.Location = New System.Drawing.Point(547, 225)
        Me.TxtNumPedido.Name = "TxtNumPedido"
        Me.TxtNumPedido.Size = New System.Drawing.Size(125, 25)
        Me.TxtNumPedido.TabIndex = 1179
        Me.TxtNumPedido.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(600, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 1181
        Me.Label9.Text = "Número de Candado"
        '
        'TxtNoCandado
        '
        Me.TxtNoCandado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNoCandado.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtNoCandado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNoCandado.ForeColor = System.Drawing.Color.Black
        Me.TxtNoCandado.Location = New System.Drawing.Point(603, 308)
        Me.TxtNoCandado.Name = "TxtNoCandado"
        Me.TxtNoCandado.Size = New System.Drawing.Size(102, 25)
        Me.TxtNoCandado.TabIndex = 1180
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(703, 747)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(93, 13)
        Me.Label10.TabIndex = 1182
        Me.Label10.Text = "Total Cant. Pallets"
        '
        'LblNumPallets
        '
        Me.LblNumPallets.AutoSize = True
        Me.LblNumPallets.BackColor = System.Drawing.SystemColors.Control
        Me.LblNumPallets.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.LblNumPallets.Location = New System.Drawing.Point(808, 742)
        Me.LblNumPallets.Name = "LblNumPallets"
        Me.LblNumPallets.Size = New System.Drawing.Size(22, 24)
        Me.LblNumPallets.TabIndex = 1183
        Me.LblNumPallets.Text = "0"
        '
        'LblDemora
        '
        Me.LblDemora.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblDemora.Location = New System.Drawing.Point(715, 312)
        Me.LblDemora.Name = "LblDemora"
        Me.LblDemora.Size = New System.Drawing.Size(129, 15)
        Me.LblDemora.TabIndex = 1184
        Me.LblDemora.Text = "Demora"
        Me.LblDemora.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrmManifiestos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(853, 773)
        Me.Controls.Add(Me.LblDemora)
        Me.Controls.Add(Me.LblNumPallets)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtNoCandado)
        Me.Controls.Add(Me.TxtNumPedido)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbPedido)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TxtPesoTarima)
        Me.Controls.Add(Me.CmbNoEconomico)
        Me.Controls.Add(Me.CmbChofer)
        Me.Controls.Add(Me.TxtNoContenedor)
        Me.Controls.Add(Me.TxtTermografo)
        Me.Controls.Add(Me.TxtTemperaturaCProgramada)
        Me.Controls.Add(Me.TxtFactura)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TxtMarca)
        Me.Controls.Add(Me.TxtTemperaturaP)
        Me.Controls.Add(Me.CmbTAG)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.BtnBuscarCliente)
        Me.Controls.Add(Me.BtnBuscarTransportista)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TxtCliente)
        Me.Controls.Add(Me.TxtTransportista)
        Me.Controls.Add(Me.Eliminar_Pallet)
        Me.Controls.Add(Me.Agregar_Pallet)
        Me.Controls.Add(Me.CmbPais)
        Me.Controls.Add(Me.TxtCapacidadCajas)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.TxtObservaciones)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.TxtPlacasTractor)
        Me.Controls.Add(Me.TxtCBAire)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Detalle_Manifiesto)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TxtMarcaModelo)
        Me.Controls.Add(Me.TxtTempFinal)
        Me.Controls.Add(Me.TxtTempMedia)
        Me.Controls.Add(Me.TxtTempInical)
        Me.Controls.Add(Me.TxtCPorte)
        Me.Controls.Add(Me.TxtCargaAlcanzada)
        Me.Controls.Add(Me.TxtUbicacionT)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtPlacasContenedor)
        Me.Name = "FrmManifiestos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manifiestos"
        CType(Me.Detalle_Manifiesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
