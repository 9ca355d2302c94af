<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRequerimientoDeFruta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRequerimientoDeFruta))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DTPFechaRequerimiento = New System.Windows.Forms.DateTimePicker()
        Me.TxtFolioRequerimiento = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnExportar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbPresentacion = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtMuestra = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtExtra = New System.Windows.Forms.TextBox()
        Me.DGVRequerimientoDeFruta = New System.Windows.Forms.DataGridView()
        Me.CmbDescripcion = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmbCaja = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtNumeroPedido = New System.Windows.Forms.TextBox()
        Me.TxtFormula = New System.Windows.Forms.TextBox()
        Me.LbIdFormula = New System.Windows.Forms.Label()
        Me.LbIdPresentacion = New System.Windows.Forms.Label()
        Me.BtnBuscarFormula = New System.Windows.Forms.Button()
        Me.BtnBuscarPedidos = New System.Windows.Forms.Button()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.BtnAgregarFormula = New System.Windows.Forms.Button()
        Me.BtnQuitarCaja = New System.Windows.Forms.Button()
        Me.BtnAgregarCaja = New System.Windows.Forms.Button()
        Me.TbRequerimientoFruta = New System.Windows.Forms.TabControl()
        Me.TbListaMaestra = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LbFrutaTotal = New System.Windows.Forms.Label()
        Me.LbFrutaVerde = New System.Windows.Forms.Label()
        Me.BtnExportarDisposicionFormula = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.DGVRequerimientoDeFruta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbRequerimientoFruta.SuspendLayout()
        Me.TbListaMaestra.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.DTPFechaRequerimiento)
        Me.Panel1.Controls.Add(Me.TxtFolioRequerimiento)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnExportar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-6, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1359, 78)
        Me.Panel1.TabIndex = 2
        '
        'DTPFechaRequerimiento
        '
        Me.DTPFechaRequerimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaRequerimiento.Location = New System.Drawing.Point(1241, 40)
        Me.DTPFechaRequerimiento.Name = "DTPFechaRequerimiento"
        Me.DTPFechaRequerimiento.Size = New System.Drawing.Size(83, 20)
        Me.DTPFechaRequerimiento.TabIndex = 387
        '
        'TxtFolioRequerimiento
        '
        Me.TxtFolioRequerimiento.Enabled = False
        Me.TxtFolioRequerimiento.Location = New System.Drawing.Point(1241, 13)
        Me.TxtFolioRequerimiento.Name = "TxtFolioRequerimiento"
        Me.TxtFolioRequerimiento.Size = New System.Drawing.Size(83, 20)
        Me.TxtFolioRequerimiento.TabIndex = 386
        Me.TxtFolioRequerimiento.Text = "-"
        Me.TxtFolioRequerimiento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(1184, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 16)
        Me.Label5.TabIndex = 385
        Me.Label5.Text = "Fecha:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1191, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 384
        Me.Label4.Text = "Folio:"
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
        Me.BtnSalir.Location = New System.Drawing.Point(346, 9)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 60)
        Me.BtnSalir.TabIndex = 383
        Me.BtnSalir.Tag = ""
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnSalir.UseVisualStyleBackColor = False
        '
        'BtnExportar
        '
        Me.BtnExportar.BackColor = System.Drawing.Color.Transparent
        Me.BtnExportar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnExportar.FlatAppearance.BorderSize = 0
        Me.BtnExportar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.BtnExportar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(116, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.BtnExportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExportar.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.BtnExportar.ForeColor = System.Drawing.Color.White
        Me.BtnExportar.Image = CType(resources.GetObject("BtnExportar.Image"), System.Drawing.Image)
        Me.BtnExportar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExportar.Location = New System.Drawing.Point(280, 9)
        Me.BtnExportar.Name = "BtnExportar"
        Me.BtnExportar.Size = New System.Drawing.Size(60, 60)
        Me.BtnExportar.TabIndex = 382
        Me.BtnExportar.Tag = ""
        Me.BtnExportar.Text = "Exportar"
        Me.BtnExportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExportar.UseVisualStyleBackColor = False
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
        Me.BtnEliminar.Location = New System.Drawing.Point(214, 9)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEliminar.TabIndex = 381
        Me.BtnEliminar.Tag = ""
        Me.BtnEliminar.Text = "Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = False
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
        Me.BtnEditar.Location = New System.Drawing.Point(148, 9)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(60, 60)
        Me.BtnEditar.TabIndex = 380
        Me.BtnEditar.Tag = ""
        Me.BtnEditar.Text = "Editar"
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEditar.UseVisualStyleBackColor = False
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
        Me.BtnGuardar.Location = New System.Drawing.Point(82, 9)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(60, 60)
        Me.BtnGuardar.TabIndex = 379
        Me.BtnGuardar.Tag = ""
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGuardar.UseVisualStyleBackColor = False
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
        Me.BtnNuevo.Location = New System.Drawing.Point(16, 9)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(60, 60)
        Me.BtnNuevo.TabIndex = 378
        Me.BtnNuevo.Tag = ""
        Me.BtnNuevo.Text = "Nuevo"
        Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnNuevo.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(682, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "LISTA MAESTRA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(12, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fórmula"
        '
        'CmbPresentacion
        '
        Me.CmbPresentacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPresentacion.Enabled = False
        Me.CmbPresentacion.FormattingEnabled = True
        Me.CmbPresentacion.Location = New System.Drawing.Point(1138, 140)
        Me.CmbPresentacion.Name = "CmbPresentacion"
        Me.CmbPresentacion.Size = New System.Drawing.Size(88, 21)
        Me.CmbPresentacion.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(1135, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Presentación"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCantidad
        '
        Me.TxtCantidad.Enabled = False
        Me.TxtCantidad.Location = New System.Drawing.Point(109, 198)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(83, 20)
        Me.TxtCantidad.TabIndex = 387
        Me.TxtCantidad.Text = "0"
        Me.TxtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(116, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 32)
        Me.Label6.TabIndex = 388
        Me.Label6.Text = "Cantidad" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cajas"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(298, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 390
        Me.Label7.Text = "Muestras"
        Me.Label7.Visible = False
        '
        'TxtMuestra
        '
        Me.TxtMuestra.Enabled = False
        Me.TxtMuestra.Location = New System.Drawing.Point(290, 198)
        Me.TxtMuestra.Name = "TxtMuestra"
        Me.TxtMuestra.Size = New System.Drawing.Size(83, 20)
        Me.TxtMuestra.TabIndex = 389
        Me.TxtMuestra.Text = "0"
        Me.TxtMuestra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtMuestra.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(398, 179)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 16)
        Me.Label8.TabIndex = 392
        Me.Label8.Text = "Extra"
        Me.Label8.Visible = False
        '
        'TxtExtra
        '
        Me.TxtExtra.Enabled = False
        Me.TxtExtra.Location = New System.Drawing.Point(379, 198)
        Me.TxtExtra.Name = "TxtExtra"
        Me.TxtExtra.Size = New System.Drawing.Size(83, 20)
        Me.TxtExtra.TabIndex = 391
        Me.TxtExtra.Text = "0"
        Me.TxtExtra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtExtra.Visible = False
        '
        'DGVRequerimientoDeFruta
        '
        Me.DGVRequerimientoDeFruta.AllowDrop = True
        Me.DGVRequerimientoDeFruta.AllowUserToAddRows = False
        Me.DGVRequerimientoDeFruta.AllowUserToDeleteRows = False
        Me.DGVRequerimientoDeFruta.AllowUserToOrderColumns = True
        Me.DGVRequerimientoDeFruta.AllowUserToResizeColumns = False
        Me.DGVRequerimientoDeFruta.AllowUserToResizeRows = False
        Me.DGVRequerimientoDeFruta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVRequerimientoDeFruta.Location = New System.Drawing.Point(6, 6)
        Me.DGVRequerimientoDeFruta.Name = "DGVRequerimientoDeFruta"
        Me.DGVRequerimientoDeFruta.Size = New System.Drawing.Size(1292, 379)
        Me.DGVRequerimientoDeFruta.TabIndex = 393
        '
        'CmbDescripcion
        '
        Me.CmbDescripcion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDescripcion.Enabled = False
        Me.CmbDescripcion.FormattingEnabled = True
        Me.CmbDescripcion.Location = New System.Drawing.Point(599, 140)
        Me.CmbDescripcion.Name = "CmbDescripcion"
        Me.CmbDescripcion.Size = New System.Drawing.Size(520, 21)
        Me.CmbDescripcion.TabIndex = 1412
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(596, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 16)
        Me.Label9.TabIndex = 1411
        Me.Label9.Text = "Descripción"
        '
        'CmbCaja
        '
        Me.CmbCaja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCaja.Enabled = False
        Me.CmbCaja.FormattingEnabled = True
        Me.CmbCaja.Location = New System.Drawing.Point(15, 197)
        Me.CmbCaja.Name = "CmbCaja"
        Me.CmbCaja.Size = New System.Drawing.Size(88, 21)
        Me.CmbCaja.TabIndex = 1414
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(38, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 16)
        Me.Label10.TabIndex = 1413
        Me.Label10.Text = "#Caja"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(12, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(133, 16)
        Me.Label11.TabIndex = 1415
        Me.Label11.Text = "Número de Pedidos"
        '
        'TxtNumeroPedido
        '
        Me.TxtNumeroPedido.Enabled = False
        Me.TxtNumeroPedido.Location = New System.Drawing.Point(151, 88)
        Me.TxtNumeroPedido.Name = "TxtNumeroPedido"
        Me.TxtNumeroPedido.Size = New System.Drawing.Size(1126, 20)
        Me.TxtNumeroPedido.TabIndex = 1416
        Me.TxtNumeroPedido.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtFormula
        '
        Me.TxtFormula.Enabled = False
        Me.TxtFormula.Location = New System.Drawing.Point(15, 140)
        Me.TxtFormula.Name = "TxtFormula"
        Me.TxtFormula.Size = New System.Drawing.Size(520, 20)
        Me.TxtFormula.TabIndex = 1419
        Me.TxtFormula.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LbIdFormula
        '
        Me.LbIdFormula.AutoSize = True
        Me.LbIdFormula.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LbIdFormula.Location = New System.Drawing.Point(79, 120)
        Me.LbIdFormula.Name = "LbIdFormula"
        Me.LbIdFormula.Size = New System.Drawing.Size(15, 16)
        Me.LbIdFormula.TabIndex = 1420
        Me.LbIdFormula.Text = "0"
        '
        'LbIdPresentacion
        '
        Me.LbIdPresentacion.AutoSize = True
        Me.LbIdPresentacion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LbIdPresentacion.Location = New System.Drawing.Point(684, 120)
        Me.LbIdPresentacion.Name = "LbIdPresentacion"
        Me.LbIdPresentacion.Size = New System.Drawing.Size(15, 16)
        Me.LbIdPresentacion.TabIndex = 1421
        Me.LbIdPresentacion.Text = "0"
        '
        'BtnBuscarFormula
        '
        Me.BtnBuscarFormula.Enabled = False
        Me.BtnBuscarFormula.Image = CType(resources.GetObject("BtnBuscarFormula.Image"), System.Drawing.Image)
        Me.BtnBuscarFormula.Location = New System.Drawing.Point(541, 133)
        Me.BtnBuscarFormula.Name = "BtnBuscarFormula"
        Me.BtnBuscarFormula.Size = New System.Drawing.Size(35, 32)
        Me.BtnBuscarFormula.TabIndex = 1418
        Me.BtnBuscarFormula.UseVisualStyleBackColor = True
        '
        'BtnBuscarPedidos
        '
        Me.BtnBuscarPedidos.Image = CType(resources.GetObject("BtnBuscarPedidos.Image"), System.Drawing.Image)
        Me.BtnBuscarPedidos.Location = New System.Drawing.Point(1283, 83)
        Me.BtnBuscarPedidos.Name = "BtnBuscarPedidos"
        Me.BtnBuscarPedidos.Size = New System.Drawing.Size(35, 32)
        Me.BtnBuscarPedidos.TabIndex = 1417
        Me.BtnBuscarPedidos.UseVisualStyleBackColor = True
        '
        'BtnQuitarFormula
        '
        Me.BtnQuitarFormula.Enabled = False
        Me.BtnQuitarFormula.Image = CType(resources.GetObject("BtnQuitarFormula.Image"), System.Drawing.Image)
        Me.BtnQuitarFormula.Location = New System.Drawing.Point(1278, 125)
        Me.BtnQuitarFormula.Name = "BtnQuitarFormula"
        Me.BtnQuitarFormula.Size = New System.Drawing.Size(40, 40)
        Me.BtnQuitarFormula.TabIndex = 1410
        Me.BtnQuitarFormula.UseVisualStyleBackColor = True
        '
        'BtnAgregarFormula
        '
        Me.BtnAgregarFormula.Enabled = False
        Me.BtnAgregarFormula.Image = CType(resources.GetObject("BtnAgregarFormula.Image"), System.Drawing.Image)
        Me.BtnAgregarFormula.Location = New System.Drawing.Point(1232, 124)
        Me.BtnAgregarFormula.Name = "BtnAgregarFormula"
        Me.BtnAgregarFormula.Size = New System.Drawing.Size(40, 40)
        Me.BtnAgregarFormula.TabIndex = 1409
        Me.BtnAgregarFormula.UseVisualStyleBackColor = True
        '
        'BtnQuitarCaja
        '
        Me.BtnQuitarCaja.Enabled = False
        Me.BtnQuitarCaja.Image = CType(resources.GetObject("BtnQuitarCaja.Image"), System.Drawing.Image)
        Me.BtnQuitarCaja.Location = New System.Drawing.Point(244, 187)
        Me.BtnQuitarCaja.Name = "BtnQuitarCaja"
        Me.BtnQuitarCaja.Size = New System.Drawing.Size(40, 40)
        Me.BtnQuitarCaja.TabIndex = 1423
        Me.BtnQuitarCaja.UseVisualStyleBackColor = True
        '
        'BtnAgregarCaja
        '
        Me.BtnAgregarCaja.Enabled = False
        Me.BtnAgregarCaja.Image = CType(resources.GetObject("BtnAgregarCaja.Image"), System.Drawing.Image)
        Me.BtnAgregarCaja.Location = New System.Drawing.Point(198, 186)
        Me.BtnAgregarCaja.Name = "BtnAgregarCaja"
        Me.BtnAgregarCaja.Size = New System.Drawing.Size(40, 40)
        Me.BtnAgregarCaja.TabIndex = 1422
        Me.BtnAgregarCaja.UseVisualStyleBackColor = True
        '
        'TbRequerimientoFruta
        '
        Me.TbRequerimientoFruta.Controls.Add(Me.TbListaMaestra)
        Me.TbRequerimientoFruta.Location = New System.Drawing.Point(10, 232)
        Me.TbRequerimientoFruta.Name = "TbRequerimientoFruta"
        Me.TbRequerimientoFruta.SelectedIndex = 0
        Me.TbRequerimientoFruta.Size = New System.Drawing.Size(1312, 417)
        Me.TbRequerimientoFruta.TabIndex = 1424
        '
        'TbListaMaestra
        '
        Me.TbListaMaestra.Controls.Add(Me.DGVRequerimientoDeFruta)
        Me.TbListaMaestra.Location = New System.Drawing.Point(4, 22)
        Me.TbListaMaestra.Name = "TbListaMaestra"
        Me.TbListaMaestra.Padding = New System.Windows.Forms.Padding(3)
        Me.TbListaMaestra.Size = New System.Drawing.Size(1304, 391)
        Me.TbListaMaestra.TabIndex = 0
        Me.TbListaMaestra.Text = "Lista Maestra"
        Me.TbListaMaestra.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(931, 655)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 16)
        Me.Label12.TabIndex = 1425
        Me.Label12.Text = "Fruta Total"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(1109, 655)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 16)
        Me.Label13.TabIndex = 1426
        Me.Label13.Text = "Fruta Total Verde"
        '
        'LbFrutaTotal
        '
        Me.LbFrutaTotal.AutoSize = True
        Me.LbFrutaTotal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LbFrutaTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.LbFrutaTotal.Location = New System.Drawing.Point(1013, 655)
        Me.LbFrutaTotal.Name = "LbFrutaTotal"
        Me.LbFrutaTotal.Size = New System.Drawing.Size(15, 16)
        Me.LbFrutaTotal.TabIndex = 1427
        Me.LbFrutaTotal.Text = "0"
        '
        'LbFrutaVerde
        '
        Me.LbFrutaVerde.AutoSize = True
        Me.LbFrutaVerde.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LbFrutaVerde.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.LbFrutaVerde.Location = New System.Drawing.Point(1229, 655)
        Me.LbFrutaVerde.Name = "LbFrutaVerde"
        Me.LbFrutaVerde.Size = New System.Drawing.Size(15, 16)
        Me.LbFrutaVerde.TabIndex = 1428
        Me.LbFrutaVerde.Text = "0"
        '
        'BtnExportarDisposicionFormula
        '
        Me.BtnExportarDisposicionFormula.Enabled = False
        Me.BtnExportarDisposicionFormula.Image = CType(resources.GetObject("BtnExportarDisposicionFormula.Image"), System.Drawing.Image)
        Me.BtnExportarDisposicionFormula.Location = New System.Drawing.Point(1272, 208)
        Me.BtnExportarDisposicionFormula.Name = "BtnExportarDisposicionFormula"
        Me.BtnExportarDisposicionFormula.Size = New System.Drawing.Size(40, 40)
        Me.BtnExportarDisposicionFormula.TabIndex = 1429
        Me.BtnExportarDisposicionFormula.UseVisualStyleBackColor = True
        '
        'FrmRequerimientoDeFruta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1334, 680)
        Me.Controls.Add(Me.BtnExportarDisposicionFormula)
        Me.Controls.Add(Me.LbFrutaVerde)
        Me.Controls.Add(Me.LbFrutaTotal)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TbRequerimientoFruta)
        Me.Controls.Add(Me.BtnQuitarCaja)
        Me.Controls.Add(Me.BtnAgregarCaja)
        Me.Controls.Add(Me.LbIdPresentacion)
        Me.Controls.Add(Me.LbIdFormula)
        Me.Controls.Add(Me.TxtFormula)
        Me.Controls.Add(Me.BtnBuscarFormula)
        Me.Controls.Add(Me.BtnBuscarPedidos)
        Me.Controls.Add(Me.TxtNumeroPedido)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CmbCaja)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmbDescripcion)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.BtnQuitarFormula)
        Me.Controls.Add(Me.BtnAgregarFormula)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtExtra)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtMuestra)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtCantidad)
        Me.Controls.Add(Me.CmbPresentacion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmRequerimientoDeFruta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmRequerimientoDeFruta"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGVRequerimientoDeFruta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TbRequerimientoFruta.ResumeLayout(False)
        Me.TbListaMaestra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbPresentacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnExportar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaRequerimiento As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtFolioRequerimiento As System.Windows.Forms.TextBox
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtMuestra As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtExtra As System.Windows.Forms.TextBox
    Friend WithEvents DGVRequerimientoDeFruta As System.Windows.Forms.DataGridView
    Friend WithEvents BtnQuitarFormula As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarFormula As System.Windows.Forms.Button
    Friend WithEvents CmbDescripcion As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmbCaja As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtNumeroPedido As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarPedidos As System.Windows.Forms.Button
    Friend WithEvents BtnBuscarFormula As System.Windows.Forms.Button
    Friend WithEvents TxtFormula As System.Windows.Forms.TextBox
    Friend WithEvents LbIdFormula As System.Windows.Forms.Label
    Friend WithEvents LbIdPresentacion As System.Windows.Forms.Label
    Friend WithEvents BtnQuitarCaja As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarCaja As System.Windows.Forms.Button
    Friend WithEvents TbRequerimientoFruta As System.Windows.Forms.TabControl
    Friend WithEvents TbListaMaestra As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LbFrutaTotal As System.Windows.Forms.Label
    Friend WithEvents LbFrutaVerde As System.Windows.Forms.Label
    Friend WithEvents BtnExportarDisposicionFormula As System.Windows.Forms.Button

End Class
