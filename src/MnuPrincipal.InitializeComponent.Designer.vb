Partial Class MnuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MnuPrincipal))
        Me.PanelIzquierdo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox35 = New System.Windows.Forms.PictureBox()
        Me.PictureBox34 = New System.Windows.Forms.PictureBox()
        Me.PMnuPrincipal = New System.Windows.Forms.Panel()
        Me.MnuProgP = New System.Windows.Forms.Panel()
        Me.MnuProgL = New System.Windows.Forms.Label()
        Me.MnuRepP = New System.Windows.Forms.Panel()
        Me.MnuRepL = New System.Windows.Forms.Label()
        Me.MnuProP = New System.Windows.Forms.Panel()
        Me.MnuProL = New System.Windows.Forms.Label()
        Me.MnuHerrP = New System.Windows.Forms.Panel()
        Me.MnuHerrL = New System.Windows.Forms.Label()
        Me.MnuConfP = New System.Windows.Forms.Panel()
        Me.MnuConfL = New System.Windows.Forms.Label()
        Me.MnuCatP = New System.Windows.Forms.Panel()
        Me.MnuCatL = New System.Windows.Forms.Label()
        Me.PMnuCatalogos = New System.Windows.Forms.Panel()
        Me.MnuProgPC = New System.Windows.Forms.Panel()
        Me.MnuProgLC = New System.Windows.Forms.Label()
        Me.MnuRepPC = New System.Windows.Forms.Panel()
        Me.MnuRepLC = New System.Windows.Forms.Label()
        Me.MnuProPC = New System.Windows.Forms.Panel()
        Me.MnuProLC = New System.Windows.Forms.Label()
        Me.MnuHerrPC = New System.Windows.Forms.Panel()
        Me.MnuHerrLC = New System.Windows.Forms.Label()
        Me.MnuConfigPC = New System.Windows.Forms.Panel()
        Me.MnuConfigLC = New System.Windows.Forms.Label()
        Me.STrabajadoresCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.STrabajadoresCatalogoLabel = New System.Windows.Forms.Label()
        Me.SUnidadMedidaCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.SUnidadMedidaCatalogoLabel = New System.Windows.Forms.Label()
        Me.SAlmacenesCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.SAlmacenesCatalogoLabel = New System.Windows.Forms.Label()
        Me.SProductosCatalogoPanel = New System.Windows.Forms.Panel()
        Me.SProductosCatalogoLabel = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.SFormulasCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.SFormulasCatalogoLabel = New System.Windows.Forms.Label()
        Me.SPresentacionesCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.SPresentacionesCatalogoLabel = New System.Windows.Forms.Label()
        Me.STransportistasCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.STransportistasCatalogoLabel = New System.Windows.Forms.Label()
        Me.SProveedoresCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.SProveedoresCatalogoLabel = New System.Windows.Forms.Label()
        Me.SClienteCatalogoPanel = New System.Windows.Forms.Panel()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.SClienteCatalogoLabel = New System.Windows.Forms.Label()
        Me.MnuCatPC = New System.Windows.Forms.Panel()
        Me.MnuCatLC = New System.Windows.Forms.Label()
        Me.PMnuReports = New System.Windows.Forms.Panel()
        Me.SubMnuSegPR = New System.Windows.Forms.Panel()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.SubMnuSegLR = New System.Windows.Forms.Label()
        Me.SubMnuAlmPR = New System.Windows.Forms.Panel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.SubMnuAlmLR = New System.Windows.Forms.Label()
        Me.SubMnuComprasPR = New System.Windows.Forms.Panel()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.SubMnuComprasLR = New System.Windows.Forms.Label()
        Me.SubMnuRecFruPR = New System.Windows.Forms.Panel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.SubMnuRecFruLR = New System.Windows.Forms.Label()
        Me.SubMnuProgPR = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.SubMnuProgLR = New System.Windows.Forms.Label()
        Me.MnuProgPR = New System.Windows.Forms.Panel()
        Me.MnuProgLR = New System.Windows.Forms.Label()
        Me.MnuRepPR = New System.Windows.Forms.Panel()
        Me.MnuRepLR = New System.Windows.Forms.Label()
        Me.MnuProPR = New System.Windows.Forms.Panel()
        Me.MnuProLR = New System.Windows.Forms.Label()
        Me.MnuHerrPR = New System.Windows.Forms.Panel()
        Me.MnuHerrLR = New System.Windows.Forms.Label()
        Me.MnuConfPR = New System.Windows.Forms.Panel()
        Me.MnuConfLR = New System.Windows.Forms.Label()
        Me.MnuCatPR = New System.Windows.Forms.Panel()
        Me.MnuCatLR = New System.Windows.Forms.Label()
        Me.PMnuProg = New System.Windows.Forms.Panel()
        Me.SubMnuComPProg = New System.Windows.Forms.Panel()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.SubMnuComLProg = New System.Windows.Forms.Label()
        Me.SubMnuRSPProg = New System.Windows.Forms.Panel()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.SubMnuRSLProg = New System.Windows.Forms.Label()
        Me.MnuProgPProg = New System.Windows.Forms.Panel()
        Me.MnuProgLProg = New System.Windows.Forms.Label()
        Me.MnuRepPProg = New System.Windows.Forms.Panel()
        Me.MnuRepLProg = New System.Windows.Forms.Label()
        Me.MnuProPProg = New System.Windows.Forms.Panel()
        Me.MnuProLProg = New System.Windows.Forms.Label()
        Me.MnuHerrPProg = New System.Windows.Forms.Panel()
        Me.MnuHerrLProg = New System.Windows.Forms.Label()
        Me.MnuConfPProg = New System.Windows.Forms.Panel()
        Me.MnuConfLProg = New System.Windows.Forms.Label()
        Me.MnuCatPProg = New System.Windows.Forms.Panel()
        Me.MnuCatLProg = New System.Windows.Forms.Label()
        Me.PMnuPro = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox40 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox37 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox38 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SubMnuEtiquetaPP = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.SubMnuEtiquetaLP = New System.Windows.Forms.Label()
        Me.SubMnuMixPalPP = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.SubMnuMixPalLP = New System.Windows.Forms.Label()
        Me.SubMnuReePalPP = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.SubMnuReePalLP = New System.Windows.Forms.Label()
        Me.SubMnuUbiPalPP = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.SubMnuUbiPalLP = New System.Windows.Forms.Label()
        Me.SubMnuArmPalPP = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SubMnuArmPalLP = New System.Windows.Forms.Label()
        Me.MnuProgPP = New System.Windows.Forms.Panel()
        Me.MnuProgLP = New System.Windows.Forms.Label()
        Me.MnuRepPP = New System.Windows.Forms.Panel()
        Me.MnuRepLP = New System.Windows.Forms.Label()
        Me.MnuProPP = New System.Windows.Forms.Panel()
        Me.MnuProLP = New System.Windows.Forms.Label()
        Me.MnuHerrPP = New System.Windows.Forms.Panel()
        Me.MnuHerrLP = New System.Windows.Forms.Label()
        Me.MnuConfPP = New System.Windows.Forms.Panel()
        Me.MnuConfLP = New System.Windows.Forms.Label()
        Me.MnuCatPP = New System.Windows.Forms.Panel()
        Me.MnuCatLP = New System.Windows.Forms.Label()
        Me.PMnuHerra = New System.Windows.Forms.Panel()
        Me.SubMnuCompactPH = New System.Windows.Forms.Panel()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.SubMnuCompactLH = New System.Windows.Forms.Label()
        Me.SubMnuResbdPH = New System.Windows.Forms.Panel()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.SubMnuResbdLH = New System.Windows.Forms.Label()
        Me.SubMnuMigWebPH = New System.Windows.Forms.Panel()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.SubMnuMigWebLH = New System.Windows.Forms.Label()
        Me.SubMnuMigSevPH = New System.Windows.Forms.Panel()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.SubMnuMigSevLH = New System.Windows.Forms.Label()
        Me.MnuProgPH = New System.Windows.Forms.Panel()
        Me.MnuProgLH = New System.Windows.Forms.Label()
        Me.MnuReportsPH = New System.Windows.Forms.Panel()
        Me.MnuReportsLH = New System.Windows.Forms.Label()
        Me.MnuProcPH = New System.Windows.Forms.Panel()
        Me.MnuProcLH = New System.Windows.Forms.Label()
        Me.MnuHerrPH = New System.Windows.Forms.Panel()
        Me.MnuHerrLH = New System.Windows.Forms.Label()
        Me.MnuConfPH = New System.Windows.Forms.Panel()
        Me.MnuConfLH = New System.Windows.Forms.Label()
        Me.MnuCatPH = New System.Windows.Forms.Panel()
        Me.MnuCatLH = New System.Windows.Forms.Label()
        Me.PMnuConfig = New System.Windows.Forms.Panel()
        Me.SubMnuProgPCFG = New System.Windows.Forms.Panel()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.SubMnuProgLCFG = New System.Windows.Forms.Label()
        Me.SubMnuDepPCFG = New System.Windows.Forms.Panel()
        Me.PictureBox31 = New System.Windows.Forms.PictureBox()
        Me.SubMnuDepLCFG = New System.Windows.Forms.Label()
        Me.SubMnuPerfPCFG = New System.Windows.Forms.Panel()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.SubMnuPerfLCFG = New System.Windows.Forms.Label()
        Me.SubMnuUsuaPCFG = New System.Windows.Forms.Panel()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.SubMnuUsuaLCFG = New System.Windows.Forms.Label()
        Me.MnuProgPCFC = New System.Windows.Forms.Panel()
        Me.MnuProgLCFC = New System.Windows.Forms.Label()
        Me.MnuRepPCFC = New System.Windows.Forms.Panel()
        Me.MnuRepLCFC = New System.Windows.Forms.Label()
        Me.MnuProPCFC = New System.Windows.Forms.Panel()
        Me.MnuProLCFC = New System.Windows.Forms.Label()
        Me.MnuHerrPCFG = New System.Windows.Forms.Panel()
        Me.MnuHerrLCFG = New System.Windows.Forms.Label()
        Me.MnuConPCFG = New System.Windows.Forms.Panel()
        Me.MnuConLCFG = New System.Windows.Forms.Label()
        Me.MnuCatPCFG = New System.Windows.Forms.Panel()
        Me.MnuCatLCFG = New System.Windows.Forms.Label()
        Me.PanelContenedor = New System.Windows.Forms.Panel()
        Me.PictureBox33 = New System.Windows.Forms.PictureBox()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.PictureBox36 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelIzquierdo.SuspendLayout()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PMnuPrincipal.SuspendLayout()
        Me.MnuProgP.SuspendLayout()
        Me.MnuRepP.SuspendLayout()
        Me.MnuProP.SuspendLayout()
        Me.MnuHerrP.SuspendLayout()
        Me.MnuConfP.SuspendLayout()
        Me.MnuCatP.SuspendLayout()
        Me.PMnuCatalogos.SuspendLayout()
        Me.MnuProgPC.SuspendLayout()
        Me.MnuRepPC.SuspendLayout()
        Me.MnuProPC.SuspendLayout()
        Me.MnuHerrPC.SuspendLayout()
        Me.MnuConfigPC.SuspendLayout()
        Me.STrabajadoresCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SUnidadMedidaCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SAlmacenesCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SProductosCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SFormulasCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPresentacionesCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.STransportistasCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SProveedoresCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SClienteCatalogoPanel.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuCatPC.SuspendLayout()
        Me.PMnuReports.SuspendLayout()
        Me.SubMnuSegPR.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuAlmPR.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuComprasPR.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuRecFruPR.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuProgPR.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuProgPR.SuspendLayout()
        Me.MnuRepPR.SuspendLayout()
        Me.MnuProPR.SuspendLayout()
        Me.MnuHerrPR.SuspendLayout()
        Me.MnuConfPR.SuspendLayout()
        Me.MnuCatPR.SuspendLayout()
        Me.PMnuProg.SuspendLayout()
        Me.SubMnuComPProg.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuRSPProg.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuProgPProg.SuspendLayout()
        Me.MnuRepPProg.SuspendLayout()
        Me.MnuProPProg.SuspendLayout()
        Me.MnuHerrPProg.SuspendLayout()
        Me.MnuConfPProg.SuspendLayout()
        Me.MnuCatPProg.SuspendLayout()
        Me.PMnuPro.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuEtiquetaPP.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuMixPalPP.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuReePalPP.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuUbiPalPP.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuArmPalPP.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuProgPP.SuspendLayout()
        Me.MnuRepPP.SuspendLayout()
        Me.MnuProPP.SuspendLayout()
        Me.MnuHerrPP.SuspendLayout()
        Me.MnuConfPP.SuspendLayout()
        Me.MnuCatPP.SuspendLayout()
        Me.PMnuHerra.SuspendLayout()
        Me.SubMnuCompactPH.SuspendLayout()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuResbdPH.SuspendLayout()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuMigWebPH.SuspendLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuMigSevPH.SuspendLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuProgPH.SuspendLayout()
        Me.MnuReportsPH.SuspendLayout()
        Me.MnuProcPH.SuspendLayout()
        Me.MnuHerrPH.SuspendLayout()
        Me.MnuConfPH.SuspendLayout()
        Me.MnuCatPH.SuspendLayout()
        Me.PMnuConfig.SuspendLayout()
        Me.SubMnuProgPCFG.SuspendLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuDepPCFG.SuspendLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuPerfPCFG.SuspendLayout()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMnuUsuaPCFG.SuspendLayout()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuProgPCFC.SuspendLayout()
        Me.MnuRepPCFC.SuspendLayout()
        Me.MnuProPCFC.SuspendLayout()
        Me.MnuHerrPCFG.SuspendLayout()
        Me.MnuConPCFG.SuspendLayout()
        Me.MnuCatPCFG.SuspendLayout()
        Me.PanelContenedor.SuspendLayout()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelIzquierdo
        '
        Me.PanelIzquierdo.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.PanelIzquierdo.Controls.Add(Me.Label2)
        Me.PanelIzquierdo.Controls.Add(Me.Label1)
        Me.PanelIzquierdo.Controls.Add(Me.PictureBox35)
        Me.PanelIzquierdo.Controls.Add(Me.PictureBox34)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuPrincipal)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuCatalogos)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuReports)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuProg)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuPro)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuHerra)
        Me.PanelIzquierdo.Controls.Add(Me.PMnuConfig)
        Me.PanelIzquierdo.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelIzquierdo.Location = New System.Drawing.Point(0, 0)
        Me.PanelIzquierdo.Name = "PanelIzquierdo"
        Me.PanelIzquierdo.Size = New System.Drawing.Size(208, 761)
        Me.PanelIzquierdo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(90, 770)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "778545"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(90, 744)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Administrador"
        '
        'PictureBox35
        '
        Me.PictureBox35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox35.Image = CType(resources.GetObject("PictureBox35.Image"), System.Drawing.Image)
        Me.PictureBox35.Location = New System.Drawing.Point(5, 10)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(202, 50)
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox35.TabIndex = 1
        Me.PictureBox35.TabStop = False
        '
        'PictureBox34
        '
        Me.PictureBox34.Image = CType(resources.GetObject("PictureBox34.Image"), System.Drawing.Image)
        Me.PictureBox34.Location = New System.Drawing.Point(22, 727)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(63, 63)
        Me.PictureBox34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox34.TabIndex = 11
        Me.PictureBox34.TabStop = False
        '
        'PMnuPrincipal
        '
        Me.PMnuPrincipal.BackColor = System.Drawing.Color.Transparent
        Me.PMnuPrincipal.Controls.Add(Me.MnuProgP)
        Me.PMnuPrincipal.Controls.Add(Me.MnuRepP)
        Me.PMnuPrincipal.Controls.Add(Me.MnuProP)
        Me.PMnuPrincipal.Controls.Add(Me.MnuHerrP)
        Me.PMnuPrincipal.Controls.Add(Me.MnuConfP)
        Me.PMnuPrincipal.Controls.Add(Me.MnuCatP)
        Me.PMnuPrincipal.Location = New System.Drawing.Point(1, 65)
        Me.PMnuPrincipal.Name = "PMnuPrincipal"
        Me.PMnuPrincipal.Size = New System.Drawing.Size(212, 263)
        Me.PMnuPrincipal.TabIndex = 10
        '
        'MnuProgP
        '
        Me.MnuProgP.Controls.Add(Me.MnuProgL)
        Me.MnuProgP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProgP.Location = New System.Drawing.Point(0, 215)
        Me.MnuProgP.Name = "MnuProgP"
        Me.MnuProgP.Size = New System.Drawing.Size(212, 43)
        Me.MnuProgP.TabIndex = 18
        '
        'MnuProgL
        '
        Me.MnuProgL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgL.ForeColor = System.Drawing.Color.White
        Me.MnuProgL.Image = CType(resources.GetObject("MnuProgL.Image"), System.Drawing.Image)
        Me.MnuProgL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgL.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgL.Name = "MnuProgL"
        Me.MnuProgL.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgL.TabIndex = 3
        Me.MnuProgL.Text = "Programas"
        Me.MnuProgL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgL.UseCompatibleTextRendering = True
        '
        'MnuRepP
        '
        Me.MnuRepP.BackColor = System.Drawing.Color.Transparent
        Me.MnuRepP.Controls.Add(Me.MnuRepL)
        Me.MnuRepP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuRepP.Location = New System.Drawing.Point(0, 172)
        Me.MnuRepP.Name = "MnuRepP"
        Me.MnuRepP.Size = New System.Drawing.Size(212, 43)
        Me.MnuRepP.TabIndex = 17
        '
        'MnuRepL
        '
        Me.MnuRepL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepL.BackColor = System.Drawing.Color.Transparent
        Me.MnuRepL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepL.ForeColor = System.Drawing.Color.White
        Me.MnuRepL.Image = CType(resources.GetObject("MnuRepL.Image"), System.Drawing.Image)
        Me.MnuRepL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepL.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepL.Name = "MnuRepL"
        Me.MnuRepL.Size = New System.Drawing.Size(182, 36)
        Me.MnuRepL.TabIndex = 5
        Me.MnuRepL.Text = "Reportes"
        Me.MnuRepL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepL.UseCompatibleTextRendering = True
        '
        'MnuProP
        '
        Me.MnuProP.BackColor = System.Drawing.Color.Transparent
        Me.MnuProP.Controls.Add(Me.MnuProL)
        Me.MnuProP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProP.Location = New System.Drawing.Point(0, 129)
        Me.MnuProP.Name = "MnuProP"
        Me.MnuProP.Size = New System.Drawing.Size(212, 43)
        Me.MnuProP.TabIndex = 16
        '
        'MnuProL
        '
        Me.MnuProL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProL.BackColor = System.Drawing.Color.Transparent
        Me.MnuProL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProL.ForeColor = System.Drawing.Color.White
        Me.MnuProL.Image = CType(resources.GetObject("MnuProL.Image"), System.Drawing.Image)
        Me.MnuProL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProL.Location = New System.Drawing.Point(3, 4)
        Me.MnuProL.Name = "MnuProL"
        Me.MnuProL.Size = New System.Drawing.Size(183, 36)
        Me.MnuProL.TabIndex = 4
        Me.MnuProL.Text = "Procesos"
        Me.MnuProL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProL.UseCompatibleTextRendering = True
        '
        'MnuHerrP
        '
        Me.MnuHerrP.Controls.Add(Me.MnuHerrL)
        Me.MnuHerrP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrP.Location = New System.Drawing.Point(0, 86)
        Me.MnuHerrP.Name = "MnuHerrP"
        Me.MnuHerrP.Size = New System.Drawing.Size(212, 43)
        Me.MnuHerrP.TabIndex = 15
        '
        'MnuHerrL
        '
        Me.MnuHerrL.BackColor = System.Drawing.Color.Transparent
        Me.MnuHerrL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrL.ForeColor = System.Drawing.Color.White
        Me.MnuHerrL.Image = CType(resources.GetObject("MnuHerrL.Image"), System.Drawing.Image)
        Me.MnuHerrL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrL.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrL.Name = "MnuHerrL"
        Me.MnuHerrL.Size = New System.Drawing.Size(210, 36)
        Me.MnuHerrL.TabIndex = 3
        Me.MnuHerrL.Text = "Herramientas"
        Me.MnuHerrL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrL.UseCompatibleTextRendering = True
        '
        'MnuConfP
        '
        Me.MnuConfP.Controls.Add(Me.MnuConfL)
        Me.MnuConfP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfP.Location = New System.Drawing.Point(0, 43)
        Me.MnuConfP.Name = "MnuConfP"
        Me.MnuConfP.Size = New System.Drawing.Size(212, 43)
        Me.MnuConfP.TabIndex = 14
        '
        'MnuConfL
        '
        Me.MnuConfL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfL.BackColor = System.Drawing.Color.Transparent
        Me.MnuConfL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfL.ForeColor = System.Drawing.Color.White
        Me.MnuConfL.Image = CType(resources.GetObject("MnuConfL.Image"), System.Drawing.Image)
        Me.MnuConfL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfL.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfL.Name = "MnuConfL"
        Me.MnuConfL.Size = New System.Drawing.Size(215, 36)
        Me.MnuConfL.TabIndex = 2
        Me.MnuConfL.Text = "Configuraciòn"
        Me.MnuConfL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfL.UseCompatibleTextRendering = True
        '
        'MnuCatP
        '
        Me.MnuCatP.BackColor = System.Drawing.Color.Transparent
        Me.MnuCatP.Controls.Add(Me.MnuCatL)
        Me.MnuCatP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatP.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatP.Name = "MnuCatP"
        Me.MnuCatP.Size = New System.Drawing.Size(212, 43)
        Me.MnuCatP.TabIndex = 1
        '
        'MnuCatL
        '
        Me.MnuCatL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatL.BackColor = System.Drawing.Color.Transparent
        Me.MnuCatL.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatL.ForeColor = System.Drawing.Color.White
        Me.MnuCatL.Image = CType(resources.GetObject("MnuCatL.Image"), System.Drawing.Image)
        Me.MnuCatL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatL.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatL.Name = "MnuCatL"
        Me.MnuCatL.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatL.TabIndex = 1
        Me.MnuCatL.Text = "Catalogos"
        Me.MnuCatL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatL.UseCompatibleTextRendering = True
        '
        'PMnuCatalogos
        '
        Me.PMnuCatalogos.BackColor = System.Drawing.Color.Transparent
        Me.PMnuCatalogos.Controls.Add(Me.MnuProgPC)
        Me.PMnuCatalogos.Controls.Add(Me.MnuRepPC)
        Me.PMnuCatalogos.Controls.Add(Me.MnuProPC)
        Me.PMnuCatalogos.Controls.Add(Me.MnuHerrPC)
        Me.PMnuCatalogos.Controls.Add(Me.MnuConfigPC)
        Me.PMnuCatalogos.Controls.Add(Me.STrabajadoresCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SUnidadMedidaCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SAlmacenesCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SProductosCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SFormulasCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SPresentacionesCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.STransportistasCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SProveedoresCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.SClienteCatalogoPanel)
        Me.PMnuCatalogos.Controls.Add(Me.MnuCatPC)
        Me.PMnuCatalogos.Location = New System.Drawing.Point(217, 10)
        Me.PMnuCatalogos.Name = "PMnuCatalogos"
        Me.PMnuCatalogos.Size = New System.Drawing.Size(226, 499)
        Me.PMnuCatalogos.TabIndex = 1
        Me.PMnuCatalogos.Visible = False
        '
        'MnuProgPC
        '
        Me.MnuProgPC.Controls.Add(Me.MnuProgLC)
        Me.MnuProgPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProgPC.Location = New System.Drawing.Point(0, 458)
        Me.MnuProgPC.Name = "MnuProgPC"
        Me.MnuProgPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuProgPC.TabIndex = 18
        '
        'MnuProgLC
        '
        Me.MnuProgLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLC.ForeColor = System.Drawing.Color.White
        Me.MnuProgLC.Image = CType(resources.GetObject("MnuProgLC.Image"), System.Drawing.Image)
        Me.MnuProgLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLC.Location = New System.Drawing.Point(4, 5)
        Me.MnuProgLC.Name = "MnuProgLC"
        Me.MnuProgLC.Size = New System.Drawing.Size(207, 36)
        Me.MnuProgLC.TabIndex = 3
        Me.MnuProgLC.Text = "Programas"
        Me.MnuProgLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLC.UseCompatibleTextRendering = True
        '
        'MnuRepPC
        '
        Me.MnuRepPC.Controls.Add(Me.MnuRepLC)
        Me.MnuRepPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuRepPC.Location = New System.Drawing.Point(0, 415)
        Me.MnuRepPC.Name = "MnuRepPC"
        Me.MnuRepPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuRepPC.TabIndex = 17
        '
        'MnuRepLC
        '
        Me.MnuRepLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepLC.ForeColor = System.Drawing.Color.White
        Me.MnuRepLC.Image = CType(resources.GetObject("MnuRepLC.Image"), System.Drawing.Image)
        Me.MnuRepLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepLC.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepLC.Name = "MnuRepLC"
        Me.MnuRepLC.Size = New System.Drawing.Size(198, 36)
        Me.MnuRepLC.TabIndex = 5
        Me.MnuRepLC.Text = "Reportes"
        Me.MnuRepLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepLC.UseCompatibleTextRendering = True
        '
        'MnuProPC
        '
        Me.MnuProPC.Controls.Add(Me.MnuProLC)
        Me.MnuProPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProPC.Location = New System.Drawing.Point(0, 372)
        Me.MnuProPC.Name = "MnuProPC"
        Me.MnuProPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuProPC.TabIndex = 16
        '
        'MnuProLC
        '
        Me.MnuProLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProLC.ForeColor = System.Drawing.Color.White
        Me.MnuProLC.Image = CType(resources.GetObject("MnuProLC.Image"), System.Drawing.Image)
        Me.MnuProLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProLC.Location = New System.Drawing.Point(3, 4)
        Me.MnuProLC.Name = "MnuProLC"
        Me.MnuProLC.Size = New System.Drawing.Size(199, 36)
        Me.MnuProLC.TabIndex = 4
        Me.MnuProLC.Text = "Procesos"
        Me.MnuProLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProLC.UseCompatibleTextRendering = True
        '
        'MnuHerrPC
        '
        Me.MnuHerrPC.Controls.Add(Me.MnuHerrLC)
        Me.MnuHerrPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrPC.Location = New System.Drawing.Point(0, 329)
        Me.MnuHerrPC.Name = "MnuHerrPC"
        Me.MnuHerrPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuHerrPC.TabIndex = 15
        '
        'MnuHerrLC
        '
        Me.MnuHerrLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuHerrLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLC.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLC.Image = CType(resources.GetObject("MnuHerrLC.Image"), System.Drawing.Image)
        Me.MnuHerrLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLC.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrLC.Name = "MnuHerrLC"
        Me.MnuHerrLC.Size = New System.Drawing.Size(226, 36)
        Me.MnuHerrLC.TabIndex = 3
        Me.MnuHerrLC.Text = "Herramientas"
        Me.MnuHerrLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLC.UseCompatibleTextRendering = True
        '
        'MnuConfigPC
        '
        Me.MnuConfigPC.Controls.Add(Me.MnuConfigLC)
        Me.MnuConfigPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfigPC.Location = New System.Drawing.Point(0, 286)
        Me.MnuConfigPC.Name = "MnuConfigPC"
        Me.MnuConfigPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuConfigPC.TabIndex = 14
        '
        'MnuConfigLC
        '
        Me.MnuConfigLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfigLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfigLC.ForeColor = System.Drawing.Color.White
        Me.MnuConfigLC.Image = CType(resources.GetObject("MnuConfigLC.Image"), System.Drawing.Image)
        Me.MnuConfigLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfigLC.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfigLC.Name = "MnuConfigLC"
        Me.MnuConfigLC.Size = New System.Drawing.Size(231, 36)
        Me.MnuConfigLC.TabIndex = 2
        Me.MnuConfigLC.Text = "Configuraciòn"
        Me.MnuConfigLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfigLC.UseCompatibleTextRendering = True
        '
        'STrabajadoresCatalogoPanel
        '
        Me.STrabajadoresCatalogoPanel.Controls.Add(Me.PictureBox24)
        Me.STrabajadoresCatalogoPanel.Controls.Add(Me.STrabajadoresCatalogoLabel)
        Me.STrabajadoresCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.STrabajadoresCatalogoPanel.Location = New System.Drawing.Point(0, 259)
        Me.STrabajadoresCatalogoPanel.Name = "STrabajadoresCatalogoPanel"
        Me.STrabajadoresCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.STrabajadoresCatalogoPanel.TabIndex = 13
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox24.TabIndex = 8
        Me.PictureBox24.TabStop = False
        '
        'STrabajadoresCatalogoLabel
        '
        Me.STrabajadoresCatalogoLabel.AutoSize = True
        Me.STrabajadoresCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STrabajadoresCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.STrabajadoresCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.STrabajadoresCatalogoLabel.Name = "STrabajadoresCatalogoLabel"
        Me.STrabajadoresCatalogoLabel.Size = New System.Drawing.Size(85, 17)
        Me.STrabajadoresCatalogoLabel.TabIndex = 2
        Me.STrabajadoresCatalogoLabel.Text = "&Trabajadores"
        '
        'SUnidadMedidaCatalogoPanel
        '
        Me.SUnidadMedidaCatalogoPanel.Controls.Add(Me.PictureBox23)
        Me.SUnidadMedidaCatalogoPanel.Controls.Add(Me.SUnidadMedidaCatalogoLabel)
        Me.SUnidadMedidaCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SUnidadMedidaCatalogoPanel.Location = New System.Drawing.Point(0, 232)
        Me.SUnidadMedidaCatalogoPanel.Name = "SUnidadMedidaCatalogoPanel"
        Me.SUnidadMedidaCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SUnidadMedidaCatalogoPanel.TabIndex = 12
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox23.TabIndex = 8
        Me.PictureBox23.TabStop = False
        '
        'SUnidadMedidaCatalogoLabel
        '
        Me.SUnidadMedidaCatalogoLabel.AutoSize = True
        Me.SUnidadMedidaCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SUnidadMedidaCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SUnidadMedidaCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SUnidadMedidaCatalogoLabel.Name = "SUnidadMedidaCatalogoLabel"
        Me.SUnidadMedidaCatalogoLabel.Size = New System.Drawing.Size(131, 17)
        Me.SUnidadMedidaCatalogoLabel.TabIndex = 2
        Me.SUnidadMedidaCatalogoLabel.Text = "&Unidades de Medida"
        '
        'SAlmacenesCatalogoPanel
        '
        Me.SAlmacenesCatalogoPanel.Controls.Add(Me.PictureBox22)
        Me.SAlmacenesCatalogoPanel.Controls.Add(Me.SAlmacenesCatalogoLabel)
        Me.SAlmacenesCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SAlmacenesCatalogoPanel.Location = New System.Drawing.Point(0, 205)
        Me.SAlmacenesCatalogoPanel.Name = "SAlmacenesCatalogoPanel"
        Me.SAlmacenesCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SAlmacenesCatalogoPanel.TabIndex = 11
        '
        'PictureBox22
        '
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox22.TabIndex = 8
        Me.PictureBox22.TabStop = False
        '
        'SAlmacenesCatalogoLabel
        '
        Me.SAlmacenesCatalogoLabel.AutoSize = True
        Me.SAlmacenesCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SAlmacenesCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SAlmacenesCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SAlmacenesCatalogoLabel.Name = "SAlmacenesCatalogoLabel"
        Me.SAlmacenesCatalogoLabel.Size = New System.Drawing.Size(75, 17)
        Me.SAlmacenesCatalogoLabel.TabIndex = 2
        Me.SAlmacenesCatalogoLabel.Text = "&Almacenes"
        '
        'SProductosCatalogoPanel
        '
        Me.SProductosCatalogoPanel.Controls.Add(Me.SProductosCatalogoLabel)
        Me.SProductosCatalogoPanel.Controls.Add(Me.PictureBox20)
        Me.SProductosCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SProductosCatalogoPanel.Location = New System.Drawing.Point(0, 178)
        Me.SProductosCatalogoPanel.Name = "SProductosCatalogoPanel"
        Me.SProductosCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SProductosCatalogoPanel.TabIndex = 9
        '
        'SProductosCatalogoLabel
        '
        Me.SProductosCatalogoLabel.AutoSize = True
        Me.SProductosCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SProductosCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SProductosCatalogoLabel.Location = New System.Drawing.Point(67, 5)
        Me.SProductosCatalogoLabel.Name = "SProductosCatalogoLabel"
        Me.SProductosCatalogoLabel.Size = New System.Drawing.Size(68, 17)
        Me.SProductosCatalogoLabel.TabIndex = 9
        Me.SProductosCatalogoLabel.Text = "&Productos"
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox20.TabIndex = 8
        Me.PictureBox20.TabStop = False
        '
        'SFormulasCatalogoPanel
        '
        Me.SFormulasCatalogoPanel.Controls.Add(Me.PictureBox18)
        Me.SFormulasCatalogoPanel.Controls.Add(Me.SFormulasCatalogoLabel)
        Me.SFormulasCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SFormulasCatalogoPanel.Location = New System.Drawing.Point(0, 151)
        Me.SFormulasCatalogoPanel.Name = "SFormulasCatalogoPanel"
        Me.SFormulasCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SFormulasCatalogoPanel.TabIndex = 7
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox18.TabIndex = 8
        Me.PictureBox18.TabStop = False
        '
        'SFormulasCatalogoLabel
        '
        Me.SFormulasCatalogoLabel.AutoSize = True
        Me.SFormulasCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SFormulasCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SFormulasCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SFormulasCatalogoLabel.Name = "SFormulasCatalogoLabel"
        Me.SFormulasCatalogoLabel.Size = New System.Drawing.Size(60, 17)
        Me.SFormulasCatalogoLabel.TabIndex = 2
        Me.SFormulasCatalogoLabel.Text = "&Formulas"
        '
        'SPresentacionesCatalogoPanel
        '
        Me.SPresentacionesCatalogoPanel.Controls.Add(Me.PictureBox17)
        Me.SPresentacionesCatalogoPanel.Controls.Add(Me.SPresentacionesCatalogoLabel)
        Me.SPresentacionesCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SPresentacionesCatalogoPanel.Location = New System.Drawing.Point(0, 124)
        Me.SPresentacionesCatalogoPanel.Name = "SPresentacionesCatalogoPanel"
        Me.SPresentacionesCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SPresentacionesCatalogoPanel.TabIndex = 6
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 8
        Me.PictureBox17.TabStop = False
        '
        'SPresentacionesCatalogoLabel
        '
        Me.SPresentacionesCatalogoLabel.AutoSize = True
        Me.SPresentacionesCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPresentacionesCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SPresentacionesCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SPresentacionesCatalogoLabel.Name = "SPresentacionesCatalogoLabel"
        Me.SPresentacionesCatalogoLabel.Size = New System.Drawing.Size(99, 17)
        Me.SPresentacionesCatalogoLabel.TabIndex = 2
        Me.SPresentacionesCatalogoLabel.Text = "&Presentaciones"
        '
        'STransportistasCatalogoPanel
        '
        Me.STransportistasCatalogoPanel.Controls.Add(Me.PictureBox15)
        Me.STransportistasCatalogoPanel.Controls.Add(Me.STransportistasCatalogoLabel)
        Me.STransportistasCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.STransportistasCatalogoPanel.Location = New System.Drawing.Point(0, 97)
        Me.STransportistasCatalogoPanel.Name = "STransportistasCatalogoPanel"
        Me.STransportistasCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.STransportistasCatalogoPanel.TabIndex = 4
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 8
        Me.PictureBox15.TabStop = False
        '
        'STransportistasCatalogoLabel
        '
        Me.STransportistasCatalogoLabel.AutoSize = True
        Me.STransportistasCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STransportistasCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.STransportistasCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.STransportistasCatalogoLabel.Name = "STransportistasCatalogoLabel"
        Me.STransportistasCatalogoLabel.Size = New System.Drawing.Size(88, 17)
        Me.STransportistasCatalogoLabel.TabIndex = 2
        Me.STransportistasCatalogoLabel.Text = "&Transportistas"
        '
        'SProveedoresCatalogoPanel
        '
        Me.SProveedoresCatalogoPanel.Controls.Add(Me.PictureBox14)
        Me.SProveedoresCatalogoPanel.Controls.Add(Me.SProveedoresCatalogoLabel)
        Me.SProveedoresCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SProveedoresCatalogoPanel.Location = New System.Drawing.Point(0, 70)
        Me.SProveedoresCatalogoPanel.Name = "SProveedoresCatalogoPanel"
        Me.SProveedoresCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SProveedoresCatalogoPanel.TabIndex = 3
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox14.TabIndex = 8
        Me.PictureBox14.TabStop = False
        '
        'SProveedoresCatalogoLabel
        '
        Me.SProveedoresCatalogoLabel.AutoSize = True
        Me.SProveedoresCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SProveedoresCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SProveedoresCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SProveedoresCatalogoLabel.Name = "SProveedoresCatalogoLabel"
        Me.SProveedoresCatalogoLabel.Size = New System.Drawing.Size(84, 17)
        Me.SProveedoresCatalogoLabel.TabIndex = 2
        Me.SProveedoresCatalogoLabel.Text = "&Proveedores"
        '
        'SClienteCatalogoPanel
        '
        Me.SClienteCatalogoPanel.Controls.Add(Me.PictureBox13)
        Me.SClienteCatalogoPanel.Controls.Add(Me.SClienteCatalogoLabel)
        Me.SClienteCatalogoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SClienteCatalogoPanel.Location = New System.Drawing.Point(0, 43)
        Me.SClienteCatalogoPanel.Name = "SClienteCatalogoPanel"
        Me.SClienteCatalogoPanel.Size = New System.Drawing.Size(226, 27)
        Me.SClienteCatalogoPanel.TabIndex = 2
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 7
        Me.PictureBox13.TabStop = False
        '
        'SClienteCatalogoLabel
        '
        Me.SClienteCatalogoLabel.AutoSize = True
        Me.SClienteCatalogoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SClienteCatalogoLabel.ForeColor = System.Drawing.Color.White
        Me.SClienteCatalogoLabel.Location = New System.Drawing.Point(67, 4)
        Me.SClienteCatalogoLabel.Name = "SClienteCatalogoLabel"
        Me.SClienteCatalogoLabel.Size = New System.Drawing.Size(56, 17)
        Me.SClienteCatalogoLabel.TabIndex = 2
        Me.SClienteCatalogoLabel.Text = "&Clientes"
        '
        'MnuCatPC
        '
        Me.MnuCatPC.Controls.Add(Me.MnuCatLC)
        Me.MnuCatPC.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPC.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPC.Name = "MnuCatPC"
        Me.MnuCatPC.Size = New System.Drawing.Size(226, 43)
        Me.MnuCatPC.TabIndex = 1
        '
        'MnuCatLC
        '
        Me.MnuCatLC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLC.ForeColor = System.Drawing.Color.White
        Me.MnuCatLC.Image = CType(resources.GetObject("MnuCatLC.Image"), System.Drawing.Image)
        Me.MnuCatLC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLC.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLC.Name = "MnuCatLC"
        Me.MnuCatLC.Size = New System.Drawing.Size(193, 36)
        Me.MnuCatLC.TabIndex = 1
        Me.MnuCatLC.Text = "Catalogos"
        Me.MnuCatLC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLC.UseCompatibleTextRendering = True
        '
        'PMnuReports
        '
        Me.PMnuReports.BackColor = System.Drawing.Color.Transparent
        Me.PMnuReports.Controls.Add(Me.SubMnuSegPR)
        Me.PMnuReports.Controls.Add(Me.SubMnuAlmPR)
        Me.PMnuReports.Controls.Add(Me.SubMnuComprasPR)
        Me.PMnuReports.Controls.Add(Me.SubMnuRecFruPR)
        Me.PMnuReports.Controls.Add(Me.SubMnuProgPR)
        Me.PMnuReports.Controls.Add(Me.MnuProgPR)
        Me.PMnuReports.Controls.Add(Me.MnuRepPR)
        Me.PMnuReports.Controls.Add(Me.MnuProPR)
        Me.PMnuReports.Controls.Add(Me.MnuHerrPR)
        Me.PMnuReports.Controls.Add(Me.MnuConfPR)
        Me.PMnuReports.Controls.Add(Me.MnuCatPR)
        Me.PMnuReports.Location = New System.Drawing.Point(669, 12)
        Me.PMnuReports.Name = "PMnuReports"
        Me.PMnuReports.Size = New System.Drawing.Size(208, 391)
        Me.PMnuReports.TabIndex = 9
        Me.PMnuReports.Visible = False
        '
        'SubMnuSegPR
        '
        Me.SubMnuSegPR.Controls.Add(Me.PictureBox10)
        Me.SubMnuSegPR.Controls.Add(Me.SubMnuSegLR)
        Me.SubMnuSegPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuSegPR.Location = New System.Drawing.Point(0, 323)
        Me.SubMnuSegPR.Name = "SubMnuSegPR"
        Me.SubMnuSegPR.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuSegPR.TabIndex = 35
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 7
        Me.PictureBox10.TabStop = False
        '
        'SubMnuSegLR
        '
        Me.SubMnuSegLR.AutoSize = True
        Me.SubMnuSegLR.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuSegLR.ForeColor = System.Drawing.Color.White
        Me.SubMnuSegLR.Location = New System.Drawing.Point(72, 7)
        Me.SubMnuSegLR.Name = "SubMnuSegLR"
        Me.SubMnuSegLR.Size = New System.Drawing.Size(69, 17)
        Me.SubMnuSegLR.TabIndex = 2
        Me.SubMnuSegLR.Text = "Seguridad"
        '
        'SubMnuAlmPR
        '
        Me.SubMnuAlmPR.Controls.Add(Me.PictureBox9)
        Me.SubMnuAlmPR.Controls.Add(Me.SubMnuAlmLR)
        Me.SubMnuAlmPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuAlmPR.Location = New System.Drawing.Point(0, 296)
        Me.SubMnuAlmPR.Name = "SubMnuAlmPR"
        Me.SubMnuAlmPR.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuAlmPR.TabIndex = 34
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 6
        Me.PictureBox9.TabStop = False
        '
        'SubMnuAlmLR
        '
        Me.SubMnuAlmLR.AutoSize = True
        Me.SubMnuAlmLR.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuAlmLR.ForeColor = System.Drawing.Color.White
        Me.SubMnuAlmLR.Location = New System.Drawing.Point(72, 6)
        Me.SubMnuAlmLR.Name = "SubMnuAlmLR"
        Me.SubMnuAlmLR.Size = New System.Drawing.Size(75, 17)
        Me.SubMnuAlmLR.TabIndex = 2
        Me.SubMnuAlmLR.Text = "Almacenes"
        '
        'SubMnuComprasPR
        '
        Me.SubMnuComprasPR.Controls.Add(Me.PictureBox8)
        Me.SubMnuComprasPR.Controls.Add(Me.SubMnuComprasLR)
        Me.SubMnuComprasPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuComprasPR.Location = New System.Drawing.Point(0, 269)
        Me.SubMnuComprasPR.Name = "SubMnuComprasPR"
        Me.SubMnuComprasPR.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuComprasPR.TabIndex = 33
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 6
        Me.PictureBox8.TabStop = False
        '
        'SubMnuComprasLR
        '
        Me.SubMnuComprasLR.AutoSize = True
        Me.SubMnuComprasLR.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuComprasLR.ForeColor = System.Drawing.Color.White
        Me.SubMnuComprasLR.Location = New System.Drawing.Point(72, 5)
        Me.SubMnuComprasLR.Name = "SubMnuComprasLR"
        Me.SubMnuComprasLR.Size = New System.Drawing.Size(61, 17)
        Me.SubMnuComprasLR.TabIndex = 2
        Me.SubMnuComprasLR.Text = "Compras"
        '
        'SubMnuRecFruPR
        '
        Me.SubMnuRecFruPR.Controls.Add(Me.PictureBox7)
        Me.SubMnuRecFruPR.Controls.Add(Me.SubMnuRecFruLR)
        Me.SubMnuRecFruPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuRecFruPR.Location = New System.Drawing.Point(0, 242)
        Me.SubMnuRecFruPR.Name = "SubMnuRecFruPR"
        Me.SubMnuRecFruPR.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuRecFruPR.TabIndex = 32
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 6
        Me.PictureBox7.TabStop = False
        '
        'SubMnuRecFruLR
        '
        Me.SubMnuRecFruLR.AutoSize = True
        Me.SubMnuRecFruLR.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuRecFruLR.ForeColor = System.Drawing.Color.White
        Me.SubMnuRecFruLR.Location = New System.Drawing.Point(73, 5)
        Me.SubMnuRecFruLR.Name = "SubMnuRecFruLR"
        Me.SubMnuRecFruLR.Size = New System.Drawing.Size(83, 17)
        Me.SubMnuRecFruLR.TabIndex = 2
        Me.SubMnuRecFruLR.Text = "Reciba Fruta"
        '
        'SubMnuProgPR
        '
        Me.SubMnuProgPR.Controls.Add(Me.PictureBox6)
        Me.SubMnuProgPR.Controls.Add(Me.SubMnuProgLR)
        Me.SubMnuProgPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuProgPR.Location = New System.Drawing.Point(0, 215)
        Me.SubMnuProgPR.Name = "SubMnuProgPR"
        Me.SubMnuProgPR.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuProgPR.TabIndex = 31
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 6
        Me.PictureBox6.TabStop = False
        '
        'SubMnuProgLR
        '
        Me.SubMnuProgLR.AutoSize = True
        Me.SubMnuProgLR.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuProgLR.ForeColor = System.Drawing.Color.White
        Me.SubMnuProgLR.Location = New System.Drawing.Point(73, 7)
        Me.SubMnuProgLR.Name = "SubMnuProgLR"
        Me.SubMnuProgLR.Size = New System.Drawing.Size(52, 17)
        Me.SubMnuProgLR.TabIndex = 2
        Me.SubMnuProgLR.Text = "Acopio"
        '
        'MnuProgPR
        '
        Me.MnuProgPR.Controls.Add(Me.MnuProgLR)
        Me.MnuProgPR.Location = New System.Drawing.Point(1, 346)
        Me.MnuProgPR.Name = "MnuProgPR"
        Me.MnuProgPR.Size = New System.Drawing.Size(207, 43)
        Me.MnuProgPR.TabIndex = 18
        '
        'MnuProgLR
        '
        Me.MnuProgLR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLR.ForeColor = System.Drawing.Color.White
        Me.MnuProgLR.Image = CType(resources.GetObject("MnuProgLR.Image"), System.Drawing.Image)
        Me.MnuProgLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLR.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgLR.Name = "MnuProgLR"
        Me.MnuProgLR.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgLR.TabIndex = 3
        Me.MnuProgLR.Text = "Programas"
        Me.MnuProgLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLR.UseCompatibleTextRendering = True
        '
        'MnuRepPR
        '
        Me.MnuRepPR.Controls.Add(Me.MnuRepLR)
        Me.MnuRepPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuRepPR.Location = New System.Drawing.Point(0, 172)
        Me.MnuRepPR.Name = "MnuRepPR"
        Me.MnuRepPR.Size = New System.Drawing.Size(208, 43)
        Me.MnuRepPR.TabIndex = 17
        '
        'MnuRepLR
        '
        Me.MnuRepLR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepLR.ForeColor = System.Drawing.Color.White
        Me.MnuRepLR.Image = CType(resources.GetObject("MnuRepLR.Image"), System.Drawing.Image)
        Me.MnuRepLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepLR.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepLR.Name = "MnuRepLR"
        Me.MnuRepLR.Size = New System.Drawing.Size(182, 36)
        Me.MnuRepLR.TabIndex = 5
        Me.MnuRepLR.Text = "Reportes"
        Me.MnuRepLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepLR.UseCompatibleTextRendering = True
        '
        'MnuProPR
        '
        Me.MnuProPR.Controls.Add(Me.MnuProLR)
        Me.MnuProPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProPR.Location = New System.Drawing.Point(0, 129)
        Me.MnuProPR.Name = "MnuProPR"
        Me.MnuProPR.Size = New System.Drawing.Size(208, 43)
        Me.MnuProPR.TabIndex = 16
        '
        'MnuProLR
        '
        Me.MnuProLR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProLR.ForeColor = System.Drawing.Color.White
        Me.MnuProLR.Image = CType(resources.GetObject("MnuProLR.Image"), System.Drawing.Image)
        Me.MnuProLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProLR.Location = New System.Drawing.Point(3, 4)
        Me.MnuProLR.Name = "MnuProLR"
        Me.MnuProLR.Size = New System.Drawing.Size(183, 36)
        Me.MnuProLR.TabIndex = 4
        Me.MnuProLR.Text = "Procesos"
        Me.MnuProLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProLR.UseCompatibleTextRendering = True
        '
        'MnuHerrPR
        '
        Me.MnuHerrPR.Controls.Add(Me.MnuHerrLR)
        Me.MnuHerrPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrPR.Location = New System.Drawing.Point(0, 86)
        Me.MnuHerrPR.Name = "MnuHerrPR"
        Me.MnuHerrPR.Size = New System.Drawing.Size(208, 43)
        Me.MnuHerrPR.TabIndex = 15
        '
        'MnuHerrLR
        '
        Me.MnuHerrLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLR.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLR.Image = CType(resources.GetObject("MnuHerrLR.Image"), System.Drawing.Image)
        Me.MnuHerrLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLR.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrLR.Name = "MnuHerrLR"
        Me.MnuHerrLR.Size = New System.Drawing.Size(210, 36)
        Me.MnuHerrLR.TabIndex = 3
        Me.MnuHerrLR.Text = "Herramientas"
        Me.MnuHerrLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLR.UseCompatibleTextRendering = True
        '
        'MnuConfPR
        '
        Me.MnuConfPR.Controls.Add(Me.MnuConfLR)
        Me.MnuConfPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfPR.Location = New System.Drawing.Point(0, 43)
        Me.MnuConfPR.Name = "MnuConfPR"
        Me.MnuConfPR.Size = New System.Drawing.Size(208, 43)
        Me.MnuConfPR.TabIndex = 14
        '
        'MnuConfLR
        '
        Me.MnuConfLR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfLR.ForeColor = System.Drawing.Color.White
        Me.MnuConfLR.Image = CType(resources.GetObject("MnuConfLR.Image"), System.Drawing.Image)
        Me.MnuConfLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfLR.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfLR.Name = "MnuConfLR"
        Me.MnuConfLR.Size = New System.Drawing.Size(215, 36)
        Me.MnuConfLR.TabIndex = 2
        Me.MnuConfLR.Text = "Configuraciòn"
        Me.MnuConfLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfLR.UseCompatibleTextRendering = True
        '
        'MnuCatPR
        '
        Me.MnuCatPR.Controls.Add(Me.MnuCatLR)
        Me.MnuCatPR.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPR.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPR.Name = "MnuCatPR"
        Me.MnuCatPR.Size = New System.Drawing.Size(208, 43)
        Me.MnuCatPR.TabIndex = 1
        '
        'MnuCatLR
        '
        Me.MnuCatLR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLR.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLR.ForeColor = System.Drawing.Color.White
        Me.MnuCatLR.Image = CType(resources.GetObject("MnuCatLR.Image"), System.Drawing.Image)
        Me.MnuCatLR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLR.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLR.Name = "MnuCatLR"
        Me.MnuCatLR.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatLR.TabIndex = 1
        Me.MnuCatLR.Text = "Catalogos"
        Me.MnuCatLR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLR.UseCompatibleTextRendering = True
        '
        'PMnuProg
        '
        Me.PMnuProg.BackColor = System.Drawing.Color.Transparent
        Me.PMnuProg.Controls.Add(Me.SubMnuComPProg)
        Me.PMnuProg.Controls.Add(Me.SubMnuRSPProg)
        Me.PMnuProg.Controls.Add(Me.MnuProgPProg)
        Me.PMnuProg.Controls.Add(Me.MnuRepPProg)
        Me.PMnuProg.Controls.Add(Me.MnuProPProg)
        Me.PMnuProg.Controls.Add(Me.MnuHerrPProg)
        Me.PMnuProg.Controls.Add(Me.MnuConfPProg)
        Me.PMnuProg.Controls.Add(Me.MnuCatPProg)
        Me.PMnuProg.Location = New System.Drawing.Point(3, 351)
        Me.PMnuProg.Name = "PMnuProg"
        Me.PMnuProg.Size = New System.Drawing.Size(208, 308)
        Me.PMnuProg.TabIndex = 8
        Me.PMnuProg.Visible = False
        '
        'SubMnuComPProg
        '
        Me.SubMnuComPProg.Controls.Add(Me.PictureBox12)
        Me.SubMnuComPProg.Controls.Add(Me.SubMnuComLProg)
        Me.SubMnuComPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuComPProg.Location = New System.Drawing.Point(0, 285)
        Me.SubMnuComPProg.Name = "SubMnuComPProg"
        Me.SubMnuComPProg.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuComPProg.TabIndex = 37
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 7
        Me.PictureBox12.TabStop = False
        '
        'SubMnuComLProg
        '
        Me.SubMnuComLProg.AutoSize = True
        Me.SubMnuComLProg.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuComLProg.ForeColor = System.Drawing.Color.White
        Me.SubMnuComLProg.Location = New System.Drawing.Point(72, 5)
        Me.SubMnuComLProg.Name = "SubMnuComLProg"
        Me.SubMnuComLProg.Size = New System.Drawing.Size(64, 17)
        Me.SubMnuComLProg.TabIndex = 2
        Me.SubMnuComLProg.Text = "Comedor"
        '
        'SubMnuRSPProg
        '
        Me.SubMnuRSPProg.Controls.Add(Me.PictureBox11)
        Me.SubMnuRSPProg.Controls.Add(Me.SubMnuRSLProg)
        Me.SubMnuRSPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuRSPProg.Location = New System.Drawing.Point(0, 258)
        Me.SubMnuRSPProg.Name = "SubMnuRSPProg"
        Me.SubMnuRSPProg.Size = New System.Drawing.Size(208, 27)
        Me.SubMnuRSPProg.TabIndex = 36
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 7
        Me.PictureBox11.TabStop = False
        '
        'SubMnuRSLProg
        '
        Me.SubMnuRSLProg.AutoSize = True
        Me.SubMnuRSLProg.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuRSLProg.ForeColor = System.Drawing.Color.White
        Me.SubMnuRSLProg.Location = New System.Drawing.Point(72, 7)
        Me.SubMnuRSLProg.Name = "SubMnuRSLProg"
        Me.SubMnuRSLProg.Size = New System.Drawing.Size(125, 17)
        Me.SubMnuRSLProg.TabIndex = 2
        Me.SubMnuRSLProg.Text = "Rondines Seguridad"
        '
        'MnuProgPProg
        '
        Me.MnuProgPProg.Controls.Add(Me.MnuProgLProg)
        Me.MnuProgPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProgPProg.Location = New System.Drawing.Point(0, 215)
        Me.MnuProgPProg.Name = "MnuProgPProg"
        Me.MnuProgPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuProgPProg.TabIndex = 18
        '
        'MnuProgLProg
        '
        Me.MnuProgLProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLProg.ForeColor = System.Drawing.Color.White
        Me.MnuProgLProg.Image = CType(resources.GetObject("MnuProgLProg.Image"), System.Drawing.Image)
        Me.MnuProgLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLProg.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgLProg.Name = "MnuProgLProg"
        Me.MnuProgLProg.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgLProg.TabIndex = 3
        Me.MnuProgLProg.Text = "Programas"
        Me.MnuProgLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLProg.UseCompatibleTextRendering = True
        '
        'MnuRepPProg
        '
        Me.MnuRepPProg.Controls.Add(Me.MnuRepLProg)
        Me.MnuRepPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuRepPProg.Location = New System.Drawing.Point(0, 172)
        Me.MnuRepPProg.Name = "MnuRepPProg"
        Me.MnuRepPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuRepPProg.TabIndex = 17
        '
        'MnuRepLProg
        '
        Me.MnuRepLProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepLProg.ForeColor = System.Drawing.Color.White
        Me.MnuRepLProg.Image = CType(resources.GetObject("MnuRepLProg.Image"), System.Drawing.Image)
        Me.MnuRepLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepLProg.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepLProg.Name = "MnuRepLProg"
        Me.MnuRepLProg.Size = New System.Drawing.Size(182, 36)
        Me.MnuRepLProg.TabIndex = 5
        Me.MnuRepLProg.Text = "Reportes"
        Me.MnuRepLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepLProg.UseCompatibleTextRendering = True
        '
        'MnuProPProg
        '
        Me.MnuProPProg.Controls.Add(Me.MnuProLProg)
        Me.MnuProPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProPProg.Location = New System.Drawing.Point(0, 129)
        Me.MnuProPProg.Name = "MnuProPProg"
        Me.MnuProPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuProPProg.TabIndex = 16
        '
        'MnuProLProg
        '
        Me.MnuProLProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProLProg.ForeColor = System.Drawing.Color.White
        Me.MnuProLProg.Image = CType(resources.GetObject("MnuProLProg.Image"), System.Drawing.Image)
        Me.MnuProLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProLProg.Location = New System.Drawing.Point(3, 4)
        Me.MnuProLProg.Name = "MnuProLProg"
        Me.MnuProLProg.Size = New System.Drawing.Size(183, 36)
        Me.MnuProLProg.TabIndex = 4
        Me.MnuProLProg.Text = "Procesos"
        Me.MnuProLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProLProg.UseCompatibleTextRendering = True
        '
        'MnuHerrPProg
        '
        Me.MnuHerrPProg.Controls.Add(Me.MnuHerrLProg)
        Me.MnuHerrPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrPProg.Location = New System.Drawing.Point(0, 86)
        Me.MnuHerrPProg.Name = "MnuHerrPProg"
        Me.MnuHerrPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuHerrPProg.TabIndex = 15
        '
        'MnuHerrLProg
        '
        Me.MnuHerrLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLProg.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLProg.Image = CType(resources.GetObject("MnuHerrLProg.Image"), System.Drawing.Image)
        Me.MnuHerrLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLProg.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrLProg.Name = "MnuHerrLProg"
        Me.MnuHerrLProg.Size = New System.Drawing.Size(210, 36)
        Me.MnuHerrLProg.TabIndex = 3
        Me.MnuHerrLProg.Text = "Herramientas"
        Me.MnuHerrLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLProg.UseCompatibleTextRendering = True
        '
        'MnuConfPProg
        '
        Me.MnuConfPProg.Controls.Add(Me.MnuConfLProg)
        Me.MnuConfPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfPProg.Location = New System.Drawing.Point(0, 43)
        Me.MnuConfPProg.Name = "MnuConfPProg"
        Me.MnuConfPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuConfPProg.TabIndex = 14
        '
        'MnuConfLProg
        '
        Me.MnuConfLProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfLProg.ForeColor = System.Drawing.Color.White
        Me.MnuConfLProg.Image = CType(resources.GetObject("MnuConfLProg.Image"), System.Drawing.Image)
        Me.MnuConfLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfLProg.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfLProg.Name = "MnuConfLProg"
        Me.MnuConfLProg.Size = New System.Drawing.Size(215, 36)
        Me.MnuConfLProg.TabIndex = 2
        Me.MnuConfLProg.Text = "Configuraciòn"
        Me.MnuConfLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfLProg.UseCompatibleTextRendering = True
        '
        'MnuCatPProg
        '
        Me.MnuCatPProg.Controls.Add(Me.MnuCatLProg)
        Me.MnuCatPProg.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPProg.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPProg.Name = "MnuCatPProg"
        Me.MnuCatPProg.Size = New System.Drawing.Size(208, 43)
        Me.MnuCatPProg.TabIndex = 1
        '
        'MnuCatLProg
        '
        Me.MnuCatLProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLProg.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLProg.ForeColor = System.Drawing.Color.White
        Me.MnuCatLProg.Image = CType(resources.GetObject("MnuCatLProg.Image"), System.Drawing.Image)
        Me.MnuCatLProg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLProg.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLProg.Name = "MnuCatLProg"
        Me.MnuCatLProg.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatLProg.TabIndex = 1
        Me.MnuCatLProg.Text = "Catalogos"
        Me.MnuCatLProg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLProg.UseCompatibleTextRendering = True
        '
        'PMnuPro
        '
        Me.PMnuPro.BackColor = System.Drawing.Color.Transparent
        Me.PMnuPro.Controls.Add(Me.Panel4)
        Me.PMnuPro.Controls.Add(Me.Panel1)
        Me.PMnuPro.Controls.Add(Me.Panel2)
        Me.PMnuPro.Controls.Add(Me.SubMnuEtiquetaPP)
        Me.PMnuPro.Controls.Add(Me.SubMnuMixPalPP)
        Me.PMnuPro.Controls.Add(Me.SubMnuReePalPP)
        Me.PMnuPro.Controls.Add(Me.SubMnuUbiPalPP)
        Me.PMnuPro.Controls.Add(Me.SubMnuArmPalPP)
        Me.PMnuPro.Controls.Add(Me.MnuProgPP)
        Me.PMnuPro.Controls.Add(Me.MnuRepPP)
        Me.PMnuPro.Controls.Add(Me.MnuProPP)
        Me.PMnuPro.Controls.Add(Me.MnuHerrPP)
        Me.PMnuPro.Controls.Add(Me.MnuConfPP)
        Me.PMnuPro.Controls.Add(Me.MnuCatPP)
        Me.PMnuPro.Location = New System.Drawing.Point(453, 24)
        Me.PMnuPro.Name = "PMnuPro"
        Me.PMnuPro.Size = New System.Drawing.Size(210, 475)
        Me.PMnuPro.TabIndex = 6
        Me.PMnuPro.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox40)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 361)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(210, 27)
        Me.Panel4.TabIndex = 33
        '
        'PictureBox40
        '
        Me.PictureBox40.Image = CType(resources.GetObject("PictureBox40.Image"), System.Drawing.Image)
        Me.PictureBox40.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox40.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox40.TabIndex = 6
        Me.PictureBox40.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(72, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Manifiesto Carga"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox37)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 334)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 27)
        Me.Panel1.TabIndex = 32
        '
        'PictureBox37
        '
        Me.PictureBox37.Image = CType(resources.GetObject("PictureBox37.Image"), System.Drawing.Image)
        Me.PictureBox37.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox37.TabIndex = 6
        Me.PictureBox37.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(73, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Producto Terminado"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox38)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 307)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 27)
        Me.Panel2.TabIndex = 31
        '
        'PictureBox38
        '
        Me.PictureBox38.Image = CType(resources.GetObject("PictureBox38.Image"), System.Drawing.Image)
        Me.PictureBox38.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox38.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox38.TabIndex = 6
        Me.PictureBox38.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(72, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Producción"
        '
        'SubMnuEtiquetaPP
        '
        Me.SubMnuEtiquetaPP.Controls.Add(Me.PictureBox5)
        Me.SubMnuEtiquetaPP.Controls.Add(Me.SubMnuEtiquetaLP)
        Me.SubMnuEtiquetaPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuEtiquetaPP.Location = New System.Drawing.Point(0, 280)
        Me.SubMnuEtiquetaPP.Name = "SubMnuEtiquetaPP"
        Me.SubMnuEtiquetaPP.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuEtiquetaPP.TabIndex = 30
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 6
        Me.PictureBox5.TabStop = False
        '
        'SubMnuEtiquetaLP
        '
        Me.SubMnuEtiquetaLP.AutoSize = True
        Me.SubMnuEtiquetaLP.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuEtiquetaLP.ForeColor = System.Drawing.Color.White
        Me.SubMnuEtiquetaLP.Location = New System.Drawing.Point(73, 7)
        Me.SubMnuEtiquetaLP.Name = "SubMnuEtiquetaLP"
        Me.SubMnuEtiquetaLP.Size = New System.Drawing.Size(74, 17)
        Me.SubMnuEtiquetaLP.TabIndex = 2
        Me.SubMnuEtiquetaLP.Text = "Destupado"
        '
        'SubMnuMixPalPP
        '
        Me.SubMnuMixPalPP.Controls.Add(Me.PictureBox4)
        Me.SubMnuMixPalPP.Controls.Add(Me.SubMnuMixPalLP)
        Me.SubMnuMixPalPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuMixPalPP.Location = New System.Drawing.Point(0, 253)
        Me.SubMnuMixPalPP.Name = "SubMnuMixPalPP"
        Me.SubMnuMixPalPP.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuMixPalPP.TabIndex = 29
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'SubMnuMixPalLP
        '
        Me.SubMnuMixPalLP.AutoSize = True
        Me.SubMnuMixPalLP.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuMixPalLP.ForeColor = System.Drawing.Color.White
        Me.SubMnuMixPalLP.Location = New System.Drawing.Point(72, 6)
        Me.SubMnuMixPalLP.Name = "SubMnuMixPalLP"
        Me.SubMnuMixPalLP.Size = New System.Drawing.Size(125, 17)
        Me.SubMnuMixPalLP.TabIndex = 2
        Me.SubMnuMixPalLP.Text = "Rec. y Lavado Fruta"
        '
        'SubMnuReePalPP
        '
        Me.SubMnuReePalPP.Controls.Add(Me.PictureBox3)
        Me.SubMnuReePalPP.Controls.Add(Me.SubMnuReePalLP)
        Me.SubMnuReePalPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuReePalPP.Location = New System.Drawing.Point(0, 226)
        Me.SubMnuReePalPP.Name = "SubMnuReePalPP"
        Me.SubMnuReePalPP.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuReePalPP.TabIndex = 28
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'SubMnuReePalLP
        '
        Me.SubMnuReePalLP.AutoSize = True
        Me.SubMnuReePalLP.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuReePalLP.ForeColor = System.Drawing.Color.White
        Me.SubMnuReePalLP.Location = New System.Drawing.Point(72, 5)
        Me.SubMnuReePalLP.Name = "SubMnuReePalLP"
        Me.SubMnuReePalLP.Size = New System.Drawing.Size(113, 17)
        Me.SubMnuReePalLP.TabIndex = 2
        Me.SubMnuReePalLP.Text = "Salidas Productos"
        '
        'SubMnuUbiPalPP
        '
        Me.SubMnuUbiPalPP.Controls.Add(Me.PictureBox2)
        Me.SubMnuUbiPalPP.Controls.Add(Me.SubMnuUbiPalLP)
        Me.SubMnuUbiPalPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuUbiPalPP.Location = New System.Drawing.Point(0, 199)
        Me.SubMnuUbiPalPP.Name = "SubMnuUbiPalPP"
        Me.SubMnuUbiPalPP.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuUbiPalPP.TabIndex = 27
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'SubMnuUbiPalLP
        '
        Me.SubMnuUbiPalLP.AutoSize = True
        Me.SubMnuUbiPalLP.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuUbiPalLP.ForeColor = System.Drawing.Color.White
        Me.SubMnuUbiPalLP.Location = New System.Drawing.Point(73, 6)
        Me.SubMnuUbiPalLP.Name = "SubMnuUbiPalLP"
        Me.SubMnuUbiPalLP.Size = New System.Drawing.Size(122, 17)
        Me.SubMnuUbiPalLP.TabIndex = 2
        Me.SubMnuUbiPalLP.Text = "Entradas Productos"
        '
        'SubMnuArmPalPP
        '
        Me.SubMnuArmPalPP.Controls.Add(Me.PictureBox1)
        Me.SubMnuArmPalPP.Controls.Add(Me.SubMnuArmPalLP)
        Me.SubMnuArmPalPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuArmPalPP.Location = New System.Drawing.Point(0, 172)
        Me.SubMnuArmPalPP.Name = "SubMnuArmPalPP"
        Me.SubMnuArmPalPP.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuArmPalPP.TabIndex = 26
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'SubMnuArmPalLP
        '
        Me.SubMnuArmPalLP.AutoSize = True
        Me.SubMnuArmPalLP.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuArmPalLP.ForeColor = System.Drawing.Color.White
        Me.SubMnuArmPalLP.Location = New System.Drawing.Point(73, 7)
        Me.SubMnuArmPalLP.Name = "SubMnuArmPalLP"
        Me.SubMnuArmPalLP.Size = New System.Drawing.Size(55, 17)
        Me.SubMnuArmPalLP.TabIndex = 2
        Me.SubMnuArmPalLP.Text = "Pedidos"
        '
        'MnuProgPP
        '
        Me.MnuProgPP.Controls.Add(Me.MnuProgLP)
        Me.MnuProgPP.Location = New System.Drawing.Point(-2, 432)
        Me.MnuProgPP.Name = "MnuProgPP"
        Me.MnuProgPP.Size = New System.Drawing.Size(212, 43)
        Me.MnuProgPP.TabIndex = 18
        '
        'MnuProgLP
        '
        Me.MnuProgLP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLP.ForeColor = System.Drawing.Color.White
        Me.MnuProgLP.Image = CType(resources.GetObject("MnuProgLP.Image"), System.Drawing.Image)
        Me.MnuProgLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLP.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgLP.Name = "MnuProgLP"
        Me.MnuProgLP.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgLP.TabIndex = 3
        Me.MnuProgLP.Text = "Programas"
        Me.MnuProgLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLP.UseCompatibleTextRendering = True
        '
        'MnuRepPP
        '
        Me.MnuRepPP.Controls.Add(Me.MnuRepLP)
        Me.MnuRepPP.Location = New System.Drawing.Point(-2, 388)
        Me.MnuRepPP.Name = "MnuRepPP"
        Me.MnuRepPP.Size = New System.Drawing.Size(212, 43)
        Me.MnuRepPP.TabIndex = 17
        '
        'MnuRepLP
        '
        Me.MnuRepLP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepLP.ForeColor = System.Drawing.Color.White
        Me.MnuRepLP.Image = CType(resources.GetObject("MnuRepLP.Image"), System.Drawing.Image)
        Me.MnuRepLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepLP.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepLP.Name = "MnuRepLP"
        Me.MnuRepLP.Size = New System.Drawing.Size(182, 36)
        Me.MnuRepLP.TabIndex = 5
        Me.MnuRepLP.Text = "Reportes"
        Me.MnuRepLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepLP.UseCompatibleTextRendering = True
        '
        'MnuProPP
        '
        Me.MnuProPP.Controls.Add(Me.MnuProLP)
        Me.MnuProPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuProPP.Location = New System.Drawing.Point(0, 129)
        Me.MnuProPP.Name = "MnuProPP"
        Me.MnuProPP.Size = New System.Drawing.Size(210, 43)
        Me.MnuProPP.TabIndex = 16
        '
        'MnuProLP
        '
        Me.MnuProLP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProLP.ForeColor = System.Drawing.Color.White
        Me.MnuProLP.Image = CType(resources.GetObject("MnuProLP.Image"), System.Drawing.Image)
        Me.MnuProLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProLP.Location = New System.Drawing.Point(3, 4)
        Me.MnuProLP.Name = "MnuProLP"
        Me.MnuProLP.Size = New System.Drawing.Size(183, 36)
        Me.MnuProLP.TabIndex = 4
        Me.MnuProLP.Text = "Procesos"
        Me.MnuProLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProLP.UseCompatibleTextRendering = True
        '
        'MnuHerrPP
        '
        Me.MnuHerrPP.Controls.Add(Me.MnuHerrLP)
        Me.MnuHerrPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrPP.Location = New System.Drawing.Point(0, 86)
        Me.MnuHerrPP.Name = "MnuHerrPP"
        Me.MnuHerrPP.Size = New System.Drawing.Size(210, 43)
        Me.MnuHerrPP.TabIndex = 15
        '
        'MnuHerrLP
        '
        Me.MnuHerrLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLP.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLP.Image = CType(resources.GetObject("MnuHerrLP.Image"), System.Drawing.Image)
        Me.MnuHerrLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLP.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrLP.Name = "MnuHerrLP"
        Me.MnuHerrLP.Size = New System.Drawing.Size(210, 36)
        Me.MnuHerrLP.TabIndex = 3
        Me.MnuHerrLP.Text = "Herramientas"
        Me.MnuHerrLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLP.UseCompatibleTextRendering = True
        '
        'MnuConfPP
        '
        Me.MnuConfPP.Controls.Add(Me.MnuConfLP)
        Me.MnuConfPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfPP.Location = New System.Drawing.Point(0, 43)
        Me.MnuConfPP.Name = "MnuConfPP"
        Me.MnuConfPP.Size = New System.Drawing.Size(210, 43)
        Me.MnuConfPP.TabIndex = 14
        '
        'MnuConfLP
        '
        Me.MnuConfLP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfLP.ForeColor = System.Drawing.Color.White
        Me.MnuConfLP.Image = CType(resources.GetObject("MnuConfLP.Image"), System.Drawing.Image)
        Me.MnuConfLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfLP.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfLP.Name = "MnuConfLP"
        Me.MnuConfLP.Size = New System.Drawing.Size(215, 36)
        Me.MnuConfLP.TabIndex = 2
        Me.MnuConfLP.Text = "Configuraciòn"
        Me.MnuConfLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfLP.UseCompatibleTextRendering = True
        '
        'MnuCatPP
        '
        Me.MnuCatPP.Controls.Add(Me.MnuCatLP)
        Me.MnuCatPP.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPP.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPP.Name = "MnuCatPP"
        Me.MnuCatPP.Size = New System.Drawing.Size(210, 43)
        Me.MnuCatPP.TabIndex = 1
        '
        'MnuCatLP
        '
        Me.MnuCatLP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLP.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLP.ForeColor = System.Drawing.Color.White
        Me.MnuCatLP.Image = CType(resources.GetObject("MnuCatLP.Image"), System.Drawing.Image)
        Me.MnuCatLP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLP.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLP.Name = "MnuCatLP"
        Me.MnuCatLP.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatLP.TabIndex = 1
        Me.MnuCatLP.Text = "Catalogos"
        Me.MnuCatLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLP.UseCompatibleTextRendering = True
        '
        'PMnuHerra
        '
        Me.PMnuHerra.BackColor = System.Drawing.Color.Transparent
        Me.PMnuHerra.Controls.Add(Me.SubMnuCompactPH)
        Me.PMnuHerra.Controls.Add(Me.SubMnuResbdPH)
        Me.PMnuHerra.Controls.Add(Me.SubMnuMigWebPH)
        Me.PMnuHerra.Controls.Add(Me.SubMnuMigSevPH)
        Me.PMnuHerra.Controls.Add(Me.MnuProgPH)
        Me.PMnuHerra.Controls.Add(Me.MnuReportsPH)
        Me.PMnuHerra.Controls.Add(Me.MnuProcPH)
        Me.PMnuHerra.Controls.Add(Me.MnuHerrPH)
        Me.PMnuHerra.Controls.Add(Me.MnuConfPH)
        Me.PMnuHerra.Controls.Add(Me.MnuCatPH)
        Me.PMnuHerra.Location = New System.Drawing.Point(881, 17)
        Me.PMnuHerra.Name = "PMnuHerra"
        Me.PMnuHerra.Size = New System.Drawing.Size(210, 368)
        Me.PMnuHerra.TabIndex = 5
        Me.PMnuHerra.Visible = False
        '
        'SubMnuCompactPH
        '
        Me.SubMnuCompactPH.Controls.Add(Me.PictureBox28)
        Me.SubMnuCompactPH.Controls.Add(Me.SubMnuCompactLH)
        Me.SubMnuCompactPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuCompactPH.Location = New System.Drawing.Point(0, 210)
        Me.SubMnuCompactPH.Name = "SubMnuCompactPH"
        Me.SubMnuCompactPH.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuCompactPH.TabIndex = 25
        '
        'PictureBox28
        '
        Me.PictureBox28.Image = CType(resources.GetObject("PictureBox28.Image"), System.Drawing.Image)
        Me.PictureBox28.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox28.TabIndex = 7
        Me.PictureBox28.TabStop = False
        '
        'SubMnuCompactLH
        '
        Me.SubMnuCompactLH.AutoSize = True
        Me.SubMnuCompactLH.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuCompactLH.ForeColor = System.Drawing.Color.White
        Me.SubMnuCompactLH.Location = New System.Drawing.Point(72, 6)
        Me.SubMnuCompactLH.Name = "SubMnuCompactLH"
        Me.SubMnuCompactLH.Size = New System.Drawing.Size(115, 17)
        Me.SubMnuCompactLH.TabIndex = 2
        Me.SubMnuCompactLH.Text = "Compactar Datos"
        '
        'SubMnuResbdPH
        '
        Me.SubMnuResbdPH.Controls.Add(Me.PictureBox27)
        Me.SubMnuResbdPH.Controls.Add(Me.SubMnuResbdLH)
        Me.SubMnuResbdPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuResbdPH.Location = New System.Drawing.Point(0, 183)
        Me.SubMnuResbdPH.Name = "SubMnuResbdPH"
        Me.SubMnuResbdPH.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuResbdPH.TabIndex = 24
        '
        'PictureBox27
        '
        Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
        Me.PictureBox27.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox27.TabIndex = 7
        Me.PictureBox27.TabStop = False
        '
        'SubMnuResbdLH
        '
        Me.SubMnuResbdLH.AutoSize = True
        Me.SubMnuResbdLH.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuResbdLH.ForeColor = System.Drawing.Color.White
        Me.SubMnuResbdLH.Location = New System.Drawing.Point(72, 5)
        Me.SubMnuResbdLH.Name = "SubMnuResbdLH"
        Me.SubMnuResbdLH.Size = New System.Drawing.Size(86, 17)
        Me.SubMnuResbdLH.TabIndex = 2
        Me.SubMnuResbdLH.Text = "Respaldar BD"
        '
        'SubMnuMigWebPH
        '
        Me.SubMnuMigWebPH.Controls.Add(Me.PictureBox26)
        Me.SubMnuMigWebPH.Controls.Add(Me.SubMnuMigWebLH)
        Me.SubMnuMigWebPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuMigWebPH.Location = New System.Drawing.Point(0, 156)
        Me.SubMnuMigWebPH.Name = "SubMnuMigWebPH"
        Me.SubMnuMigWebPH.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuMigWebPH.TabIndex = 23
        '
        'PictureBox26
        '
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox26.TabIndex = 7
        Me.PictureBox26.TabStop = False
        '
        'SubMnuMigWebLH
        '
        Me.SubMnuMigWebLH.AutoSize = True
        Me.SubMnuMigWebLH.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuMigWebLH.ForeColor = System.Drawing.Color.White
        Me.SubMnuMigWebLH.Location = New System.Drawing.Point(73, 6)
        Me.SubMnuMigWebLH.Name = "SubMnuMigWebLH"
        Me.SubMnuMigWebLH.Size = New System.Drawing.Size(118, 17)
        Me.SubMnuMigWebLH.TabIndex = 2
        Me.SubMnuMigWebLH.Text = "Migrar a Sitio Web"
        '
        'SubMnuMigSevPH
        '
        Me.SubMnuMigSevPH.Controls.Add(Me.PictureBox25)
        Me.SubMnuMigSevPH.Controls.Add(Me.SubMnuMigSevLH)
        Me.SubMnuMigSevPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuMigSevPH.Location = New System.Drawing.Point(0, 129)
        Me.SubMnuMigSevPH.Name = "SubMnuMigSevPH"
        Me.SubMnuMigSevPH.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuMigSevPH.TabIndex = 20
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox25.TabIndex = 7
        Me.PictureBox25.TabStop = False
        '
        'SubMnuMigSevLH
        '
        Me.SubMnuMigSevLH.AutoSize = True
        Me.SubMnuMigSevLH.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuMigSevLH.ForeColor = System.Drawing.Color.White
        Me.SubMnuMigSevLH.Location = New System.Drawing.Point(73, 7)
        Me.SubMnuMigSevLH.Name = "SubMnuMigSevLH"
        Me.SubMnuMigSevLH.Size = New System.Drawing.Size(110, 17)
        Me.SubMnuMigSevLH.TabIndex = 2
        Me.SubMnuMigSevLH.Text = "Migrar a Servidor"
        '
        'MnuProgPH
        '
        Me.MnuProgPH.Controls.Add(Me.MnuProgLH)
        Me.MnuProgPH.Location = New System.Drawing.Point(0, 325)
        Me.MnuProgPH.Name = "MnuProgPH"
        Me.MnuProgPH.Size = New System.Drawing.Size(212, 43)
        Me.MnuProgPH.TabIndex = 18
        '
        'MnuProgLH
        '
        Me.MnuProgLH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLH.ForeColor = System.Drawing.Color.White
        Me.MnuProgLH.Image = CType(resources.GetObject("MnuProgLH.Image"), System.Drawing.Image)
        Me.MnuProgLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLH.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgLH.Name = "MnuProgLH"
        Me.MnuProgLH.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgLH.TabIndex = 3
        Me.MnuProgLH.Text = "Programas"
        Me.MnuProgLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLH.UseCompatibleTextRendering = True
        '
        'MnuReportsPH
        '
        Me.MnuReportsPH.Controls.Add(Me.MnuReportsLH)
        Me.MnuReportsPH.Location = New System.Drawing.Point(0, 281)
        Me.MnuReportsPH.Name = "MnuReportsPH"
        Me.MnuReportsPH.Size = New System.Drawing.Size(212, 43)
        Me.MnuReportsPH.TabIndex = 17
        '
        'MnuReportsLH
        '
        Me.MnuReportsLH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuReportsLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuReportsLH.ForeColor = System.Drawing.Color.White
        Me.MnuReportsLH.Image = CType(resources.GetObject("MnuReportsLH.Image"), System.Drawing.Image)
        Me.MnuReportsLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuReportsLH.Location = New System.Drawing.Point(3, 3)
        Me.MnuReportsLH.Name = "MnuReportsLH"
        Me.MnuReportsLH.Size = New System.Drawing.Size(183, 37)
        Me.MnuReportsLH.TabIndex = 5
        Me.MnuReportsLH.Text = "Reportes"
        Me.MnuReportsLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuReportsLH.UseCompatibleTextRendering = True
        '
        'MnuProcPH
        '
        Me.MnuProcPH.Controls.Add(Me.MnuProcLH)
        Me.MnuProcPH.Location = New System.Drawing.Point(0, 238)
        Me.MnuProcPH.Name = "MnuProcPH"
        Me.MnuProcPH.Size = New System.Drawing.Size(212, 43)
        Me.MnuProcPH.TabIndex = 16
        '
        'MnuProcLH
        '
        Me.MnuProcLH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProcLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProcLH.ForeColor = System.Drawing.Color.White
        Me.MnuProcLH.Image = CType(resources.GetObject("MnuProcLH.Image"), System.Drawing.Image)
        Me.MnuProcLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProcLH.Location = New System.Drawing.Point(3, 4)
        Me.MnuProcLH.Name = "MnuProcLH"
        Me.MnuProcLH.Size = New System.Drawing.Size(183, 36)
        Me.MnuProcLH.TabIndex = 4
        Me.MnuProcLH.Text = "Procesos"
        Me.MnuProcLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProcLH.UseCompatibleTextRendering = True
        '
        'MnuHerrPH
        '
        Me.MnuHerrPH.Controls.Add(Me.MnuHerrLH)
        Me.MnuHerrPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuHerrPH.Location = New System.Drawing.Point(0, 86)
        Me.MnuHerrPH.Name = "MnuHerrPH"
        Me.MnuHerrPH.Size = New System.Drawing.Size(210, 43)
        Me.MnuHerrPH.TabIndex = 15
        '
        'MnuHerrLH
        '
        Me.MnuHerrLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLH.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLH.Image = CType(resources.GetObject("MnuHerrLH.Image"), System.Drawing.Image)
        Me.MnuHerrLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLH.Location = New System.Drawing.Point(3, 3)
        Me.MnuHerrLH.Name = "MnuHerrLH"
        Me.MnuHerrLH.Size = New System.Drawing.Size(207, 36)
        Me.MnuHerrLH.TabIndex = 3
        Me.MnuHerrLH.Text = "Herramientas"
        Me.MnuHerrLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLH.UseCompatibleTextRendering = True
        '
        'MnuConfPH
        '
        Me.MnuConfPH.Controls.Add(Me.MnuConfLH)
        Me.MnuConfPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConfPH.Location = New System.Drawing.Point(0, 43)
        Me.MnuConfPH.Name = "MnuConfPH"
        Me.MnuConfPH.Size = New System.Drawing.Size(210, 43)
        Me.MnuConfPH.TabIndex = 14
        '
        'MnuConfLH
        '
        Me.MnuConfLH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConfLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConfLH.ForeColor = System.Drawing.Color.White
        Me.MnuConfLH.Image = CType(resources.GetObject("MnuConfLH.Image"), System.Drawing.Image)
        Me.MnuConfLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConfLH.Location = New System.Drawing.Point(3, 2)
        Me.MnuConfLH.Name = "MnuConfLH"
        Me.MnuConfLH.Size = New System.Drawing.Size(215, 36)
        Me.MnuConfLH.TabIndex = 2
        Me.MnuConfLH.Text = "Configuraciòn"
        Me.MnuConfLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConfLH.UseCompatibleTextRendering = True
        '
        'MnuCatPH
        '
        Me.MnuCatPH.Controls.Add(Me.MnuCatLH)
        Me.MnuCatPH.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPH.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPH.Name = "MnuCatPH"
        Me.MnuCatPH.Size = New System.Drawing.Size(210, 43)
        Me.MnuCatPH.TabIndex = 1
        '
        'MnuCatLH
        '
        Me.MnuCatLH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLH.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLH.ForeColor = System.Drawing.Color.White
        Me.MnuCatLH.Image = CType(resources.GetObject("MnuCatLH.Image"), System.Drawing.Image)
        Me.MnuCatLH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLH.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLH.Name = "MnuCatLH"
        Me.MnuCatLH.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatLH.TabIndex = 1
        Me.MnuCatLH.Text = "Catalogos"
        Me.MnuCatLH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLH.UseCompatibleTextRendering = True
        '
        'PMnuConfig
        '
        Me.PMnuConfig.BackColor = System.Drawing.Color.Transparent
        Me.PMnuConfig.Controls.Add(Me.SubMnuProgPCFG)
        Me.PMnuConfig.Controls.Add(Me.SubMnuDepPCFG)
        Me.PMnuConfig.Controls.Add(Me.SubMnuPerfPCFG)
        Me.PMnuConfig.Controls.Add(Me.SubMnuUsuaPCFG)
        Me.PMnuConfig.Controls.Add(Me.MnuProgPCFC)
        Me.PMnuConfig.Controls.Add(Me.MnuRepPCFC)
        Me.PMnuConfig.Controls.Add(Me.MnuProPCFC)
        Me.PMnuConfig.Controls.Add(Me.MnuHerrPCFG)
        Me.PMnuConfig.Controls.Add(Me.MnuConPCFG)
        Me.PMnuConfig.Controls.Add(Me.MnuCatPCFG)
        Me.PMnuConfig.Location = New System.Drawing.Point(881, 390)
        Me.PMnuConfig.Name = "PMnuConfig"
        Me.PMnuConfig.Size = New System.Drawing.Size(210, 382)
        Me.PMnuConfig.TabIndex = 2
        Me.PMnuConfig.Visible = False
        '
        'SubMnuProgPCFG
        '
        Me.SubMnuProgPCFG.Controls.Add(Me.PictureBox32)
        Me.SubMnuProgPCFG.Controls.Add(Me.SubMnuProgLCFG)
        Me.SubMnuProgPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuProgPCFG.Location = New System.Drawing.Point(0, 167)
        Me.SubMnuProgPCFG.Name = "SubMnuProgPCFG"
        Me.SubMnuProgPCFG.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuProgPCFG.TabIndex = 22
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox32.TabIndex = 7
        Me.PictureBox32.TabStop = False
        '
        'SubMnuProgLCFG
        '
        Me.SubMnuProgLCFG.AutoSize = True
        Me.SubMnuProgLCFG.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuProgLCFG.ForeColor = System.Drawing.Color.White
        Me.SubMnuProgLCFG.Location = New System.Drawing.Point(72, 6)
        Me.SubMnuProgLCFG.Name = "SubMnuProgLCFG"
        Me.SubMnuProgLCFG.Size = New System.Drawing.Size(128, 17)
        Me.SubMnuProgLCFG.TabIndex = 2
        Me.SubMnuProgLCFG.Text = "Programas y Caract."
        '
        'SubMnuDepPCFG
        '
        Me.SubMnuDepPCFG.Controls.Add(Me.PictureBox31)
        Me.SubMnuDepPCFG.Controls.Add(Me.SubMnuDepLCFG)
        Me.SubMnuDepPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuDepPCFG.Location = New System.Drawing.Point(0, 140)
        Me.SubMnuDepPCFG.Name = "SubMnuDepPCFG"
        Me.SubMnuDepPCFG.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuDepPCFG.TabIndex = 21
        '
        'PictureBox31
        '
        Me.PictureBox31.Image = CType(resources.GetObject("PictureBox31.Image"), System.Drawing.Image)
        Me.PictureBox31.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox31.TabIndex = 7
        Me.PictureBox31.TabStop = False
        '
        'SubMnuDepLCFG
        '
        Me.SubMnuDepLCFG.AutoSize = True
        Me.SubMnuDepLCFG.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuDepLCFG.ForeColor = System.Drawing.Color.White
        Me.SubMnuDepLCFG.Location = New System.Drawing.Point(72, 5)
        Me.SubMnuDepLCFG.Name = "SubMnuDepLCFG"
        Me.SubMnuDepLCFG.Size = New System.Drawing.Size(102, 17)
        Me.SubMnuDepLCFG.TabIndex = 2
        Me.SubMnuDepLCFG.Text = "Departamentos"
        '
        'SubMnuPerfPCFG
        '
        Me.SubMnuPerfPCFG.Controls.Add(Me.PictureBox30)
        Me.SubMnuPerfPCFG.Controls.Add(Me.SubMnuPerfLCFG)
        Me.SubMnuPerfPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuPerfPCFG.Location = New System.Drawing.Point(0, 113)
        Me.SubMnuPerfPCFG.Name = "SubMnuPerfPCFG"
        Me.SubMnuPerfPCFG.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuPerfPCFG.TabIndex = 20
        '
        'PictureBox30
        '
        Me.PictureBox30.Image = CType(resources.GetObject("PictureBox30.Image"), System.Drawing.Image)
        Me.PictureBox30.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox30.TabIndex = 7
        Me.PictureBox30.TabStop = False
        '
        'SubMnuPerfLCFG
        '
        Me.SubMnuPerfLCFG.AutoSize = True
        Me.SubMnuPerfLCFG.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuPerfLCFG.ForeColor = System.Drawing.Color.White
        Me.SubMnuPerfLCFG.Location = New System.Drawing.Point(73, 6)
        Me.SubMnuPerfLCFG.Name = "SubMnuPerfLCFG"
        Me.SubMnuPerfLCFG.Size = New System.Drawing.Size(50, 17)
        Me.SubMnuPerfLCFG.TabIndex = 2
        Me.SubMnuPerfLCFG.Text = "Perfiles"
        '
        'SubMnuUsuaPCFG
        '
        Me.SubMnuUsuaPCFG.Controls.Add(Me.PictureBox29)
        Me.SubMnuUsuaPCFG.Controls.Add(Me.SubMnuUsuaLCFG)
        Me.SubMnuUsuaPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMnuUsuaPCFG.Location = New System.Drawing.Point(0, 86)
        Me.SubMnuUsuaPCFG.Name = "SubMnuUsuaPCFG"
        Me.SubMnuUsuaPCFG.Size = New System.Drawing.Size(210, 27)
        Me.SubMnuUsuaPCFG.TabIndex = 19
        '
        'PictureBox29
        '
        Me.PictureBox29.Image = CType(resources.GetObject("PictureBox29.Image"), System.Drawing.Image)
        Me.PictureBox29.Location = New System.Drawing.Point(37, 4)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(10, 20)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox29.TabIndex = 7
        Me.PictureBox29.TabStop = False
        '
        'SubMnuUsuaLCFG
        '
        Me.SubMnuUsuaLCFG.AutoSize = True
        Me.SubMnuUsuaLCFG.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubMnuUsuaLCFG.ForeColor = System.Drawing.Color.White
        Me.SubMnuUsuaLCFG.Location = New System.Drawing.Point(73, 7)
        Me.SubMnuUsuaLCFG.Name = "SubMnuUsuaLCFG"
        Me.SubMnuUsuaLCFG.Size = New System.Drawing.Size(56, 17)
        Me.SubMnuUsuaLCFG.TabIndex = 2
        Me.SubMnuUsuaLCFG.Text = "Usuarios"
        '
        'MnuProgPCFC
        '
        Me.MnuProgPCFC.Controls.Add(Me.MnuProgLCFC)
        Me.MnuProgPCFC.Location = New System.Drawing.Point(0, 324)
        Me.MnuProgPCFC.Name = "MnuProgPCFC"
        Me.MnuProgPCFC.Size = New System.Drawing.Size(280, 43)
        Me.MnuProgPCFC.TabIndex = 18
        '
        'MnuProgLCFC
        '
        Me.MnuProgLCFC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProgLCFC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProgLCFC.ForeColor = System.Drawing.Color.White
        Me.MnuProgLCFC.Image = CType(resources.GetObject("MnuProgLCFC.Image"), System.Drawing.Image)
        Me.MnuProgLCFC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProgLCFC.Location = New System.Drawing.Point(5, 1)
        Me.MnuProgLCFC.Name = "MnuProgLCFC"
        Me.MnuProgLCFC.Size = New System.Drawing.Size(191, 36)
        Me.MnuProgLCFC.TabIndex = 3
        Me.MnuProgLCFC.Text = "Programas"
        Me.MnuProgLCFC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProgLCFC.UseCompatibleTextRendering = True
        '
        'MnuRepPCFC
        '
        Me.MnuRepPCFC.Controls.Add(Me.MnuRepLCFC)
        Me.MnuRepPCFC.Location = New System.Drawing.Point(0, 281)
        Me.MnuRepPCFC.Name = "MnuRepPCFC"
        Me.MnuRepPCFC.Size = New System.Drawing.Size(284, 43)
        Me.MnuRepPCFC.TabIndex = 17
        '
        'MnuRepLCFC
        '
        Me.MnuRepLCFC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuRepLCFC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRepLCFC.ForeColor = System.Drawing.Color.White
        Me.MnuRepLCFC.Image = CType(resources.GetObject("MnuRepLCFC.Image"), System.Drawing.Image)
        Me.MnuRepLCFC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuRepLCFC.Location = New System.Drawing.Point(3, 3)
        Me.MnuRepLCFC.Name = "MnuRepLCFC"
        Me.MnuRepLCFC.Size = New System.Drawing.Size(182, 36)
        Me.MnuRepLCFC.TabIndex = 5
        Me.MnuRepLCFC.Text = "Reportes"
        Me.MnuRepLCFC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuRepLCFC.UseCompatibleTextRendering = True
        '
        'MnuProPCFC
        '
        Me.MnuProPCFC.Controls.Add(Me.MnuProLCFC)
        Me.MnuProPCFC.Location = New System.Drawing.Point(0, 238)
        Me.MnuProPCFC.Name = "MnuProPCFC"
        Me.MnuProPCFC.Size = New System.Drawing.Size(284, 43)
        Me.MnuProPCFC.TabIndex = 16
        '
        'MnuProLCFC
        '
        Me.MnuProLCFC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuProLCFC.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuProLCFC.ForeColor = System.Drawing.Color.White
        Me.MnuProLCFC.Image = CType(resources.GetObject("MnuProLCFC.Image"), System.Drawing.Image)
        Me.MnuProLCFC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuProLCFC.Location = New System.Drawing.Point(3, 4)
        Me.MnuProLCFC.Name = "MnuProLCFC"
        Me.MnuProLCFC.Size = New System.Drawing.Size(183, 36)
        Me.MnuProLCFC.TabIndex = 4
        Me.MnuProLCFC.Text = "Procesos"
        Me.MnuProLCFC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuProLCFC.UseCompatibleTextRendering = True
        '
        'MnuHerrPCFG
        '
        Me.MnuHerrPCFG.Controls.Add(Me.MnuHerrLCFG)
        Me.MnuHerrPCFG.Location = New System.Drawing.Point(0, 194)
        Me.MnuHerrPCFG.Name = "MnuHerrPCFG"
        Me.MnuHerrPCFG.Size = New System.Drawing.Size(297, 43)
        Me.MnuHerrPCFG.TabIndex = 15
        '
        'MnuHerrLCFG
        '
        Me.MnuHerrLCFG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuHerrLCFG.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuHerrLCFG.ForeColor = System.Drawing.Color.White
        Me.MnuHerrLCFG.Image = CType(resources.GetObject("MnuHerrLCFG.Image"), System.Drawing.Image)
        Me.MnuHerrLCFG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuHerrLCFG.Location = New System.Drawing.Point(3, 4)
        Me.MnuHerrLCFG.Name = "MnuHerrLCFG"
        Me.MnuHerrLCFG.Size = New System.Drawing.Size(210, 36)
        Me.MnuHerrLCFG.TabIndex = 3
        Me.MnuHerrLCFG.Text = "Herramientas"
        Me.MnuHerrLCFG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuHerrLCFG.UseCompatibleTextRendering = True
        '
        'MnuConPCFG
        '
        Me.MnuConPCFG.Controls.Add(Me.MnuConLCFG)
        Me.MnuConPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuConPCFG.Location = New System.Drawing.Point(0, 43)
        Me.MnuConPCFG.Name = "MnuConPCFG"
        Me.MnuConPCFG.Size = New System.Drawing.Size(210, 43)
        Me.MnuConPCFG.TabIndex = 14
        '
        'MnuConLCFG
        '
        Me.MnuConLCFG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuConLCFG.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuConLCFG.ForeColor = System.Drawing.Color.White
        Me.MnuConLCFG.Image = CType(resources.GetObject("MnuConLCFG.Image"), System.Drawing.Image)
        Me.MnuConLCFG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuConLCFG.Location = New System.Drawing.Point(5, 3)
        Me.MnuConLCFG.Name = "MnuConLCFG"
        Me.MnuConLCFG.Size = New System.Drawing.Size(215, 36)
        Me.MnuConLCFG.TabIndex = 2
        Me.MnuConLCFG.Text = "Configuraciòn"
        Me.MnuConLCFG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuConLCFG.UseCompatibleTextRendering = True
        '
        'MnuCatPCFG
        '
        Me.MnuCatPCFG.Controls.Add(Me.MnuCatLCFG)
        Me.MnuCatPCFG.Dock = System.Windows.Forms.DockStyle.Top
        Me.MnuCatPCFG.Location = New System.Drawing.Point(0, 0)
        Me.MnuCatPCFG.Name = "MnuCatPCFG"
        Me.MnuCatPCFG.Size = New System.Drawing.Size(210, 43)
        Me.MnuCatPCFG.TabIndex = 1
        '
        'MnuCatLCFG
        '
        Me.MnuCatLCFG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuCatLCFG.Font = New System.Drawing.Font("Century Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuCatLCFG.ForeColor = System.Drawing.Color.White
        Me.MnuCatLCFG.Image = CType(resources.GetObject("MnuCatLCFG.Image"), System.Drawing.Image)
        Me.MnuCatLCFG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MnuCatLCFG.Location = New System.Drawing.Point(9, 4)
        Me.MnuCatLCFG.Name = "MnuCatLCFG"
        Me.MnuCatLCFG.Size = New System.Drawing.Size(177, 36)
        Me.MnuCatLCFG.TabIndex = 1
        Me.MnuCatLCFG.Text = "Catalogos"
        Me.MnuCatLCFG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MnuCatLCFG.UseCompatibleTextRendering = True
        '
        'PanelContenedor
        '
        Me.PanelContenedor.BackColor = System.Drawing.Color.White
        Me.PanelContenedor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelContenedor.Controls.Add(Me.PictureBox33)
        Me.PanelContenedor.Controls.Add(Me.lblFecha)
        Me.PanelContenedor.Controls.Add(Me.lblHora)
        Me.PanelContenedor.Controls.Add(Me.PictureBox36)
        Me.PanelContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenedor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelContenedor.Location = New System.Drawing.Point(208, 0)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Size = New System.Drawing.Size(1109, 761)
        Me.PanelContenedor.TabIndex = 2
        '
        'PictureBox33
        '
        Me.PictureBox33.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox33.Image = CType(resources.GetObject("PictureBox33.Image"), System.Drawing.Image)
        Me.PictureBox33.Location = New System.Drawing.Point(6, 10)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(35, 44)
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox33.TabIndex = 7
        Me.PictureBox33.TabStop = False
        '
        'lblFecha
        '
        Me.lblFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFecha.AutoSize = True
        Me.lblFecha.BackColor = System.Drawing.Color.Transparent
        Me.lblFecha.Font = New System.Drawing.Font("Century Gothic", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.DimGray
        Me.lblFecha.Location = New System.Drawing.Point(580, 709)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(121, 40)
        Me.lblFecha.TabIndex = 6
        Me.lblFecha.Text = "Fecha"
        '
        'lblHora
        '
        Me.lblHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHora.AutoSize = True
        Me.lblHora.BackColor = System.Drawing.Color.Transparent
        Me.lblHora.Font = New System.Drawing.Font("Century Gothic", 90.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblHora.Location = New System.Drawing.Point(563, 584)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(409, 142)
        Me.lblHora.TabIndex = 5
        Me.lblHora.Text = "HORA"
        '
        'PictureBox36
        '
        Me.PictureBox36.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox36.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox36.Image = CType(resources.GetObject("PictureBox36.Image"), System.Drawing.Image)
        Me.PictureBox36.Location = New System.Drawing.Point(304, 138)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(488, 240)
        Me.PictureBox36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox36.TabIndex = 0
        Me.PictureBox36.TabStop = False
        '
        'MnuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1317, 761)
        Me.Controls.Add(Me.PanelContenedor)
        Me.Controls.Add(Me.PanelIzquierdo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "MnuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelIzquierdo.ResumeLayout(False)
        Me.PanelIzquierdo.PerformLayout()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PMnuPrincipal.ResumeLayout(False)
        Me.MnuProgP.ResumeLayout(False)
        Me.MnuRepP.ResumeLayout(False)
        Me.MnuProP.ResumeLayout(False)
        Me.MnuHerrP.ResumeLayout(False)
        Me.MnuConfP.ResumeLayout(False)
        Me.MnuCatP.ResumeLayout(False)
        Me.PMnuCatalogos.ResumeLayout(False)
        Me.MnuProgPC.ResumeLayout(False)
        Me.MnuRepPC.ResumeLayout(False)
        Me.MnuProPC.ResumeLayout(False)
        Me.MnuHerrPC.ResumeLayout(False)
        Me.MnuConfigPC.ResumeLayout(False)
        Me.STrabajadoresCatalogoPanel.ResumeLayout(False)
        Me.STrabajadoresCatalogoPanel.PerformLayout()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SUnidadMedidaCatalogoPanel.ResumeLayout(False)
        Me.SUnidadMedidaCatalogoPanel.PerformLayout()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SAlmacenesCatalogoPanel.ResumeLayout(False)
        Me.SAlmacenesCatalogoPanel.PerformLayout()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SProductosCatalogoPanel.ResumeLayout(False)
        Me.SProductosCatalogoPanel.PerformLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SFormulasCatalogoPanel.ResumeLayout(False)
        Me.SFormulasCatalogoPanel.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPresentacionesCatalogoPanel.ResumeLayout(False)
        Me.SPresentacionesCatalogoPanel.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.STransportistasCatalogoPanel.ResumeLayout(False)
        Me.STransportistasCatalogoPanel.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SProveedoresCatalogoPanel.ResumeLayout(False)
        Me.SProveedoresCatalogoPanel.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SClienteCatalogoPanel.ResumeLayout(False)
        Me.SClienteCatalogoPanel.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuCatPC.ResumeLayout(False)
        Me.PMnuReports.ResumeLayout(False)
        Me.SubMnuSegPR.ResumeLayout(False)
        Me.SubMnuSegPR.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuAlmPR.ResumeLayout(False)
        Me.SubMnuAlmPR.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuComprasPR.ResumeLayout(False)
        Me.SubMnuComprasPR.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuRecFruPR.ResumeLayout(False)
        Me.SubMnuRecFruPR.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuProgPR.ResumeLayout(False)
        Me.SubMnuProgPR.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuProgPR.ResumeLayout(False)
        Me.MnuRepPR.ResumeLayout(False)
        Me.MnuProPR.ResumeLayout(False)
        Me.MnuHerrPR.ResumeLayout(False)
        Me.MnuConfPR.ResumeLayout(False)
        Me.MnuCatPR.ResumeLayout(False)
        Me.PMnuProg.ResumeLayout(False)
        Me.SubMnuComPProg.ResumeLayout(False)
        Me.SubMnuComPProg.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuRSPProg.ResumeLayout(False)
        Me.SubMnuRSPProg.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuProgPProg.ResumeLayout(False)
        Me.MnuRepPProg.ResumeLayout(False)
        Me.MnuProPProg.ResumeLayout(False)
        Me.MnuHerrPProg.ResumeLayout(False)
        Me.MnuConfPProg.ResumeLayout(False)
        Me.MnuCatPProg.ResumeLayout(False)
        Me.PMnuPro.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuEtiquetaPP.ResumeLayout(False)
        Me.SubMnuEtiquetaPP.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuMixPalPP.ResumeLayout(False)
        Me.SubMnuMixPalPP.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuReePalPP.ResumeLayout(False)
        Me.SubMnuReePalPP.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuUbiPalPP.ResumeLayout(False)
        Me.SubMnuUbiPalPP.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuArmPalPP.ResumeLayout(False)
        Me.SubMnuArmPalPP.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuProgPP.ResumeLayout(False)
        Me.MnuRepPP.ResumeLayout(False)
        Me.MnuProPP.ResumeLayout(False)
        Me.MnuHerrPP.ResumeLayout(False)
        Me.MnuConfPP.ResumeLayout(False)
        Me.MnuCatPP.ResumeLayout(False)
        Me.PMnuHerra.ResumeLayout(False)
        Me.SubMnuCompactPH.ResumeLayout(False)
        Me.SubMnuCompactPH.PerformLayout()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuResbdPH.ResumeLayout(False)
        Me.SubMnuResbdPH.PerformLayout()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuMigWebPH.ResumeLayout(False)
        Me.SubMnuMigWebPH.PerformLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuMigSevPH.ResumeLayout(False)
        Me.SubMnuMigSevPH.PerformLayout()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuProgPH.ResumeLayout(False)
        Me.MnuReportsPH.ResumeLayout(False)
        Me.MnuProcPH.ResumeLayout(False)
        Me.MnuHerrPH.ResumeLayout(False)
        Me.MnuConfPH.ResumeLayout(False)
        Me.MnuCatPH.ResumeLayout(False)
        Me.PMnuConfig.ResumeLayout(False)
        Me.SubMnuProgPCFG.ResumeLayout(False)
        Me.SubMnuProgPCFG.PerformLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuDepPCFG.ResumeLayout(False)
        Me.SubMnuDepPCFG.PerformLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuPerfPCFG.ResumeLayout(False)
        Me.SubMnuPerfPCFG.PerformLayout()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMnuUsuaPCFG.ResumeLayout(False)
        Me.SubMnuUsuaPCFG.PerformLayout()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuProgPCFC.ResumeLayout(False)
        Me.MnuRepPCFC.ResumeLayout(False)
        Me.MnuProPCFC.ResumeLayout(False)
        Me.MnuHerrPCFG.ResumeLayout(False)
        Me.MnuConPCFG.ResumeLayout(False)
        Me.MnuCatPCFG.ResumeLayout(False)
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelContenedor.PerformLayout()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
