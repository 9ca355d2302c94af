<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLotesReproceso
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLotesReproceso))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Datos_Reproceso = New System.Windows.Forms.DataGridView()
        Me.Datos_ReprocesoAgregado = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblCodigo = New System.Windows.Forms.Label()
        Me.LblBatch = New System.Windows.Forms.Label()
        Me.txtcantidad = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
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
        Me.LblLibrasT = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LblID = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtLibras = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtpzas = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datos_ReprocesoAgregado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(12, 5)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1180, 51)
        Me.Panel2.TabIndex = 1165
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(521, 8)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(187, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Lotes en Reproceso"
        'Label87
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label87.Location = New System.Drawing.Point(66, 13)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(0, 21)
        Me.Label87.TabIndex = 1162
        'Datos_Reproceso
        Me.Datos_Reproceso.AllowUserToAddRows = False
        Me.Datos_Reproceso.AllowUserToDeleteRows = False
        Me.Datos_Reproceso.AllowUserToOrderColumns = True
        Me.Datos_Reproceso.AllowUserToResizeColumns = False
        Me.Datos_Reproceso.AllowUserToResizeRows = False
        Me.Datos_Reproceso.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_Reproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Reproceso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Reproceso.Location = New System.Drawing.Point(12, 175)
        Me.Datos_Reproceso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Reproceso.MultiSelect = False
        Me.Datos_Reproceso.Name = "Datos_Reproceso"
        Me.Datos_Reproceso.ReadOnly = True
        Me.Datos_Reproceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Reproceso.Size = New System.Drawing.Size(957, 273)
        Me.Datos_Reproceso.StandardTab = True
        Me.Datos_Reproceso.TabIndex = 1161
        Me.Datos_Reproceso.TabStop = False
        'Datos_ReprocesoAgregado
        Me.Datos_ReprocesoAgregado.AllowUserToAddRows = False
        Me.Datos_ReprocesoAgregado.AllowUserToDeleteRows = False
        Me.Datos_ReprocesoAgregado.AllowUserToOrderColumns = True
        Me.Datos_ReprocesoAgregado.AllowUserToResizeColumns = False
        Me.Datos_ReprocesoAgregado.AllowUserToResizeRows = False
        Me.Datos_ReprocesoAgregado.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_ReprocesoAgregado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_ReprocesoAgregado.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_ReprocesoAgregado.Location = New System.Drawing.Point(977, 175)
        Me.Datos_ReprocesoAgregado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_ReprocesoAgregado.MultiSelect = False
        Me.Datos_ReprocesoAgregado.Name = "Datos_ReprocesoAgregado"
        Me.Datos_ReprocesoAgregado.ReadOnly = True
        Me.Datos_ReprocesoAgregado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_ReprocesoAgregado.Size = New System.Drawing.Size(381, 273)
        Me.Datos_ReprocesoAgregado.StandardTab = True
        Me.Datos_ReprocesoAgregado.TabIndex = 1169
        Me.Datos_ReprocesoAgregado.TabStop = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(413, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 1171
        Me.Label2.Text = "REPROCESO EN CAMARAS"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1097, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 16)
        Me.Label3.TabIndex = 1172
        Me.Label3.Text = "REPROCESO AGREGADO AL BATCH:"
        'BtnQuitar
        Me.BtnQuitar.BackColor = System.Drawing.Color.White
        Me.BtnQuitar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitar.Image = CType(resources.GetObject("BtnQuitar.Image"), System.Drawing.Image)
        Me.BtnQuitar.Location = New System.Drawing.Point(1321, 133)
        Me.BtnQuitar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(35, 38)
        Me.BtnQuitar.TabIndex = 1248
        Me.BtnQuitar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitar.UseVisualStyleBackColor = False
        'BtnAgregar
        Me.BtnAgregar.BackColor = System.Drawing.Color.White
        Me.BtnAgregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregar.Image = CType(resources.GetObject("BtnAgregar.Image"), System.Drawing.Image)
        Me.BtnAgregar.Location = New System.Drawing.Point(1284, 133)
        Me.BtnAgregar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(35, 38)
        Me.BtnAgregar.TabIndex = 1247
        Me.BtnAgregar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregar.UseVisualStyleBackColor = False
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Panel1.Controls.Add(Me.LblFolio)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(1201, 5)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(162, 51)
        Me.Panel1.TabIndex = 1249
        'LblFolio
        Me.LblFolio.AutoSize = True
        Me.LblFolio.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblFolio.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.ForeColor = System.Drawing.Color.Black
        Me.LblFolio.Location = New System.Drawing.Point(57, 31)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(13, 16)
        Me.LblFolio.TabIndex = 262
        Me.LblFolio.Text = "-"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Folio Presentacion"
        'LblCodigo
        Me.LblCodigo.AutoSize = True
        Me.LblCodigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblCodigo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblCodigo.ForeColor = System.Drawing.Color.Black
        Me.LblCodigo.Location = New System.Drawing.Point(472, 20)
        Me.LblCodigo.Name = "LblCodigo"
        Me.LblCodigo.Size = New System.Drawing.Size(13, 18)
        Me.LblCodigo.TabIndex = 1252
        Me.LblCodigo.Text = "-"
        'LblBatch
        Me.LblBatch.AutoSize = True
        Me.LblBatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblBatch.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblBatch.ForeColor = System.Drawing.Color.Black
        Me.LblBatch.Location = New System.Drawing.Point(892, 19)
        Me.LblBatch.Name = "LblBatch"
        Me.LblBatch.Size = New System.Drawing.Size(13, 18)
        Me.LblBatch.TabIndex = 1253
        Me.LblBatch.Text = "-"
        'txtcantidad
        Me.txtcantidad.Location = New System.Drawing.Point(1094, 143)
        Me.txtcantidad.Name = "txtcantidad"
        Me.txtcantidad.Size = New System.Drawing.Size(57, 20)
        Me.txtcantidad.TabIndex = 1255
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1043, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 1257
        Me.Label6.Text = "Libras"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(740, 483)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 14)
        Me.Label7.TabIndex = 1409
        Me.Label7.Text = "BATCH"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LblLibrasBatchEnvasado
        Me.LblLibrasBatchEnvasado.AutoSize = True
        Me.LblLibrasBatchEnvasado.BackColor = System.Drawing.Color.White
        Me.LblLibrasBatchEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasBatchEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasBatchEnvasado.Location = New System.Drawing.Point(740, 512)
        Me.LblLibrasBatchEnvasado.Name = "LblLibrasBatchEnvasado"
        Me.LblLibrasBatchEnvasado.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasBatchEnvasado.TabIndex = 1408
        Me.LblLibrasBatchEnvasado.Text = "0"
        Me.LblLibrasBatchEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(740, 468)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(62, 14)
        Me.Label29.TabIndex = 1407
        Me.Label29.Text = "LIBRAS DE"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(841, 468)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(69, 14)
        Me.Label53.TabIndex = 1406
        Me.Label53.Text = "PRODUCTO "
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(955, 468)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 14)
        Me.Label52.TabIndex = 1405
        Me.Label52.Text = "LIBRAS"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LblMerma
        Me.LblMerma.AutoSize = True
        Me.LblMerma.BackColor = System.Drawing.Color.White
        Me.LblMerma.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMerma.ForeColor = System.Drawing.Color.Black
        Me.LblMerma.Location = New System.Drawing.Point(1307, 515)
        Me.LblMerma.Name = "LblMerma"
        Me.LblMerma.Size = New System.Drawing.Size(16, 18)
        Me.LblMerma.TabIndex = 1404
        Me.LblMerma.Text = "0"
        Me.LblMerma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(1304, 468)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 14)
        Me.Label26.TabIndex = 1403
        Me.Label26.Text = "DIF (LB)"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtLibrasUtilizadas
        Me.TxtLibrasUtilizadas.AutoSize = True
        Me.TxtLibrasUtilizadas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasUtilizadas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasUtilizadas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasUtilizadas.Location = New System.Drawing.Point(1219, 515)
        Me.TxtLibrasUtilizadas.Name = "TxtLibrasUtilizadas"
        Me.TxtLibrasUtilizadas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasUtilizadas.TabIndex = 1402
        Me.TxtLibrasUtilizadas.Text = "0"
        Me.TxtLibrasUtilizadas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(1214, 483)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 14)
        Me.Label14.TabIndex = 1401
        Me.Label14.Text = "TOTAL"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(955, 481)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 14)
        Me.Label8.TabIndex = 1400
        Me.Label8.Text = "ENVIADAS A"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(841, 482)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 14)
        Me.Label31.TabIndex = 1393
        Me.Label31.Text = "TERMINADO EN"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'TxtLibrasPiezas
        Me.TxtLibrasPiezas.AutoSize = True
        Me.TxtLibrasPiezas.BackColor = System.Drawing.Color.White
        Me.TxtLibrasPiezas.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasPiezas.ForeColor = System.Drawing.Color.Black
        Me.TxtLibrasPiezas.Location = New System.Drawing.Point(842, 512)
        Me.TxtLibrasPiezas.Name = "TxtLibrasPiezas"
        Me.TxtLibrasPiezas.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibrasPiezas.TabIndex = 1399
        Me.TxtLibrasPiezas.Text = "0"
        Me.TxtLibrasPiezas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(954, 495)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 14)
        Me.Label23.TabIndex = 1394
        Me.Label23.Text = "REPROCESO"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(841, 495)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 14)
        Me.Label9.TabIndex = 1398
        Me.Label9.Text = "LIBRAS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(953, 482)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 14)
        Me.Label20.TabIndex = 1395
        Me.Label20.Text = "Enviadas a "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(1212, 496)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 14)
        Me.Label36.TabIndex = 1397
        Me.Label36.Text = "LIBRAS"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(1213, 468)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 14)
        Me.Label37.TabIndex = 1396
        Me.Label37.Text = "PRODUCTO"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LblLibrasT
        Me.LblLibrasT.AutoSize = True
        Me.LblLibrasT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblLibrasT.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasT.Location = New System.Drawing.Point(959, 516)
        Me.LblLibrasT.Name = "LblLibrasT"
        Me.LblLibrasT.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasT.TabIndex = 1392
        Me.LblLibrasT.Text = "0"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1054, 468)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 1413
        Me.Label1.Text = "LIBRAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(1054, 481)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 14)
        Me.Label5.TabIndex = 1412
        Me.Label5.Text = "ADICIONADAS DE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(1053, 495)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 14)
        Me.Label10.TabIndex = 1410
        Me.Label10.Text = "REPROCESO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(1052, 482)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 14)
        Me.Label11.TabIndex = 1411
        Me.Label11.Text = "Enviadas a "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'LblID
        Me.LblID.AutoSize = True
        Me.LblID.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblID.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblID.ForeColor = System.Drawing.Color.White
        Me.LblID.Location = New System.Drawing.Point(36, 17)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(33, 18)
        Me.LblID.TabIndex = 1415
        Me.LblID.Text = "-     "
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 22)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(17, 14)
        Me.Label28.TabIndex = 1414
        Me.Label28.Text = "ID"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label28.Visible = False
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(332, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 14)
        Me.Label12.TabIndex = 1416
        Me.Label12.Text = "CODIGO PRESENTACION"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(838, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 14)
        Me.Label13.TabIndex = 1417
        Me.Label13.Text = "LOTE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'TxtLibras
        Me.TxtLibras.AutoSize = True
        Me.TxtLibras.BackColor = System.Drawing.Color.White
        Me.TxtLibras.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibras.ForeColor = System.Drawing.Color.Red
        Me.TxtLibras.Location = New System.Drawing.Point(1061, 516)
        Me.TxtLibras.Name = "TxtLibras"
        Me.TxtLibras.Size = New System.Drawing.Size(16, 18)
        Me.TxtLibras.TabIndex = 1418
        Me.TxtLibras.Text = "0"
        Me.TxtLibras.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.LblID)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.LblBatch)
        Me.GroupBox1.Controls.Add(Me.LblCodigo)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1352, 51)
        Me.GroupBox1.TabIndex = 1419
        Me.GroupBox1.TabStop = False
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(1163, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 1421
        Me.Label15.Text = "Piezas"
        'txtpzas
        Me.txtpzas.Location = New System.Drawing.Point(1214, 147)
        Me.txtpzas.Name = "txtpzas"
        Me.txtpzas.Size = New System.Drawing.Size(57, 20)
        Me.txtpzas.TabIndex = 1420
        'FrmLotesReproceso
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1364, 554)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtpzas)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TxtLibras)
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
        Me.Controls.Add(Me.LblLibrasT)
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
        Me.Name = "FrmLotesReproceso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmLotesReproceso"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datos_ReprocesoAgregado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Datos_Reproceso As System.Windows.Forms.DataGridView
    Friend WithEvents Datos_ReprocesoAgregado As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblCodigo As System.Windows.Forms.Label
    Friend WithEvents LblBatch As System.Windows.Forms.Label
    Friend WithEvents txtcantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblLibrasBatchEnvasado As System.Windows.Forms.Label
    Private WithEvents Label29 As System.Windows.Forms.Label
    Private WithEvents Label53 As System.Windows.Forms.Label
    Private WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents LblMerma As System.Windows.Forms.Label
    Private WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasUtilizadas As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasPiezas As System.Windows.Forms.Label
    Private WithEvents Label23 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label36 As System.Windows.Forms.Label
    Private WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents LblLibrasT As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LblID As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtLibras As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtpzas As System.Windows.Forms.TextBox
End Class
