<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSalidaPorManifiesto
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSalidaPorManifiesto))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnImprimir = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnFormula = New System.Windows.Forms.Button()
        Me.TxtFormula = New System.Windows.Forms.TextBox()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.BtnQuitarPresentacion = New System.Windows.Forms.Button()
        Me.TxtCajas = New System.Windows.Forms.TextBox()
        Me.BtnPresentacion = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.DatosPresentaciones = New System.Windows.Forms.DataGridView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.PanelPresentaciones = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtNPallets = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnBuscaCliente = New System.Windows.Forms.Button()
        Me.TxtCliente = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FechaLotificacion = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtNPedido = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.DatosPresentaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPresentaciones.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BtnImprimir)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnNuevo)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Location = New System.Drawing.Point(14, 14)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(897, 76)
        Me.Panel1.TabIndex = 1323
        '
        'BtnImprimir
        '
        Me.BtnImprimir.BackColor = System.Drawing.Color.White
        Me.BtnImprimir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImprimir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnImprimir.Image = CType(resources.GetObject("BtnImprimir.Image"), System.Drawing.Image)
        Me.BtnImprimir.Location = New System.Drawing.Point(284, 6)
        Me.BtnImprimir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnImprimir.Name = "BtnImprimir"
        Me.BtnImprimir.Size = New System.Drawing.Size(38, 38)
        Me.BtnImprimir.TabIndex = 380
        Me.BtnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImprimir.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(281, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 15)
        Me.Label11.TabIndex = 379
        Me.Label11.Text = "&Exportar"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(467, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(203, 23)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "SALIDA POR MANIFIESTO"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(211, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 15)
        Me.Label10.TabIndex = 373
        Me.Label10.Text = "&Eliminar"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(77, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 15)
        Me.Label9.TabIndex = 372
        Me.Label9.Text = "&Guardar"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(351, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 15)
        Me.Label6.TabIndex = 371
        Me.Label6.Text = "&Salir"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(150, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 15)
        Me.Label8.TabIndex = 370
        Me.Label8.Text = "&Editar"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(17, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 15)
        Me.Label12.TabIndex = 369
        Me.Label12.Text = "&Nuevo"
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.White
        Me.BtnSalir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.Location = New System.Drawing.Point(347, 4)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(44, 44)
        Me.BtnSalir.TabIndex = 12
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnSalir.UseVisualStyleBackColor = False
        '
        'BtnNuevo
        '
        Me.BtnNuevo.BackColor = System.Drawing.Color.White
        Me.BtnNuevo.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNuevo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnNuevo.Image = CType(resources.GetObject("BtnNuevo.Image"), System.Drawing.Image)
        Me.BtnNuevo.Location = New System.Drawing.Point(23, 2)
        Me.BtnNuevo.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(44, 44)
        Me.BtnNuevo.TabIndex = 7
        Me.BtnNuevo.Tag = ""
        Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnNuevo.UseVisualStyleBackColor = False
        '
        'BtnGuardar
        '
        Me.BtnGuardar.BackColor = System.Drawing.Color.White
        Me.BtnGuardar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.Location = New System.Drawing.Point(87, 2)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(44, 44)
        Me.BtnGuardar.TabIndex = 8
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGuardar.UseVisualStyleBackColor = False
        '
        'BtnEditar
        '
        Me.BtnEditar.BackColor = System.Drawing.Color.White
        Me.BtnEditar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEditar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
        Me.BtnEditar.Location = New System.Drawing.Point(149, 2)
        Me.BtnEditar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(44, 44)
        Me.BtnEditar.TabIndex = 9
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEditar.UseVisualStyleBackColor = False
        '
        'BtnEliminar
        '
        Me.BtnEliminar.BackColor = System.Drawing.Color.White
        Me.BtnEliminar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.Location = New System.Drawing.Point(219, 2)
        Me.BtnEliminar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(44, 44)
        Me.BtnEliminar.TabIndex = 10
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(10, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 14)
        Me.Label4.TabIndex = 1164
        Me.Label4.Text = "Formula:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnFormula
        '
        Me.BtnFormula.BackColor = System.Drawing.Color.White
        Me.BtnFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnFormula.Location = New System.Drawing.Point(197, 176)
        Me.BtnFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnFormula.Name = "BtnFormula"
        Me.BtnFormula.Size = New System.Drawing.Size(27, 23)
        Me.BtnFormula.TabIndex = 1161
        Me.BtnFormula.Text = "0"
        Me.BtnFormula.UseVisualStyleBackColor = False
        '
        'TxtFormula
        '
        Me.TxtFormula.BackColor = System.Drawing.Color.White
        Me.TxtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFormula.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtFormula.Enabled = False
        Me.TxtFormula.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFormula.Location = New System.Drawing.Point(12, 176)
        Me.TxtFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtFormula.Name = "TxtFormula"
        Me.TxtFormula.Size = New System.Drawing.Size(184, 21)
        Me.TxtFormula.TabIndex = 1163
        Me.TxtFormula.TabStop = False
        '
        'BtnAgregarPresentacion
        '
        Me.BtnAgregarPresentacion.BackColor = System.Drawing.Color.White
        Me.BtnAgregarPresentacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregarPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarPresentacion.Image = CType(resources.GetObject("BtnAgregarPresentacion.Image"), System.Drawing.Image)
        Me.BtnAgregarPresentacion.Location = New System.Drawing.Point(816, 158)
        Me.BtnAgregarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarPresentacion.Name = "BtnAgregarPresentacion"
        Me.BtnAgregarPresentacion.Size = New System.Drawing.Size(34, 38)
        Me.BtnAgregarPresentacion.TabIndex = 1245
        Me.BtnAgregarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarPresentacion.UseVisualStyleBackColor = False
        '
        'BtnQuitarPresentacion
        '
        Me.BtnQuitarPresentacion.BackColor = System.Drawing.Color.White
        Me.BtnQuitarPresentacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarPresentacion.Image = CType(resources.GetObject("BtnQuitarPresentacion.Image"), System.Drawing.Image)
        Me.BtnQuitarPresentacion.Location = New System.Drawing.Point(852, 158)
        Me.BtnQuitarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitarPresentacion.Name = "BtnQuitarPresentacion"
        Me.BtnQuitarPresentacion.Size = New System.Drawing.Size(34, 38)
        Me.BtnQuitarPresentacion.TabIndex = 1246
        Me.BtnQuitarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitarPresentacion.UseVisualStyleBackColor = False
        '
        'TxtCajas
        '
        Me.TxtCajas.BackColor = System.Drawing.Color.White
        Me.TxtCajas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCajas.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCajas.ForeColor = System.Drawing.Color.Red
        Me.TxtCajas.Location = New System.Drawing.Point(728, 173)
        Me.TxtCajas.Name = "TxtCajas"
        Me.TxtCajas.Size = New System.Drawing.Size(70, 22)
        Me.TxtCajas.TabIndex = 1248
        Me.TxtCajas.Text = "0"
        Me.TxtCajas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnPresentacion
        '
        Me.BtnPresentacion.BackColor = System.Drawing.Color.White
        Me.BtnPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnPresentacion.Location = New System.Drawing.Point(334, 173)
        Me.BtnPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnPresentacion.Name = "BtnPresentacion"
        Me.BtnPresentacion.Size = New System.Drawing.Size(27, 24)
        Me.BtnPresentacion.TabIndex = 1250
        Me.BtnPresentacion.Text = "F3"
        Me.BtnPresentacion.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(380, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 14)
        Me.Label17.TabIndex = 1251
        Me.Label17.Text = "Presentacion:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCodigo
        '
        Me.TxtCodigo.BackColor = System.Drawing.Color.White
        Me.TxtCodigo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCodigo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCodigo.Enabled = False
        Me.TxtCodigo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodigo.Location = New System.Drawing.Point(228, 176)
        Me.TxtCodigo.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.TxtCodigo.Name = "TxtCodigo"
        Me.TxtCodigo.Size = New System.Drawing.Size(107, 21)
        Me.TxtCodigo.TabIndex = 1252
        Me.TxtCodigo.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(234, 143)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 14)
        Me.Label19.TabIndex = 1253
        Me.Label19.Text = "Codigo:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPresentacion
        '
        Me.LblPresentacion.AutoSize = True
        Me.LblPresentacion.BackColor = System.Drawing.Color.White
        Me.LblPresentacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPresentacion.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPresentacion.ForeColor = System.Drawing.Color.Black
        Me.LblPresentacion.Location = New System.Drawing.Point(369, 178)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(272, 20)
        Me.LblPresentacion.TabIndex = 1254
        Me.LblPresentacion.Text = "-                                                               -"
        Me.LblPresentacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatosPresentaciones
        '
        Me.DatosPresentaciones.AllowUserToAddRows = False
        Me.DatosPresentaciones.AllowUserToDeleteRows = False
        Me.DatosPresentaciones.AllowUserToResizeColumns = False
        Me.DatosPresentaciones.AllowUserToResizeRows = False
        Me.DatosPresentaciones.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosPresentaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosPresentaciones.Location = New System.Drawing.Point(16, 203)
        Me.DatosPresentaciones.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosPresentaciones.MultiSelect = False
        Me.DatosPresentaciones.Name = "DatosPresentaciones"
        Me.DatosPresentaciones.RowHeadersVisible = False
        Me.DatosPresentaciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosPresentaciones.Size = New System.Drawing.Size(881, 429)
        Me.DatosPresentaciones.StandardTab = True
        Me.DatosPresentaciones.TabIndex = 1257
        Me.DatosPresentaciones.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(725, 157)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(37, 14)
        Me.Label34.TabIndex = 1286
        Me.Label34.Text = "Cajas"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(380, 145)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(54, 14)
        Me.Label49.TabIndex = 1307
        Me.Label49.Text = "Nombre:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(234, 157)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(83, 14)
        Me.Label43.TabIndex = 1308
        Me.Label43.Text = "Presentacion:"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelPresentaciones
        '
        Me.PanelPresentaciones.BackColor = System.Drawing.SystemColors.HighlightText
        Me.PanelPresentaciones.Controls.Add(Me.Panel3)
        Me.PanelPresentaciones.Controls.Add(Me.Panel2)
        Me.PanelPresentaciones.Controls.Add(Me.Label43)
        Me.PanelPresentaciones.Controls.Add(Me.Label49)
        Me.PanelPresentaciones.Controls.Add(Me.Label34)
        Me.PanelPresentaciones.Controls.Add(Me.DatosPresentaciones)
        Me.PanelPresentaciones.Controls.Add(Me.LblPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.Label19)
        Me.PanelPresentaciones.Controls.Add(Me.TxtCodigo)
        Me.PanelPresentaciones.Controls.Add(Me.Label17)
        Me.PanelPresentaciones.Controls.Add(Me.BtnPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.TxtCajas)
        Me.PanelPresentaciones.Controls.Add(Me.BtnQuitarPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.BtnAgregarPresentacion)
        Me.PanelPresentaciones.Controls.Add(Me.TxtFormula)
        Me.PanelPresentaciones.Controls.Add(Me.BtnFormula)
        Me.PanelPresentaciones.Controls.Add(Me.Label4)
        Me.PanelPresentaciones.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelPresentaciones.ForeColor = System.Drawing.Color.Black
        Me.PanelPresentaciones.Location = New System.Drawing.Point(14, 99)
        Me.PanelPresentaciones.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.PanelPresentaciones.Name = "PanelPresentaciones"
        Me.PanelPresentaciones.Size = New System.Drawing.Size(900, 640)
        Me.PanelPresentaciones.TabIndex = 1322
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.TxtNPallets)
        Me.Panel3.Location = New System.Drawing.Point(701, 104)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(183, 34)
        Me.Panel3.TabIndex = 1329
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(14, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 1326
        Me.Label5.Text = "No. Pallets"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNPallets
        '
        Me.TxtNPallets.BackColor = System.Drawing.Color.White
        Me.TxtNPallets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNPallets.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNPallets.ForeColor = System.Drawing.Color.Red
        Me.TxtNPallets.Location = New System.Drawing.Point(115, 10)
        Me.TxtNPallets.Name = "TxtNPallets"
        Me.TxtNPallets.Size = New System.Drawing.Size(58, 21)
        Me.TxtNPallets.TabIndex = 1325
        Me.TxtNPallets.Text = "0"
        Me.TxtNPallets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.Controls.Add(Me.BtnBuscaCliente)
        Me.Panel2.Controls.Add(Me.TxtCliente)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TxtFolio)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.FechaLotificacion)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TxtNPedido)
        Me.Panel2.Location = New System.Drawing.Point(7, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(881, 95)
        Me.Panel2.TabIndex = 1316
        '
        'BtnBuscaCliente
        '
        Me.BtnBuscaCliente.BackColor = System.Drawing.Color.White
        Me.BtnBuscaCliente.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscaCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnBuscaCliente.Location = New System.Drawing.Point(420, 65)
        Me.BtnBuscaCliente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnBuscaCliente.Name = "BtnBuscaCliente"
        Me.BtnBuscaCliente.Size = New System.Drawing.Size(27, 24)
        Me.BtnBuscaCliente.TabIndex = 1325
        Me.BtnBuscaCliente.Text = "F3"
        Me.BtnBuscaCliente.UseVisualStyleBackColor = False
        '
        'TxtCliente
        '
        Me.TxtCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCliente.Enabled = False
        Me.TxtCliente.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCliente.Location = New System.Drawing.Point(16, 66)
        Me.TxtCliente.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtCliente.Name = "TxtCliente"
        Me.TxtCliente.Size = New System.Drawing.Size(405, 22)
        Me.TxtCliente.TabIndex = 1327
        Me.TxtCliente.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(27, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 16)
        Me.Label7.TabIndex = 1326
        Me.Label7.Text = "Nombre Cliente:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(703, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 1321
        Me.Label1.Text = "No. Factura"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtFolio
        '
        Me.TxtFolio.BackColor = System.Drawing.Color.White
        Me.TxtFolio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFolio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFolio.ForeColor = System.Drawing.Color.Red
        Me.TxtFolio.Location = New System.Drawing.Point(805, 13)
        Me.TxtFolio.Name = "TxtFolio"
        Me.TxtFolio.Size = New System.Drawing.Size(61, 21)
        Me.TxtFolio.TabIndex = 1320
        Me.TxtFolio.Text = "0"
        Me.TxtFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(27, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 16)
        Me.Label3.TabIndex = 1319
        Me.Label3.Text = "Fecha "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FechaLotificacion
        '
        Me.FechaLotificacion.CalendarFont = New System.Drawing.Font("Arial Rounded MT Bold", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaLotificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FechaLotificacion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaLotificacion.Location = New System.Drawing.Point(84, 6)
        Me.FechaLotificacion.Name = "FechaLotificacion"
        Me.FechaLotificacion.Size = New System.Drawing.Size(98, 24)
        Me.FechaLotificacion.TabIndex = 1318
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(708, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 16)
        Me.Label2.TabIndex = 1317
        Me.Label2.Text = "No. Pedido"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNPedido
        '
        Me.TxtNPedido.BackColor = System.Drawing.Color.White
        Me.TxtNPedido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNPedido.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNPedido.ForeColor = System.Drawing.Color.Red
        Me.TxtNPedido.Location = New System.Drawing.Point(805, 59)
        Me.TxtNPedido.Name = "TxtNPedido"
        Me.TxtNPedido.Size = New System.Drawing.Size(58, 21)
        Me.TxtNPedido.TabIndex = 1316
        Me.TxtNPedido.Text = "0"
        Me.TxtNPedido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmSalidaPorManifiesto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(925, 739)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelPresentaciones)
        Me.Name = "FrmSalidaPorManifiesto"
        Me.Text = "FrmSalidaPorManifiesto"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DatosPresentaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPresentaciones.ResumeLayout(False)
        Me.PanelPresentaciones.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents BtnSalir As Button
    Friend WithEvents BtnNuevo As Button
    Friend WithEvents BtnGuardar As Button
    Friend WithEvents BtnEditar As Button
    Friend WithEvents BtnEliminar As Button
    Private WithEvents Label4 As Label
    Friend WithEvents BtnFormula As Button
    Friend WithEvents TxtFormula As TextBox
    Friend WithEvents BtnAgregarPresentacion As Button
    Friend WithEvents BtnQuitarPresentacion As Button
    Friend WithEvents TxtCajas As TextBox
    Friend WithEvents BtnPresentacion As Button
    Private WithEvents Label17 As Label
    Friend WithEvents TxtCodigo As TextBox
    Private WithEvents Label19 As Label
    Friend WithEvents LblPresentacion As Label
    Friend WithEvents DatosPresentaciones As DataGridView
    Private WithEvents Label34 As Label
    Private WithEvents Label49 As Label
    Private WithEvents Label43 As Label
    Friend WithEvents PanelPresentaciones As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents TxtFolio As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FechaLotificacion As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents TxtNPedido As TextBox
    Friend WithEvents BtnImprimir As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtNPallets As TextBox
    Friend WithEvents BtnBuscaCliente As Button
    Friend WithEvents TxtCliente As TextBox
    Friend WithEvents Label7 As Label
End Class
