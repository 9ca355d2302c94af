<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaterialReproceso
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMaterialReproceso))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblBtachEnvasado = New System.Windows.Forms.TextBox()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblID = New System.Windows.Forms.Label()
        Me.LblCodigoEnvasado = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupMATERIALES = New System.Windows.Forms.GroupBox()
        Me.CmbMotivoRepro = New System.Windows.Forms.ComboBox()
        Me.CmbCanasto = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LblPzasT = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTReproceso = New System.Windows.Forms.ComboBox()
        Me.LblLbsAdicionadasR = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblLibrasBatchEnvasado = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.LblMerma = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtLibrasUtilizadas = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TxtLibrasPiezas = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.LblLibrasEnviadasT = New System.Windows.Forms.Label()
        Me.DatosReproceso = New System.Windows.Forms.DataGridView()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.TxtLibrasProducto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboMaterial = New System.Windows.Forms.ComboBox()
        Me.TxtCantidadProducto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupMATERIALES.SuspendLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(523, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 14)
        Me.Label4.TabIndex = 1190
        Me.Label4.Text = "MOTIVO REPROCESO"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Location = New System.Drawing.Point(1, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(858, 76)
        Me.Panel1.TabIndex = 1323
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(358, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(177, 23)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "ENVIO A REPROCESO "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblBtachEnvasado)
        Me.GroupBox1.Controls.Add(Me.LblPresentacion)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.LblID)
        Me.GroupBox1.Controls.Add(Me.LblCodigoEnvasado)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(858, 49)
        Me.GroupBox1.TabIndex = 1362
        Me.GroupBox1.TabStop = False
        '
        'LblBtachEnvasado
        '
        Me.LblBtachEnvasado.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblBtachEnvasado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBtachEnvasado.Location = New System.Drawing.Point(769, 17)
        Me.LblBtachEnvasado.Name = "LblBtachEnvasado"
        Me.LblBtachEnvasado.Size = New System.Drawing.Size(71, 20)
        Me.LblBtachEnvasado.TabIndex = 1370
        '
        'LblPresentacion
        '
        Me.LblPresentacion.AutoSize = True
        Me.LblPresentacion.BackColor = System.Drawing.Color.White
        Me.LblPresentacion.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPresentacion.ForeColor = System.Drawing.Color.Black
        Me.LblPresentacion.Location = New System.Drawing.Point(473, 22)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(150, 18)
        Me.LblPresentacion.TabIndex = 1369
        Me.LblPresentacion.Text = "-                                 -"
        Me.LblPresentacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(407, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 14)
        Me.Label21.TabIndex = 1368
        Me.Label21.Text = "FORMULA"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblID
        '
        Me.LblID.AutoSize = True
        Me.LblID.BackColor = System.Drawing.Color.White
        Me.LblID.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblID.ForeColor = System.Drawing.Color.Black
        Me.LblID.Location = New System.Drawing.Point(97, 19)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(33, 18)
        Me.LblID.TabIndex = 1366
        Me.LblID.Text = "-     "
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCodigoEnvasado
        '
        Me.LblCodigoEnvasado.AutoSize = True
        Me.LblCodigoEnvasado.BackColor = System.Drawing.Color.White
        Me.LblCodigoEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCodigoEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblCodigoEnvasado.Location = New System.Drawing.Point(247, 20)
        Me.LblCodigoEnvasado.Name = "LblCodigoEnvasado"
        Me.LblCodigoEnvasado.Size = New System.Drawing.Size(0, 18)
        Me.LblCodigoEnvasado.TabIndex = 1365
        Me.LblCodigoEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(-3, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 14)
        Me.Label28.TabIndex = 1364
        Me.Label28.Text = "ID MEZCLADORA"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(705, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 14)
        Me.Label18.TabIndex = 1363
        Me.Label18.Text = "No. LOTE"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(145, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(87, 14)
        Me.Label25.TabIndex = 1362
        Me.Label25.Text = "PRESENTACION"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupMATERIALES
        '
        Me.GroupMATERIALES.Controls.Add(Me.CmbMotivoRepro)
        Me.GroupMATERIALES.Controls.Add(Me.CmbCanasto)
        Me.GroupMATERIALES.Controls.Add(Me.Label22)
        Me.GroupMATERIALES.Controls.Add(Me.Label8)
        Me.GroupMATERIALES.Controls.Add(Me.Label9)
        Me.GroupMATERIALES.Controls.Add(Me.Label10)
        Me.GroupMATERIALES.Controls.Add(Me.Label19)
        Me.GroupMATERIALES.Controls.Add(Me.LblPzasT)
        Me.GroupMATERIALES.Controls.Add(Me.Label7)
        Me.GroupMATERIALES.Controls.Add(Me.cmbTReproceso)
        Me.GroupMATERIALES.Controls.Add(Me.LblLbsAdicionadasR)
        Me.GroupMATERIALES.Controls.Add(Me.Label11)
        Me.GroupMATERIALES.Controls.Add(Me.Label12)
        Me.GroupMATERIALES.Controls.Add(Me.Label4)
        Me.GroupMATERIALES.Controls.Add(Me.Label16)
        Me.GroupMATERIALES.Controls.Add(Me.Label17)
        Me.GroupMATERIALES.Controls.Add(Me.Label2)
        Me.GroupMATERIALES.Controls.Add(Me.LblLibrasBatchEnvasado)
        Me.GroupMATERIALES.Controls.Add(Me.Label29)
        Me.GroupMATERIALES.Controls.Add(Me.Label53)
        Me.GroupMATERIALES.Controls.Add(Me.Label52)
        Me.GroupMATERIALES.Controls.Add(Me.LblMerma)
        Me.GroupMATERIALES.Controls.Add(Me.Label26)
        Me.GroupMATERIALES.Controls.Add(Me.TxtLibrasUtilizadas)
        Me.GroupMATERIALES.Controls.Add(Me.Label14)
        Me.GroupMATERIALES.Controls.Add(Me.Label5)
        Me.GroupMATERIALES.Controls.Add(Me.Label31)
        Me.GroupMATERIALES.Controls.Add(Me.TxtLibrasPiezas)
        Me.GroupMATERIALES.Controls.Add(Me.Label23)
        Me.GroupMATERIALES.Controls.Add(Me.Label6)
        Me.GroupMATERIALES.Controls.Add(Me.Label20)
        Me.GroupMATERIALES.Controls.Add(Me.Label36)
        Me.GroupMATERIALES.Controls.Add(Me.Label37)
        Me.GroupMATERIALES.Controls.Add(Me.LblLibrasEnviadasT)
        Me.GroupMATERIALES.Controls.Add(Me.DatosReproceso)
        Me.GroupMATERIALES.Controls.Add(Me.BtnQuitarFormula)
        Me.GroupMATERIALES.Controls.Add(Me.BtnAgregarPresentacion)
        Me.GroupMATERIALES.Controls.Add(Me.TxtLibrasProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label3)
        Me.GroupMATERIALES.Controls.Add(Me.Label1)
        Me.GroupMATERIALES.Controls.Add(Me.ComboMaterial)
        Me.GroupMATERIALES.Controls.Add(Me.TxtCantidadProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label15)
        Me.GroupMATERIALES.Location = New System.Drawing.Point(1, 140)
        Me.GroupMATERIALES.Name = "GroupMATERIALES"
        Me.GroupMATERIALES.Size = New System.Drawing.Size(858, 336)
        Me.GroupMATERIALES.TabIndex = 1363
        Me.GroupMATERIALES.TabStop = False
        '
        'CmbMotivoRepro
        '
        Me.CmbMotivoRepro.FormattingEnabled = True
        Me.CmbMotivoRepro.Items.AddRange(New Object() {"SOBRANTE", "MATERIA EXTRAÑA", "MAL SELLADO", "PERFORACION", "RECODIFICADO", "BURBUJA", "RESELLADO", "FUERA DE RANGO", "OTROS"})
        Me.CmbMotivoRepro.Location = New System.Drawing.Point(526, 78)
        Me.CmbMotivoRepro.Name = "CmbMotivoRepro"
        Me.CmbMotivoRepro.Size = New System.Drawing.Size(160, 21)
        Me.CmbMotivoRepro.TabIndex = 1661
        '
        'CmbCanasto
        '
        Me.CmbCanasto.FormattingEnabled = True
        Me.CmbCanasto.Location = New System.Drawing.Point(366, 31)
        Me.CmbCanasto.Name = "CmbCanasto"
        Me.CmbCanasto.Size = New System.Drawing.Size(132, 21)
        Me.CmbCanasto.TabIndex = 1428
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(372, 14)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 14)
        Me.Label22.TabIndex = 1427
        Me.Label22.Text = "No CANASTO"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(223, 262)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 14)
        Me.Label8.TabIndex = 1426
        Me.Label8.Text = "PIEZAS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(223, 275)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 14)
        Me.Label9.TabIndex = 1425
        Me.Label9.Text = "ENVIADAS A"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(222, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 14)
        Me.Label10.TabIndex = 1423
        Me.Label10.Text = "REPROCESO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(221, 276)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 14)
        Me.Label19.TabIndex = 1424
        Me.Label19.Text = "Enviadas a "
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPzasT
        '
        Me.LblPzasT.AutoSize = True
        Me.LblPzasT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblPzasT.ForeColor = System.Drawing.Color.Red
        Me.LblPzasT.Location = New System.Drawing.Point(227, 310)
        Me.LblPzasT.Name = "LblPzasT"
        Me.LblPzasT.Size = New System.Drawing.Size(16, 18)
        Me.LblPzasT.TabIndex = 1422
        Me.LblPzasT.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(11, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 14)
        Me.Label7.TabIndex = 1421
        Me.Label7.Text = "TIPO REPROCESO"
        '
        'cmbTReproceso
        '
        Me.cmbTReproceso.Enabled = False
        Me.cmbTReproceso.FormattingEnabled = True
        Me.cmbTReproceso.Items.AddRange(New Object() {"REPROCESO ENV. A CAMARAS", "PULPA ENV. A CAMARAS", "REPROCESO 2"})
        Me.cmbTReproceso.Location = New System.Drawing.Point(11, 34)
        Me.cmbTReproceso.Name = "cmbTReproceso"
        Me.cmbTReproceso.Size = New System.Drawing.Size(343, 21)
        Me.cmbTReproceso.TabIndex = 1420
        '
        'LblLbsAdicionadasR
        '
        Me.LblLbsAdicionadasR.AutoSize = True
        Me.LblLbsAdicionadasR.BackColor = System.Drawing.Color.White
        Me.LblLbsAdicionadasR.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLbsAdicionadasR.ForeColor = System.Drawing.Color.Black
        Me.LblLbsAdicionadasR.Location = New System.Drawing.Point(438, 309)
        Me.LblLbsAdicionadasR.Name = "LblLbsAdicionadasR"
        Me.LblLbsAdicionadasR.Size = New System.Drawing.Size(16, 18)
        Me.LblLbsAdicionadasR.TabIndex = 1419
        Me.LblLbsAdicionadasR.Text = "0"
        Me.LblLbsAdicionadasR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(420, 262)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 14)
        Me.Label11.TabIndex = 1418
        Me.Label11.Text = "LIBRAS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(420, 275)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 14)
        Me.Label12.TabIndex = 1417
        Me.Label12.Text = "ADICIONADAS DE"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(419, 289)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 14)
        Me.Label16.TabIndex = 1415
        Me.Label16.Text = "REPROCESO"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(418, 276)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 14)
        Me.Label17.TabIndex = 1416
        Me.Label17.Text = "Enviadas a "
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 277)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 14)
        Me.Label2.TabIndex = 1391
        Me.Label2.Text = "BATCH"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLibrasBatchEnvasado
        '
        Me.LblLibrasBatchEnvasado.AutoSize = True
        Me.LblLibrasBatchEnvasado.BackColor = System.Drawing.Color.White
        Me.LblLibrasBatchEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasBatchEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasBatchEnvasado.Location = New System.Drawing.Point(11, 306)
        Me.LblLibrasBatchEnvasado.Name = "LblLibrasBatchEnvasado"
        Me.LblLibrasBatchEnvasado.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasBatchEnvasado.TabIndex = 1390
        Me.LblLibrasBatchEnvasado.Text = "0"
        Me.LblLibrasBatchEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(12, 262)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(62, 14)
        Me.Label29.TabIndex = 1389
        Me.Label29.Text = "LIBRAS DE"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(113, 262)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(69, 14)
        Me.Label53.TabIndex = 1388
        Me.Label53.Text = "PRODUCTO "
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(327, 262)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 14)
        Me.Label52.TabIndex = 1387
        Me.Label52.Text = "LIBRAS"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMerma
        '
        Me.LblMerma.AutoSize = True
        Me.LblMerma.BackColor = System.Drawing.Color.White
        Me.LblMerma.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMerma.ForeColor = System.Drawing.Color.Black
        Me.LblMerma.Location = New System.Drawing.Point(641, 309)
        Me.LblMerma.Name = "LblMerma"
        Me.LblMerma.Size = New System.Drawing.Size(16, 18)
        Me.LblMerma.TabIndex = 1386
        Me.LblMerma.Text = "0"
        Me.LblMerma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(638, 262)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 14)
        Me.Label26.TabIndex = 1385
        Me.Label26.Text = "DIF (LB)"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasUtilizadas
        '
        Me.TxtLibrasUtilizadas.AutoSize = True
        Me.TxtLibrasUtilizadas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasUtilizadas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasUtilizadas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasUtilizadas.Location = New System.Drawing.Point(553, 309)
        Me.TxtLibrasUtilizadas.Name = "TxtLibrasUtilizadas"
        Me.TxtLibrasUtilizadas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasUtilizadas.TabIndex = 1384
        Me.TxtLibrasUtilizadas.Text = "0"
        Me.TxtLibrasUtilizadas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(548, 277)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 14)
        Me.Label14.TabIndex = 1383
        Me.Label14.Text = "TOTAL"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(327, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 14)
        Me.Label5.TabIndex = 1382
        Me.Label5.Text = "ENVIADAS A"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(113, 276)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 14)
        Me.Label31.TabIndex = 1375
        Me.Label31.Text = "TERMINADO EN"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtLibrasPiezas
        '
        Me.TxtLibrasPiezas.AutoSize = True
        Me.TxtLibrasPiezas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasPiezas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasPiezas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasPiezas.Location = New System.Drawing.Point(114, 306)
        Me.TxtLibrasPiezas.Name = "TxtLibrasPiezas"
        Me.TxtLibrasPiezas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasPiezas.TabIndex = 1381
        Me.TxtLibrasPiezas.Text = "0"
        Me.TxtLibrasPiezas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(326, 289)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 14)
        Me.Label23.TabIndex = 1376
        Me.Label23.Text = "REPROCESO"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(113, 289)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 14)
        Me.Label6.TabIndex = 1380
        Me.Label6.Text = "LIBRAS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(325, 276)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 14)
        Me.Label20.TabIndex = 1377
        Me.Label20.Text = "Enviadas a "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(546, 290)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 14)
        Me.Label36.TabIndex = 1379
        Me.Label36.Text = "LIBRAS"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(547, 262)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 14)
        Me.Label37.TabIndex = 1378
        Me.Label37.Text = "PRODUCTO"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLibrasEnviadasT
        '
        Me.LblLibrasEnviadasT.AutoSize = True
        Me.LblLibrasEnviadasT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblLibrasEnviadasT.ForeColor = System.Drawing.Color.Red
        Me.LblLibrasEnviadasT.Location = New System.Drawing.Point(331, 310)
        Me.LblLibrasEnviadasT.Name = "LblLibrasEnviadasT"
        Me.LblLibrasEnviadasT.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasEnviadasT.TabIndex = 1276
        Me.LblLibrasEnviadasT.Text = "0"
        '
        'DatosReproceso
        '
        Me.DatosReproceso.AllowUserToAddRows = False
        Me.DatosReproceso.AllowUserToDeleteRows = False
        Me.DatosReproceso.AllowUserToResizeColumns = False
        Me.DatosReproceso.AllowUserToResizeRows = False
        Me.DatosReproceso.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosReproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosReproceso.Location = New System.Drawing.Point(9, 107)
        Me.DatosReproceso.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosReproceso.MultiSelect = False
        Me.DatosReproceso.Name = "DatosReproceso"
        Me.DatosReproceso.RowHeadersVisible = False
        Me.DatosReproceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosReproceso.Size = New System.Drawing.Size(843, 142)
        Me.DatosReproceso.StandardTab = True
        Me.DatosReproceso.TabIndex = 1273
        Me.DatosReproceso.TabStop = False
        '
        'BtnQuitarFormula
        '
        Me.BtnQuitarFormula.BackColor = System.Drawing.Color.White
        Me.BtnQuitarFormula.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarFormula.Image = CType(resources.GetObject("BtnQuitarFormula.Image"), System.Drawing.Image)
        Me.BtnQuitarFormula.Location = New System.Drawing.Point(805, 58)
        Me.BtnQuitarFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitarFormula.Name = "BtnQuitarFormula"
        Me.BtnQuitarFormula.Size = New System.Drawing.Size(35, 38)
        Me.BtnQuitarFormula.TabIndex = 1272
        Me.BtnQuitarFormula.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitarFormula.UseVisualStyleBackColor = False
        '
        'BtnAgregarPresentacion
        '
        Me.BtnAgregarPresentacion.BackColor = System.Drawing.Color.White
        Me.BtnAgregarPresentacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregarPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarPresentacion.Image = CType(resources.GetObject("BtnAgregarPresentacion.Image"), System.Drawing.Image)
        Me.BtnAgregarPresentacion.Location = New System.Drawing.Point(769, 58)
        Me.BtnAgregarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarPresentacion.Name = "BtnAgregarPresentacion"
        Me.BtnAgregarPresentacion.Size = New System.Drawing.Size(35, 38)
        Me.BtnAgregarPresentacion.TabIndex = 1271
        Me.BtnAgregarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarPresentacion.UseVisualStyleBackColor = False
        '
        'TxtLibrasProducto
        '
        Me.TxtLibrasProducto.BackColor = System.Drawing.SystemColors.Window
        Me.TxtLibrasProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLibrasProducto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtLibrasProducto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasProducto.Location = New System.Drawing.Point(442, 76)
        Me.TxtLibrasProducto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtLibrasProducto.Name = "TxtLibrasProducto"
        Me.TxtLibrasProducto.Size = New System.Drawing.Size(56, 22)
        Me.TxtLibrasProducto.TabIndex = 1270
        Me.TxtLibrasProducto.Text = "0"
        Me.TxtLibrasProducto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(448, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 14)
        Me.Label3.TabIndex = 1269
        Me.Label3.Text = "LIBRAS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 14)
        Me.Label1.TabIndex = 1268
        Me.Label1.Text = "MATERIAL"
        '
        'ComboMaterial
        '
        Me.ComboMaterial.FormattingEnabled = True
        Me.ComboMaterial.Location = New System.Drawing.Point(12, 75)
        Me.ComboMaterial.Name = "ComboMaterial"
        Me.ComboMaterial.Size = New System.Drawing.Size(342, 21)
        Me.ComboMaterial.TabIndex = 1267
        '
        'TxtCantidadProducto
        '
        Me.TxtCantidadProducto.BackColor = System.Drawing.SystemColors.Window
        Me.TxtCantidadProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCantidadProducto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCantidadProducto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCantidadProducto.Location = New System.Drawing.Point(366, 76)
        Me.TxtCantidadProducto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtCantidadProducto.Name = "TxtCantidadProducto"
        Me.TxtCantidadProducto.Size = New System.Drawing.Size(56, 22)
        Me.TxtCantidadProducto.TabIndex = 1266
        Me.TxtCantidadProducto.Text = "0"
        Me.TxtCantidadProducto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(372, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 14)
        Me.Label15.TabIndex = 1265
        Me.Label15.Text = "PIEZAS"
        '
        'FrmMaterialReproceso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 477)
        Me.Controls.Add(Me.GroupMATERIALES)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmMaterialReproceso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMaterialReproceso"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupMATERIALES.ResumeLayout(False)
        Me.GroupMATERIALES.PerformLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LblID As System.Windows.Forms.Label
    Friend WithEvents LblCodigoEnvasado As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupMATERIALES As System.Windows.Forms.GroupBox
    Friend WithEvents LblLibrasEnviadasT As System.Windows.Forms.Label
    Friend WithEvents DatosReproceso As System.Windows.Forms.DataGridView
    Friend WithEvents BtnQuitarFormula As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarPresentacion As System.Windows.Forms.Button
    Friend WithEvents TxtLibrasProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents TxtCantidadProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents Label53 As System.Windows.Forms.Label
    Private WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents LblMerma As System.Windows.Forms.Label
    Private WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasUtilizadas As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasPiezas As System.Windows.Forms.Label
    Private WithEvents Label23 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label36 As System.Windows.Forms.Label
    Private WithEvents Label37 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblLibrasBatchEnvasado As System.Windows.Forms.Label
    Private WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LblLbsAdicionadasR As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LblPresentacion As System.Windows.Forms.Label
    Private WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LblBtachEnvasado As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTReproceso As System.Windows.Forms.ComboBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LblPzasT As System.Windows.Forms.Label
    Friend WithEvents CmbCanasto As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CmbMotivoRepro As System.Windows.Forms.ComboBox
End Class
