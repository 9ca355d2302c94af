<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCatalogo_Usuarios
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCatalogo_Usuarios))
        Me.CmbEstado = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtIdFiscal = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtRepresentante = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtRFC = New System.Windows.Forms.TextBox()
        Me.TxtRazonSocial = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Datos_Clientes = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnExcel = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.CkCatalogos = New System.Windows.Forms.CheckBox()
        Me.CUMedida = New System.Windows.Forms.CheckBox()
        Me.CTransportistas = New System.Windows.Forms.CheckBox()
        Me.CProveedores = New System.Windows.Forms.CheckBox()
        Me.CPresentaciones = New System.Windows.Forms.CheckBox()
        Me.CMateriales = New System.Windows.Forms.CheckBox()
        Me.CIngredientes = New System.Windows.Forms.CheckBox()
        Me.Formulas = New System.Windows.Forms.CheckBox()
        Me.CClientes = New System.Windows.Forms.CheckBox()
        Me.CAlmacenes = New System.Windows.Forms.CheckBox()
        Me.PPControl = New System.Windows.Forms.CheckBox()
        Me.PChecador = New System.Windows.Forms.CheckBox()
        Me.CkProgramas = New System.Windows.Forms.CheckBox()
        Me.CTrabajadores = New System.Windows.Forms.CheckBox()
        Me.CUsuarios = New System.Windows.Forms.CheckBox()
        Me.CkConfiguracion = New System.Windows.Forms.CheckBox()
        Me.PAF = New System.Windows.Forms.CheckBox()
        Me.RManifiestos = New System.Windows.Forms.CheckBox()
        Me.RInventarios = New System.Windows.Forms.CheckBox()
        Me.RProduccion = New System.Windows.Forms.CheckBox()
        Me.RMaduracion = New System.Windows.Forms.CheckBox()
        Me.RLavado = New System.Windows.Forms.CheckBox()
        Me.CkReportes = New System.Windows.Forms.CheckBox()
        Me.RTrazabilidad = New System.Windows.Forms.CheckBox()
        Me.RPT = New System.Windows.Forms.CheckBox()
        Me.PManifiestos = New System.Windows.Forms.CheckBox()
        Me.PPT = New System.Windows.Forms.CheckBox()
        Me.PProduccion = New System.Windows.Forms.CheckBox()
        Me.PMaduracionDestupado = New System.Windows.Forms.CheckBox()
        Me.PRecibaFruta = New System.Windows.Forms.CheckBox()
        Me.CkProcesos = New System.Windows.Forms.CheckBox()
        Me.MTraspasos = New System.Windows.Forms.CheckBox()
        Me.MPedidos = New System.Windows.Forms.CheckBox()
        Me.MSalidas = New System.Windows.Forms.CheckBox()
        Me.MEntradas = New System.Windows.Forms.CheckBox()
        Me.CkMovimientos = New System.Windows.Forms.CheckBox()
        Me.BtnBuscarPersonal = New System.Windows.Forms.Button()
        CType(Me.Datos_Clientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmbEstado
        '
        Me.CmbEstado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEstado.FormattingEnabled = True
        Me.CmbEstado.Items.AddRange(New Object() {"ADMINISTRADOR", "RRHH", "SISTEMAS", "CALIDAD", "INOCUIDAD", "PRODUCTO TERMINADO", "MADURACION", "LAVADO FRUTA", "DESTUPADO", "PRODUCCION", "MICROBIOLOGIA", "CONTABILIDAD"})
        Me.CmbEstado.Location = New System.Drawing.Point(445, 104)
        Me.CmbEstado.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmbEstado.Name = "CmbEstado"
        Me.CmbEstado.Size = New System.Drawing.Size(147, 23)
        Me.CmbEstado.TabIndex = 384
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(447, 88)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 14)
        Me.Label1.TabIndex = 387
        Me.Label1.Text = "Departamento"
        '
        'TxtIdFiscal
        '
        Me.TxtIdFiscal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtIdFiscal.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TxtIdFiscal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIdFiscal.Location = New System.Drawing.Point(18, 222)
        Me.TxtIdFiscal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtIdFiscal.Multiline = False
        Me.TxtIdFiscal.Name = "TxtIdFiscal"
        Me.TxtIdFiscal.Size = New System.Drawing.Size(138, 26)
        Me.TxtIdFiscal.TabIndex = 370
        Me.TxtIdFiscal.UseSystemPasswordChar = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 206)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 14)
        Me.Label5.TabIndex = 382
        Me.Label5.Text = "Contraseña"
        '
        'TxtRepresentante
        '
        Me.TxtRepresentante.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRepresentante.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.TxtRepresentante.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRepresentante.Location = New System.Drawing.Point(20, 276)
        Me.TxtRepresentante.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtRepresentante.Multiline = False
        Me.TxtRepresentante.Name = "TxtRepresentante"
        Me.TxtRepresentante.Size = New System.Drawing.Size(336, 26)
        Me.TxtRepresentante.TabIndex = 371
        Me.TxtRepresentante.UseSystemPasswordChar = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 260)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 14)
        Me.Label13.TabIndex = 381
        Me.Label13.Text = "Confirmar Contraseña"
        '
        'TxtRFC
        '
        Me.TxtRFC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRFC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtRFC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRFC.Location = New System.Drawing.Point(17, 171)
        Me.TxtRFC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtRFC.Multiline = True
        Me.TxtRFC.Name = "TxtRFC"
        Me.TxtRFC.Size = New System.Drawing.Size(141, 26)
        Me.TxtRFC.TabIndex = 369
        '
        'TxtRazonSocial
        '
        Me.TxtRazonSocial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRazonSocial.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtRazonSocial.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRazonSocial.Location = New System.Drawing.Point(20, 105)
        Me.TxtRazonSocial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtRazonSocial.Multiline = True
        Me.TxtRazonSocial.Name = "TxtRazonSocial"
        Me.TxtRazonSocial.Size = New System.Drawing.Size(380, 26)
        Me.TxtRazonSocial.TabIndex = 368
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 155)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 14)
        Me.Label4.TabIndex = 380
        Me.Label4.Text = "Nombre de Uuario"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 86)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 14)
        Me.Label3.TabIndex = 379
        Me.Label3.Text = "Nombre Completo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Datos_Clientes
        '
        Me.Datos_Clientes.AllowUserToAddRows = False
        Me.Datos_Clientes.AllowUserToDeleteRows = False
        Me.Datos_Clientes.AllowUserToOrderColumns = True
        Me.Datos_Clientes.AllowUserToResizeColumns = False
        Me.Datos_Clientes.AllowUserToResizeRows = False
        Me.Datos_Clientes.BackgroundColor = System.Drawing.Color.White
        Me.Datos_Clientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Clientes.Location = New System.Drawing.Point(599, 77)
        Me.Datos_Clientes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Clientes.MultiSelect = False
        Me.Datos_Clientes.Name = "Datos_Clientes"
        Me.Datos_Clientes.ReadOnly = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datos_Clientes.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Datos_Clientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Clientes.Size = New System.Drawing.Size(543, 257)
        Me.Datos_Clientes.StandardTab = True
        Me.Datos_Clientes.TabIndex = 378
        Me.Datos_Clientes.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.BtnExcel)
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1160, 67)
        Me.Panel1.TabIndex = 383
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(574, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 23)
        Me.Label2.TabIndex = 259
        Me.Label2.Text = "CATALOGO USUARIOS"
        '
        'BtnExcel
        '
        Me.BtnExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnExcel.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExcel.ForeColor = System.Drawing.Color.White
        Me.BtnExcel.Image = CType(resources.GetObject("BtnExcel.Image"), System.Drawing.Image)
        Me.BtnExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExcel.Location = New System.Drawing.Point(232, 5)
        Me.BtnExcel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.Size = New System.Drawing.Size(57, 57)
        Me.BtnExcel.TabIndex = 15
        Me.BtnExcel.Text = "&Exportar"
        Me.BtnExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExcel.UseVisualStyleBackColor = True
        '
        'BtnNuevo
        '
        Me.BtnNuevo.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnNuevo.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNuevo.ForeColor = System.Drawing.Color.White
        Me.BtnNuevo.Image = CType(resources.GetObject("BtnNuevo.Image"), System.Drawing.Image)
        Me.BtnNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnNuevo.Location = New System.Drawing.Point(8, 5)
        Me.BtnNuevo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(57, 57)
        Me.BtnNuevo.TabIndex = 12
        Me.BtnNuevo.Tag = ""
        Me.BtnNuevo.Text = "&Nuevo"
        Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnNuevo.UseVisualStyleBackColor = True
        '
        'BtnGuardar
        '
        Me.BtnGuardar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnGuardar.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.White
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnGuardar.Location = New System.Drawing.Point(64, 5)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(57, 57)
        Me.BtnGuardar.TabIndex = 11
        Me.BtnGuardar.Text = "&Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnSalir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnSalir.Location = New System.Drawing.Point(287, 5)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(57, 57)
        Me.BtnSalir.TabIndex = 16
        Me.BtnSalir.Text = "&Salir"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'BtnEditar
        '
        Me.BtnEditar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnEditar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEditar.ForeColor = System.Drawing.Color.White
        Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
        Me.BtnEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEditar.Location = New System.Drawing.Point(120, 5)
        Me.BtnEditar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEditar.TabIndex = 13
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEditar.UseVisualStyleBackColor = True
        '
        'BtnEliminar
        '
        Me.BtnEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnEliminar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminar.Location = New System.Drawing.Point(176, 5)
        Me.BtnEliminar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEliminar.TabIndex = 14
        Me.BtnEliminar.Text = "&Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = True
        '
        'CkCatalogos
        '
        Me.CkCatalogos.AutoSize = True
        Me.CkCatalogos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkCatalogos.Location = New System.Drawing.Point(24, 370)
        Me.CkCatalogos.Name = "CkCatalogos"
        Me.CkCatalogos.Size = New System.Drawing.Size(144, 24)
        Me.CkCatalogos.TabIndex = 388
        Me.CkCatalogos.Text = "Menu Catalogos"
        Me.CkCatalogos.UseVisualStyleBackColor = True
        '
        'CUMedida
        '
        Me.CUMedida.AutoSize = True
        Me.CUMedida.Location = New System.Drawing.Point(44, 585)
        Me.CUMedida.Name = "CUMedida"
        Me.CUMedida.Size = New System.Drawing.Size(124, 17)
        Me.CUMedida.TabIndex = 398
        Me.CUMedida.Text = "Unidades de Medida"
        Me.CUMedida.UseVisualStyleBackColor = True
        '
        'CTransportistas
        '
        Me.CTransportistas.AutoSize = True
        Me.CTransportistas.Location = New System.Drawing.Point(44, 561)
        Me.CTransportistas.Name = "CTransportistas"
        Me.CTransportistas.Size = New System.Drawing.Size(92, 17)
        Me.CTransportistas.TabIndex = 396
        Me.CTransportistas.Text = "Transportistas"
        Me.CTransportistas.UseVisualStyleBackColor = True
        '
        'CProveedores
        '
        Me.CProveedores.AutoSize = True
        Me.CProveedores.Location = New System.Drawing.Point(44, 538)
        Me.CProveedores.Name = "CProveedores"
        Me.CProveedores.Size = New System.Drawing.Size(86, 17)
        Me.CProveedores.TabIndex = 395
        Me.CProveedores.Text = "Proveedores"
        Me.CProveedores.UseVisualStyleBackColor = True
        '
        'CPresentaciones
        '
        Me.CPresentaciones.AutoSize = True
        Me.CPresentaciones.Location = New System.Drawing.Point(44, 515)
        Me.CPresentaciones.Name = "CPresentaciones"
        Me.CPresentaciones.Size = New System.Drawing.Size(99, 17)
        Me.CPresentaciones.TabIndex = 394
        Me.CPresentaciones.Text = "Presentaciones"
        Me.CPresentaciones.UseVisualStyleBackColor = True
        '
        'CMateriales
        '
        Me.CMateriales.AutoSize = True
        Me.CMateriales.Location = New System.Drawing.Point(44, 492)
        Me.CMateriales.Name = "CMateriales"
        Me.CMateriales.Size = New System.Drawing.Size(74, 17)
        Me.CMateriales.TabIndex = 393
        Me.CMateriales.Text = "Materiales"
        Me.CMateriales.UseVisualStyleBackColor = True
        '
        'CIngredientes
        '
        Me.CIngredientes.AutoSize = True
        Me.CIngredientes.Location = New System.Drawing.Point(44, 469)
        Me.CIngredientes.Name = "CIngredientes"
        Me.CIngredientes.Size = New System.Drawing.Size(87, 17)
        Me.CIngredientes.TabIndex = 392
        Me.CIngredientes.Text = "Ingredientes "
        Me.CIngredientes.UseVisualStyleBackColor = True
        '
        'Formulas
        '
        Me.Formulas.AutoSize = True
        Me.Formulas.Location = New System.Drawing.Point(44, 446)
        Me.Formulas.Name = "Formulas"
        Me.Formulas.Size = New System.Drawing.Size(68, 17)
        Me.Formulas.TabIndex = 391
        Me.Formulas.Text = "Formulas"
        Me.Formulas.UseVisualStyleBackColor = True
        '
        'CClientes
        '
        Me.CClientes.AutoSize = True
        Me.CClientes.Location = New System.Drawing.Point(44, 423)
        Me.CClientes.Name = "CClientes"
        Me.CClientes.Size = New System.Drawing.Size(63, 17)
        Me.CClientes.TabIndex = 390
        Me.CClientes.Text = "Clientes"
        Me.CClientes.UseVisualStyleBackColor = True
        '
        'CAlmacenes
        '
        Me.CAlmacenes.AutoSize = True
        Me.CAlmacenes.Location = New System.Drawing.Point(44, 400)
        Me.CAlmacenes.Name = "CAlmacenes"
        Me.CAlmacenes.Size = New System.Drawing.Size(78, 17)
        Me.CAlmacenes.TabIndex = 389
        Me.CAlmacenes.Text = "Almacenes"
        Me.CAlmacenes.UseVisualStyleBackColor = True
        '
        'PPControl
        '
        Me.PPControl.AutoSize = True
        Me.PPControl.Location = New System.Drawing.Point(1041, 447)
        Me.PPControl.Name = "PPControl"
        Me.PPControl.Size = New System.Drawing.Size(110, 17)
        Me.PPControl.TabIndex = 417
        Me.PPControl.Text = "Puntos de Control"
        Me.PPControl.UseVisualStyleBackColor = True
        '
        'PChecador
        '
        Me.PChecador.AutoSize = True
        Me.PChecador.Location = New System.Drawing.Point(1041, 401)
        Me.PChecador.Name = "PChecador"
        Me.PChecador.Size = New System.Drawing.Size(72, 17)
        Me.PChecador.TabIndex = 411
        Me.PChecador.Text = "Checador"
        Me.PChecador.UseVisualStyleBackColor = True
        '
        'CkProgramas
        '
        Me.CkProgramas.AutoSize = True
        Me.CkProgramas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkProgramas.Location = New System.Drawing.Point(1020, 370)
        Me.CkProgramas.Name = "CkProgramas"
        Me.CkProgramas.Size = New System.Drawing.Size(105, 24)
        Me.CkProgramas.TabIndex = 410
        Me.CkProgramas.Text = "Programas"
        Me.CkProgramas.UseVisualStyleBackColor = True
        '
        'CTrabajadores
        '
        Me.CTrabajadores.AutoSize = True
        Me.CTrabajadores.Location = New System.Drawing.Point(858, 424)
        Me.CTrabajadores.Name = "CTrabajadores"
        Me.CTrabajadores.Size = New System.Drawing.Size(88, 17)
        Me.CTrabajadores.TabIndex = 409
        Me.CTrabajadores.Text = "Trabajadores"
        Me.CTrabajadores.UseVisualStyleBackColor = True
        '
        'CUsuarios
        '
        Me.CUsuarios.AutoSize = True
        Me.CUsuarios.Location = New System.Drawing.Point(858, 401)
        Me.CUsuarios.Name = "CUsuarios"
        Me.CUsuarios.Size = New System.Drawing.Size(67, 17)
        Me.CUsuarios.TabIndex = 402
        Me.CUsuarios.Text = "Usuarios"
        Me.CUsuarios.UseVisualStyleBackColor = True
        '
        'CkConfiguracion
        '
        Me.CkConfiguracion.AutoSize = True
        Me.CkConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkConfiguracion.Location = New System.Drawing.Point(834, 370)
        Me.CkConfiguracion.Name = "CkConfiguracion"
        Me.CkConfiguracion.Size = New System.Drawing.Size(170, 24)
        Me.CkConfiguracion.TabIndex = 400
        Me.CkConfiguracion.Text = "Menu Configuracion"
        Me.CkConfiguracion.UseVisualStyleBackColor = True
        '
        'PAF
        '
        Me.PAF.AutoSize = True
        Me.PAF.Location = New System.Drawing.Point(1041, 424)
        Me.PAF.Name = "PAF"
        Me.PAF.Size = New System.Drawing.Size(75, 17)
        Me.PAF.TabIndex = 418
        Me.PAF.Text = "Activo Fijo"
        Me.PAF.UseVisualStyleBackColor = True
        '
        'RManifiestos
        '
        Me.RManifiestos.AutoSize = True
        Me.RManifiestos.Location = New System.Drawing.Point(656, 515)
        Me.RManifiestos.Name = "RManifiestos"
        Me.RManifiestos.Size = New System.Drawing.Size(79, 17)
        Me.RManifiestos.TabIndex = 425
        Me.RManifiestos.Text = "Manifiestos"
        Me.RManifiestos.UseVisualStyleBackColor = True
        '
        'RInventarios
        '
        Me.RInventarios.AutoSize = True
        Me.RInventarios.Location = New System.Drawing.Point(657, 469)
        Me.RInventarios.Name = "RInventarios"
        Me.RInventarios.Size = New System.Drawing.Size(78, 17)
        Me.RInventarios.TabIndex = 424
        Me.RInventarios.Text = "Inventarios"
        Me.RInventarios.UseVisualStyleBackColor = True
        '
        'RProduccion
        '
        Me.RProduccion.AutoSize = True
        Me.RProduccion.Location = New System.Drawing.Point(657, 447)
        Me.RProduccion.Name = "RProduccion"
        Me.RProduccion.Size = New System.Drawing.Size(80, 17)
        Me.RProduccion.TabIndex = 422
        Me.RProduccion.Text = "Produccion"
        Me.RProduccion.UseVisualStyleBackColor = True
        '
        'RMaduracion
        '
        Me.RMaduracion.AutoSize = True
        Me.RMaduracion.Location = New System.Drawing.Point(657, 424)
        Me.RMaduracion.Name = "RMaduracion"
        Me.RMaduracion.Size = New System.Drawing.Size(145, 17)
        Me.RMaduracion.TabIndex = 421
        Me.RMaduracion.Text = "Maduracion / Destupado"
        Me.RMaduracion.UseVisualStyleBackColor = True
        '
        'RLavado
        '
        Me.RLavado.AutoSize = True
        Me.RLavado.Location = New System.Drawing.Point(657, 401)
        Me.RLavado.Name = "RLavado"
        Me.RLavado.Size = New System.Drawing.Size(89, 17)
        Me.RLavado.TabIndex = 420
        Me.RLavado.Text = "Lavado Fruta"
        Me.RLavado.UseVisualStyleBackColor = True
        '
        'CkReportes
        '
        Me.CkReportes.AutoSize = True
        Me.CkReportes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkReportes.Location = New System.Drawing.Point(636, 370)
        Me.CkReportes.Name = "CkReportes"
        Me.CkReportes.Size = New System.Drawing.Size(138, 24)
        Me.CkReportes.TabIndex = 419
        Me.CkReportes.Text = "Menu Reportes"
        Me.CkReportes.UseVisualStyleBackColor = True
        '
        'RTrazabilidad
        '
        Me.RTrazabilidad.AutoSize = True
        Me.RTrazabilidad.Location = New System.Drawing.Point(656, 538)
        Me.RTrazabilidad.Name = "RTrazabilidad"
        Me.RTrazabilidad.Size = New System.Drawing.Size(83, 17)
        Me.RTrazabilidad.TabIndex = 427
        Me.RTrazabilidad.Text = "Trazabilidad"
        Me.RTrazabilidad.UseVisualStyleBackColor = True
        '
        'RPT
        '
        Me.RPT.AutoSize = True
        Me.RPT.Location = New System.Drawing.Point(657, 492)
        Me.RPT.Name = "RPT"
        Me.RPT.Size = New System.Drawing.Size(122, 17)
        Me.RPT.TabIndex = 426
        Me.RPT.Text = "Producto Terminado"
        Me.RPT.UseVisualStyleBackColor = True
        '
        'PManifiestos
        '
        Me.PManifiestos.AutoSize = True
        Me.PManifiestos.Location = New System.Drawing.Point(239, 493)
        Me.PManifiestos.Name = "PManifiestos"
        Me.PManifiestos.Size = New System.Drawing.Size(79, 17)
        Me.PManifiestos.TabIndex = 433
        Me.PManifiestos.Text = "Manifiestos"
        Me.PManifiestos.UseVisualStyleBackColor = True
        '
        'PPT
        '
        Me.PPT.AutoSize = True
        Me.PPT.Location = New System.Drawing.Point(239, 470)
        Me.PPT.Name = "PPT"
        Me.PPT.Size = New System.Drawing.Size(122, 17)
        Me.PPT.TabIndex = 432
        Me.PPT.Text = "Producto Terminado"
        Me.PPT.UseVisualStyleBackColor = True
        '
        'PProduccion
        '
        Me.PProduccion.AutoSize = True
        Me.PProduccion.Location = New System.Drawing.Point(239, 447)
        Me.PProduccion.Name = "PProduccion"
        Me.PProduccion.Size = New System.Drawing.Size(80, 17)
        Me.PProduccion.TabIndex = 431
        Me.PProduccion.Text = "Produccion"
        Me.PProduccion.UseVisualStyleBackColor = True
        '
        'PMaduracionDestupado
        '
        Me.PMaduracionDestupado.AutoSize = True
        Me.PMaduracionDestupado.Location = New System.Drawing.Point(239, 424)
        Me.PMaduracionDestupado.Name = "PMaduracionDestupado"
        Me.PMaduracionDestupado.Size = New System.Drawing.Size(145, 17)
        Me.PMaduracionDestupado.TabIndex = 430
        Me.PMaduracionDestupado.Text = "Maduracion y Destupado"
        Me.PMaduracionDestupado.UseVisualStyleBackColor = True
        '
        'PRecibaFruta
        '
        Me.PRecibaFruta.AutoSize = True
        Me.PRecibaFruta.Location = New System.Drawing.Point(239, 401)
        Me.PRecibaFruta.Name = "PRecibaFruta"
        Me.PRecibaFruta.Size = New System.Drawing.Size(161, 17)
        Me.PRecibaFruta.TabIndex = 429
        Me.PRecibaFruta.Text = "Reepcion y Lavado de Fruta"
        Me.PRecibaFruta.UseVisualStyleBackColor = True
        '
        'CkProcesos
        '
        Me.CkProcesos.AutoSize = True
        Me.CkProcesos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkProcesos.Location = New System.Drawing.Point(218, 370)
        Me.CkProcesos.Name = "CkProcesos"
        Me.CkProcesos.Size = New System.Drawing.Size(138, 24)
        Me.CkProcesos.TabIndex = 428
        Me.CkProcesos.Text = "Menu Procesos"
        Me.CkProcesos.UseVisualStyleBackColor = True
        '
        'MTraspasos
        '
        Me.MTraspasos.AutoSize = True
        Me.MTraspasos.Location = New System.Drawing.Point(450, 469)
        Me.MTraspasos.Name = "MTraspasos"
        Me.MTraspasos.Size = New System.Drawing.Size(75, 17)
        Me.MTraspasos.TabIndex = 447
        Me.MTraspasos.Text = "Traspasos"
        Me.MTraspasos.UseVisualStyleBackColor = True
        '
        'MPedidos
        '
        Me.MPedidos.AutoSize = True
        Me.MPedidos.Location = New System.Drawing.Point(450, 400)
        Me.MPedidos.Name = "MPedidos"
        Me.MPedidos.Size = New System.Drawing.Size(64, 17)
        Me.MPedidos.TabIndex = 442
        Me.MPedidos.Text = "Pedidos"
        Me.MPedidos.UseVisualStyleBackColor = True
        '
        'MSalidas
        '
        Me.MSalidas.AutoSize = True
        Me.MSalidas.Location = New System.Drawing.Point(450, 446)
        Me.MSalidas.Name = "MSalidas"
        Me.MSalidas.Size = New System.Drawing.Size(60, 17)
        Me.MSalidas.TabIndex = 441
        Me.MSalidas.Text = "Salidas"
        Me.MSalidas.UseVisualStyleBackColor = True
        '
        'MEntradas
        '
        Me.MEntradas.AutoSize = True
        Me.MEntradas.Location = New System.Drawing.Point(450, 423)
        Me.MEntradas.Name = "MEntradas"
        Me.MEntradas.Size = New System.Drawing.Size(68, 17)
        Me.MEntradas.TabIndex = 440
        Me.MEntradas.Text = "Entradas"
        Me.MEntradas.UseVisualStyleBackColor = True
        '
        'CkMovimientos
        '
        Me.CkMovimientos.AutoSize = True
        Me.CkMovimientos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkMovimientos.Location = New System.Drawing.Point(432, 370)
        Me.CkMovimientos.Name = "CkMovimientos"
        Me.CkMovimientos.Size = New System.Drawing.Size(160, 24)
        Me.CkMovimientos.TabIndex = 439
        Me.CkMovimientos.Text = "Menu Movimientos"
        Me.CkMovimientos.UseVisualStyleBackColor = True
        '
        'BtnBuscarPersonal
        '
        Me.BtnBuscarPersonal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnBuscarPersonal.Image = CType(resources.GetObject("BtnBuscarPersonal.Image"), System.Drawing.Image)
        Me.BtnBuscarPersonal.Location = New System.Drawing.Point(403, 97)
        Me.BtnBuscarPersonal.Name = "BtnBuscarPersonal"
        Me.BtnBuscarPersonal.Size = New System.Drawing.Size(35, 35)
        Me.BtnBuscarPersonal.TabIndex = 448
        Me.BtnBuscarPersonal.UseVisualStyleBackColor = True
        '
        'FrmCatalogo_Usuarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1165, 668)
        Me.Controls.Add(Me.BtnBuscarPersonal)
        Me.Controls.Add(Me.MTraspasos)
        Me.Controls.Add(Me.MPedidos)
        Me.Controls.Add(Me.MSalidas)
        Me.Controls.Add(Me.MEntradas)
        Me.Controls.Add(Me.CkMovimientos)
        Me.Controls.Add(Me.PManifiestos)
        Me.Controls.Add(Me.PPT)
        Me.Controls.Add(Me.PProduccion)
        Me.Controls.Add(Me.PMaduracionDestupado)
        Me.Controls.Add(Me.PRecibaFruta)
        Me.Controls.Add(Me.CkProcesos)
        Me.Controls.Add(Me.RTrazabilidad)
        Me.Controls.Add(Me.RPT)
        Me.Controls.Add(Me.RManifiestos)
        Me.Controls.Add(Me.RInventarios)
        Me.Controls.Add(Me.RProduccion)
        Me.Controls.Add(Me.RMaduracion)
        Me.Controls.Add(Me.RLavado)
        Me.Controls.Add(Me.CkReportes)
        Me.Controls.Add(Me.PAF)
        Me.Controls.Add(Me.PPControl)
        Me.Controls.Add(Me.PChecador)
        Me.Controls.Add(Me.CkProgramas)
        Me.Controls.Add(Me.CTrabajadores)
        Me.Controls.Add(Me.CUsuarios)
        Me.Controls.Add(Me.CkConfiguracion)
        Me.Controls.Add(Me.CUMedida)
        Me.Controls.Add(Me.CTransportistas)
        Me.Controls.Add(Me.CProveedores)
        Me.Controls.Add(Me.CPresentaciones)
        Me.Controls.Add(Me.CMateriales)
        Me.Controls.Add(Me.CIngredientes)
        Me.Controls.Add(Me.Formulas)
        Me.Controls.Add(Me.CClientes)
        Me.Controls.Add(Me.CAlmacenes)
        Me.Controls.Add(Me.CkCatalogos)
        Me.Controls.Add(Me.CmbEstado)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtIdFiscal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtRepresentante)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TxtRFC)
        Me.Controls.Add(Me.TxtRazonSocial)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Datos_Clientes)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmCatalogo_Usuarios"
        Me.Text = "FrmCatalogo_Usuarios"
        CType(Me.Datos_Clientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmbEstado As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtIdFiscal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtRepresentante As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtRFC As System.Windows.Forms.TextBox
    Friend WithEvents TxtRazonSocial As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Datos_Clientes As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnExcel As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents CkCatalogos As System.Windows.Forms.CheckBox
    Friend WithEvents CUMedida As System.Windows.Forms.CheckBox
    Friend WithEvents CTransportistas As System.Windows.Forms.CheckBox
    Friend WithEvents CProveedores As System.Windows.Forms.CheckBox
    Friend WithEvents CPresentaciones As System.Windows.Forms.CheckBox
    Friend WithEvents CMateriales As System.Windows.Forms.CheckBox
    Friend WithEvents CIngredientes As System.Windows.Forms.CheckBox
    Friend WithEvents Formulas As System.Windows.Forms.CheckBox
    Friend WithEvents CClientes As System.Windows.Forms.CheckBox
    Friend WithEvents CAlmacenes As System.Windows.Forms.CheckBox
    Friend WithEvents PPControl As System.Windows.Forms.CheckBox
    Friend WithEvents PChecador As System.Windows.Forms.CheckBox
    Friend WithEvents CkProgramas As System.Windows.Forms.CheckBox
    Friend WithEvents CTrabajadores As System.Windows.Forms.CheckBox
    Friend WithEvents CUsuarios As System.Windows.Forms.CheckBox
    Friend WithEvents CkConfiguracion As System.Windows.Forms.CheckBox
    Friend WithEvents PAF As System.Windows.Forms.CheckBox
    Friend WithEvents RManifiestos As System.Windows.Forms.CheckBox
    Friend WithEvents RInventarios As System.Windows.Forms.CheckBox
    Friend WithEvents RProduccion As System.Windows.Forms.CheckBox
    Friend WithEvents RMaduracion As System.Windows.Forms.CheckBox
    Friend WithEvents RLavado As System.Windows.Forms.CheckBox
    Friend WithEvents CkReportes As System.Windows.Forms.CheckBox
    Friend WithEvents RTrazabilidad As System.Windows.Forms.CheckBox
    Friend WithEvents RPT As System.Windows.Forms.CheckBox
    Friend WithEvents PManifiestos As System.Windows.Forms.CheckBox
    Friend WithEvents PPT As System.Windows.Forms.CheckBox
    Friend WithEvents PProduccion As System.Windows.Forms.CheckBox
    Friend WithEvents PMaduracionDestupado As System.Windows.Forms.CheckBox
    Friend WithEvents PRecibaFruta As System.Windows.Forms.CheckBox
    Friend WithEvents CkProcesos As System.Windows.Forms.CheckBox
    Friend WithEvents MTraspasos As System.Windows.Forms.CheckBox
    Friend WithEvents MPedidos As System.Windows.Forms.CheckBox
    Friend WithEvents MSalidas As System.Windows.Forms.CheckBox
    Friend WithEvents MEntradas As System.Windows.Forms.CheckBox
    Friend WithEvents CkMovimientos As System.Windows.Forms.CheckBox
    Friend WithEvents BtnBuscarPersonal As Button
End Class
