<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAdicionReproceso2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAdicionReproceso2))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLoteFiltros = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DTPFechaBusquedaFiltros = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtLibrasFiltros = New System.Windows.Forms.TextBox()
        Me.CmbFormulaFiltros = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LblBatch = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblNombre = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkHabilitar = New System.Windows.Forms.CheckBox()
        Me.BtnLimpiar = New System.Windows.Forms.Button()
        Me.BtnBuscar = New System.Windows.Forms.Button()
        Me.Txtmotivo = New System.Windows.Forms.TextBox()
        Me.txtpzas = New System.Windows.Forms.TextBox()
        Me.txtcantidad = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.ChkDesecho = New System.Windows.Forms.CheckBox()
        Me.Datos_Reprocesos2 = New System.Windows.Forms.DataGridView()
        Me.Datos_ReprocesoAgregado2 = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblLibras = New System.Windows.Forms.Label()
        Me.LblPzas = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Datos_DesechoReproceso2 = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LblLibrasDesecho = New System.Windows.Forms.Label()
        Me.LblPzasDesecho = New System.Windows.Forms.Label()
        Me.LblFormula = New System.Windows.Forms.Label()
        Me.CmbLote = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DTPFechaLote = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LblIdMezcladora = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Reprocesos2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datos_ReprocesoAgregado2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datos_DesechoReproceso2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.GroupBox1.Controls.Add(Me.CmbFormulaFiltros)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.LblBatch)
        Me.GroupBox1.Location = New System.Drawing.Point(-5, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(908, 71)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(727, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(28, 13)
        Me.Label21.TabIndex = 1674
        Me.Label21.Text = "Lote"
        '
        'txtLoteFiltros
        '
        Me.txtLoteFiltros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoteFiltros.Location = New System.Drawing.Point(760, 38)
        Me.txtLoteFiltros.Name = "txtLoteFiltros"
        Me.txtLoteFiltros.Size = New System.Drawing.Size(132, 20)
        Me.txtLoteFiltros.TabIndex = 1673
        Me.txtLoteFiltros.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(750, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 1672
        Me.Label18.Text = "Fecha"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(548, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 1671
        Me.Label16.Text = "Libras"
        '
        'DTPFechaBusquedaFiltros
        '
        Me.DTPFechaBusquedaFiltros.Enabled = False
        Me.DTPFechaBusquedaFiltros.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaBusquedaFiltros.Location = New System.Drawing.Point(793, 12)
        Me.DTPFechaBusquedaFiltros.Name = "DTPFechaBusquedaFiltros"
        Me.DTPFechaBusquedaFiltros.Size = New System.Drawing.Size(100, 20)
        Me.DTPFechaBusquedaFiltros.TabIndex = 1667
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(268, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 1670
        Me.Label17.Text = "Fórmula"
        '
        'TxtLibrasFiltros
        '
        Me.TxtLibrasFiltros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLibrasFiltros.Location = New System.Drawing.Point(589, 37)
        Me.TxtLibrasFiltros.Name = "TxtLibrasFiltros"
        Me.TxtLibrasFiltros.Size = New System.Drawing.Size(132, 20)
        Me.TxtLibrasFiltros.TabIndex = 1669
        Me.TxtLibrasFiltros.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbFormulaFiltros
        '
        Me.CmbFormulaFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFormulaFiltros.FormattingEnabled = True
        Me.CmbFormulaFiltros.Location = New System.Drawing.Point(318, 37)
        Me.CmbFormulaFiltros.Name = "CmbFormulaFiltros"
        Me.CmbFormulaFiltros.Size = New System.Drawing.Size(224, 21)
        Me.CmbFormulaFiltros.TabIndex = 1668
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(17, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(178, 25)
        Me.Label13.TabIndex = 1419
        Me.Label13.Text = "Folio de Reproceso"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblBatch
        '
        Me.LblBatch.AutoSize = True
        Me.LblBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblBatch.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBatch.ForeColor = System.Drawing.Color.Black
        Me.LblBatch.Location = New System.Drawing.Point(201, 9)
        Me.LblBatch.Name = "LblBatch"
        Me.LblBatch.Size = New System.Drawing.Size(18, 25)
        Me.LblBatch.TabIndex = 1418
        Me.LblBatch.Text = "-"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LblNombre)
        Me.Panel2.Location = New System.Drawing.Point(-8, -1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(911, 41)
        Me.Panel2.TabIndex = 1350
        '
        'LblNombre
        '
        Me.LblNombre.AutoSize = True
        Me.LblNombre.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNombre.ForeColor = System.Drawing.Color.White
        Me.LblNombre.Location = New System.Drawing.Point(364, 8)
        Me.LblNombre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblNombre.Name = "LblNombre"
        Me.LblNombre.Size = New System.Drawing.Size(229, 23)
        Me.LblNombre.TabIndex = 1153
        Me.LblNombre.Text = "Adición de Reprocesos 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(313, 25)
        Me.Label1.TabIndex = 1351
        Me.Label1.Text = "Reproceso Sin Adicionar a Proceso"
        '
        'ChkHabilitar
        '
        Me.ChkHabilitar.AutoSize = True
        Me.ChkHabilitar.Location = New System.Drawing.Point(638, 120)
        Me.ChkHabilitar.Name = "ChkHabilitar"
        Me.ChkHabilitar.Size = New System.Drawing.Size(167, 17)
        Me.ChkHabilitar.TabIndex = 1666
        Me.ChkHabilitar.Text = "Habilitar Búsqueda Por Fecha"
        Me.ChkHabilitar.UseVisualStyleBackColor = True
        '
        'BtnLimpiar
        '
        Me.BtnLimpiar.Image = CType(resources.GetObject("BtnLimpiar.Image"), System.Drawing.Image)
        Me.BtnLimpiar.Location = New System.Drawing.Point(852, 111)
        Me.BtnLimpiar.Name = "BtnLimpiar"
        Me.BtnLimpiar.Size = New System.Drawing.Size(35, 32)
        Me.BtnLimpiar.TabIndex = 1665
        Me.BtnLimpiar.UseVisualStyleBackColor = True
        '
        'BtnBuscar
        '
        Me.BtnBuscar.Image = CType(resources.GetObject("BtnBuscar.Image"), System.Drawing.Image)
        Me.BtnBuscar.Location = New System.Drawing.Point(811, 111)
        Me.BtnBuscar.Name = "BtnBuscar"
        Me.BtnBuscar.Size = New System.Drawing.Size(35, 32)
        Me.BtnBuscar.TabIndex = 1664
        Me.BtnBuscar.UseVisualStyleBackColor = True
        '
        'Txtmotivo
        '
        Me.Txtmotivo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txtmotivo.Enabled = False
        Me.Txtmotivo.Location = New System.Drawing.Point(641, 343)
        Me.Txtmotivo.Multiline = True
        Me.Txtmotivo.Name = "Txtmotivo"
        Me.Txtmotivo.Size = New System.Drawing.Size(237, 20)
        Me.Txtmotivo.TabIndex = 1672
        '
        'txtpzas
        '
        Me.txtpzas.Location = New System.Drawing.Point(352, 343)
        Me.txtpzas.Name = "txtpzas"
        Me.txtpzas.Size = New System.Drawing.Size(238, 20)
        Me.txtpzas.TabIndex = 1670
        '
        'txtcantidad
        '
        Me.txtcantidad.Location = New System.Drawing.Point(61, 345)
        Me.txtcantidad.Name = "txtcantidad"
        Me.txtcantidad.Size = New System.Drawing.Size(238, 20)
        Me.txtcantidad.TabIndex = 1668
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 1673
        Me.Label2.Text = "Libras"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(308, 347)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 1674
        Me.Label3.Text = "Piezas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(596, 346)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 1675
        Me.Label4.Text = "Motivo"
        '
        'BtnQuitar
        '
        Me.BtnQuitar.BackColor = System.Drawing.Color.White
        Me.BtnQuitar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitar.Image = CType(resources.GetObject("BtnQuitar.Image"), System.Drawing.Image)
        Me.BtnQuitar.Location = New System.Drawing.Point(841, 369)
        Me.BtnQuitar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(45, 45)
        Me.BtnQuitar.TabIndex = 1677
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
        Me.BtnAgregar.Location = New System.Drawing.Point(786, 369)
        Me.BtnAgregar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(45, 45)
        Me.BtnAgregar.TabIndex = 1676
        Me.BtnAgregar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregar.UseVisualStyleBackColor = False
        '
        'ChkDesecho
        '
        Me.ChkDesecho.AutoSize = True
        Me.ChkDesecho.Location = New System.Drawing.Point(648, 607)
        Me.ChkDesecho.Name = "ChkDesecho"
        Me.ChkDesecho.Size = New System.Drawing.Size(69, 17)
        Me.ChkDesecho.TabIndex = 1678
        Me.ChkDesecho.Text = "Desecho"
        Me.ChkDesecho.UseVisualStyleBackColor = True
        Me.ChkDesecho.Visible = False
        '
        'Datos_Reprocesos2
        '
        Me.Datos_Reprocesos2.AllowUserToAddRows = False
        Me.Datos_Reprocesos2.AllowUserToDeleteRows = False
        Me.Datos_Reprocesos2.AllowUserToOrderColumns = True
        Me.Datos_Reprocesos2.AllowUserToResizeColumns = False
        Me.Datos_Reprocesos2.AllowUserToResizeRows = False
        Me.Datos_Reprocesos2.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_Reprocesos2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Reprocesos2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Reprocesos2.Location = New System.Drawing.Point(17, 176)
        Me.Datos_Reprocesos2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Reprocesos2.MultiSelect = False
        Me.Datos_Reprocesos2.Name = "Datos_Reprocesos2"
        Me.Datos_Reprocesos2.ReadOnly = True
        Me.Datos_Reprocesos2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Reprocesos2.Size = New System.Drawing.Size(871, 150)
        Me.Datos_Reprocesos2.StandardTab = True
        Me.Datos_Reprocesos2.TabIndex = 1679
        Me.Datos_Reprocesos2.TabStop = False
        '
        'Datos_ReprocesoAgregado2
        '
        Me.Datos_ReprocesoAgregado2.AllowUserToAddRows = False
        Me.Datos_ReprocesoAgregado2.AllowUserToDeleteRows = False
        Me.Datos_ReprocesoAgregado2.AllowUserToOrderColumns = True
        Me.Datos_ReprocesoAgregado2.AllowUserToResizeColumns = False
        Me.Datos_ReprocesoAgregado2.AllowUserToResizeRows = False
        Me.Datos_ReprocesoAgregado2.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_ReprocesoAgregado2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_ReprocesoAgregado2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_ReprocesoAgregado2.Location = New System.Drawing.Point(17, 435)
        Me.Datos_ReprocesoAgregado2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_ReprocesoAgregado2.MultiSelect = False
        Me.Datos_ReprocesoAgregado2.Name = "Datos_ReprocesoAgregado2"
        Me.Datos_ReprocesoAgregado2.ReadOnly = True
        Me.Datos_ReprocesoAgregado2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_ReprocesoAgregado2.Size = New System.Drawing.Size(871, 150)
        Me.Datos_ReprocesoAgregado2.StandardTab = True
        Me.Datos_ReprocesoAgregado2.TabIndex = 1680
        Me.Datos_ReprocesoAgregado2.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(12, 407)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(282, 25)
        Me.Label5.TabIndex = 1681
        Me.Label5.Text = "Reproceso Agregado a Proceso"
        '
        'LblLibras
        '
        Me.LblLibras.AutoSize = True
        Me.LblLibras.BackColor = System.Drawing.Color.White
        Me.LblLibras.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibras.ForeColor = System.Drawing.Color.Black
        Me.LblLibras.Location = New System.Drawing.Point(100, 605)
        Me.LblLibras.Name = "LblLibras"
        Me.LblLibras.Size = New System.Drawing.Size(15, 15)
        Me.LblLibras.TabIndex = 1683
        Me.LblLibras.Text = "0"
        '
        'LblPzas
        '
        Me.LblPzas.AutoSize = True
        Me.LblPzas.BackColor = System.Drawing.Color.White
        Me.LblPzas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPzas.ForeColor = System.Drawing.Color.Black
        Me.LblPzas.Location = New System.Drawing.Point(295, 605)
        Me.LblPzas.Name = "LblPzas"
        Me.LblPzas.Size = New System.Drawing.Size(15, 15)
        Me.LblPzas.TabIndex = 1682
        Me.LblPzas.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 607)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 1684
        Me.Label6.Text = "Libras"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(198, 607)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 1685
        Me.Label7.Text = "Piezas"
        '
        'Datos_DesechoReproceso2
        '
        Me.Datos_DesechoReproceso2.AllowUserToAddRows = False
        Me.Datos_DesechoReproceso2.AllowUserToDeleteRows = False
        Me.Datos_DesechoReproceso2.AllowUserToOrderColumns = True
        Me.Datos_DesechoReproceso2.AllowUserToResizeColumns = False
        Me.Datos_DesechoReproceso2.AllowUserToResizeRows = False
        Me.Datos_DesechoReproceso2.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_DesechoReproceso2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_DesechoReproceso2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_DesechoReproceso2.Location = New System.Drawing.Point(17, 666)
        Me.Datos_DesechoReproceso2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_DesechoReproceso2.MultiSelect = False
        Me.Datos_DesechoReproceso2.Name = "Datos_DesechoReproceso2"
        Me.Datos_DesechoReproceso2.ReadOnly = True
        Me.Datos_DesechoReproceso2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_DesechoReproceso2.Size = New System.Drawing.Size(871, 150)
        Me.Datos_DesechoReproceso2.StandardTab = True
        Me.Datos_DesechoReproceso2.TabIndex = 1686
        Me.Datos_DesechoReproceso2.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(12, 638)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(282, 25)
        Me.Label8.TabIndex = 1687
        Me.Label8.Text = "Reproceso Agregado a Proceso"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(198, 830)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 1691
        Me.Label9.Text = "Piezas"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 830)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 1690
        Me.Label10.Text = "Libras"
        '
        'LblLibrasDesecho
        '
        Me.LblLibrasDesecho.AutoSize = True
        Me.LblLibrasDesecho.BackColor = System.Drawing.Color.White
        Me.LblLibrasDesecho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasDesecho.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasDesecho.Location = New System.Drawing.Point(100, 828)
        Me.LblLibrasDesecho.Name = "LblLibrasDesecho"
        Me.LblLibrasDesecho.Size = New System.Drawing.Size(15, 15)
        Me.LblLibrasDesecho.TabIndex = 1689
        Me.LblLibrasDesecho.Text = "0"
        '
        'LblPzasDesecho
        '
        Me.LblPzasDesecho.AutoSize = True
        Me.LblPzasDesecho.BackColor = System.Drawing.Color.White
        Me.LblPzasDesecho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPzasDesecho.ForeColor = System.Drawing.Color.Black
        Me.LblPzasDesecho.Location = New System.Drawing.Point(295, 828)
        Me.LblPzasDesecho.Name = "LblPzasDesecho"
        Me.LblPzasDesecho.Size = New System.Drawing.Size(15, 15)
        Me.LblPzasDesecho.TabIndex = 1688
        Me.LblPzasDesecho.Text = "0"
        '
        'LblFormula
        '
        Me.LblFormula.AutoSize = True
        Me.LblFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFormula.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFormula.ForeColor = System.Drawing.Color.Black
        Me.LblFormula.Location = New System.Drawing.Point(458, 414)
        Me.LblFormula.Name = "LblFormula"
        Me.LblFormula.Size = New System.Drawing.Size(13, 18)
        Me.LblFormula.TabIndex = 1692
        Me.LblFormula.Text = "-"
        Me.LblFormula.Visible = False
        '
        'CmbLote
        '
        Me.CmbLote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLote.FormattingEnabled = True
        Me.CmbLote.Location = New System.Drawing.Point(637, 383)
        Me.CmbLote.Name = "CmbLote"
        Me.CmbLote.Size = New System.Drawing.Size(145, 21)
        Me.CmbLote.TabIndex = 1693
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(603, 387)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 13)
        Me.Label12.TabIndex = 1694
        Me.Label12.Text = "Lote"
        '
        'DTPFechaLote
        '
        Me.DTPFechaLote.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPFechaLote.Location = New System.Drawing.Point(461, 381)
        Me.DTPFechaLote.Name = "DTPFechaLote"
        Me.DTPFechaLote.Size = New System.Drawing.Size(124, 20)
        Me.DTPFechaLote.TabIndex = 1695
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(394, 387)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 1696
        Me.Label11.Text = "Fecha Lote"
        '
        'LblIdMezcladora
        '
        Me.LblIdMezcladora.AutoSize = True
        Me.LblIdMezcladora.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblIdMezcladora.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIdMezcladora.ForeColor = System.Drawing.Color.Black
        Me.LblIdMezcladora.Location = New System.Drawing.Point(303, 414)
        Me.LblIdMezcladora.Name = "LblIdMezcladora"
        Me.LblIdMezcladora.Size = New System.Drawing.Size(13, 18)
        Me.LblIdMezcladora.TabIndex = 1697
        Me.LblIdMezcladora.Text = "-"
        Me.LblIdMezcladora.Visible = False
        '
        'FrmAdicionReproceso2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(900, 634)
        Me.Controls.Add(Me.LblIdMezcladora)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.DTPFechaLote)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.CmbLote)
        Me.Controls.Add(Me.LblFormula)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LblLibrasDesecho)
        Me.Controls.Add(Me.LblPzasDesecho)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Datos_DesechoReproceso2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LblLibras)
        Me.Controls.Add(Me.LblPzas)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Datos_ReprocesoAgregado2)
        Me.Controls.Add(Me.Datos_Reprocesos2)
        Me.Controls.Add(Me.ChkDesecho)
        Me.Controls.Add(Me.BtnQuitar)
        Me.Controls.Add(Me.BtnAgregar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txtmotivo)
        Me.Controls.Add(Me.txtpzas)
        Me.Controls.Add(Me.txtcantidad)
        Me.Controls.Add(Me.ChkHabilitar)
        Me.Controls.Add(Me.BtnLimpiar)
        Me.Controls.Add(Me.BtnBuscar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmAdicionReproceso2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmTraspasosReproceso2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Reprocesos2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datos_ReprocesoAgregado2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datos_DesechoReproceso2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblNombre As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LblBatch As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtLoteFiltros As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaBusquedaFiltros As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasFiltros As System.Windows.Forms.TextBox
    Friend WithEvents CmbFormulaFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkHabilitar As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLimpiar As System.Windows.Forms.Button
    Friend WithEvents BtnBuscar As System.Windows.Forms.Button
    Friend WithEvents Txtmotivo As System.Windows.Forms.TextBox
    Friend WithEvents txtpzas As System.Windows.Forms.TextBox
    Friend WithEvents txtcantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents ChkDesecho As System.Windows.Forms.CheckBox
    Friend WithEvents Datos_Reprocesos2 As System.Windows.Forms.DataGridView
    Friend WithEvents Datos_ReprocesoAgregado2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblLibras As System.Windows.Forms.Label
    Friend WithEvents LblPzas As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Datos_DesechoReproceso2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblLibrasDesecho As System.Windows.Forms.Label
    Friend WithEvents LblPzasDesecho As System.Windows.Forms.Label
    Friend WithEvents LblFormula As System.Windows.Forms.Label
    Friend WithEvents CmbLote As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaLote As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LblIdMezcladora As System.Windows.Forms.Label
End Class
