Partial Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    Friend WithEvents Alarma As System.Windows.Forms.Timer
    Friend WithEvents Contenedor As System.Windows.Forms.TabControl
    Friend WithEvents TbVisPendientes As System.Windows.Forms.TabPage
    Friend WithEvents Btn1Rep As System.Windows.Forms.Button
    Friend WithEvents Btn1AccT As System.Windows.Forms.Button
    Friend WithEvents Btn1VisC As System.Windows.Forms.Button
    Friend WithEvents Btn1VisP As System.Windows.Forms.Button
    Friend WithEvents LFecha As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LHora As System.Windows.Forms.Label
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnRegSalida As System.Windows.Forms.Button
    Friend WithEvents BtnRegEntrada As System.Windows.Forms.Button
    Friend WithEvents Opcion2 As System.Windows.Forms.RadioButton
    Friend WithEvents Opcion1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents Datos_Visitas As System.Windows.Forms.DataGridView
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TbVisConcluidas As System.Windows.Forms.TabPage
    Friend WithEvents Visitas_Concluidas As System.Windows.Forms.DataGridView
    Friend WithEvents Btn2VisP As System.Windows.Forms.Button
    Friend WithEvents Btn2Rep As System.Windows.Forms.Button
    Friend WithEvents Btn2AccT As System.Windows.Forms.Button
    Friend WithEvents Btn2VisC As System.Windows.Forms.Button
    Friend WithEvents LFecha1 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TbVisAcceso As System.Windows.Forms.TabPage
    Friend WithEvents Acceso_Trabajadores As System.Windows.Forms.DataGridView
    Friend WithEvents Btn3Rep As System.Windows.Forms.Button
    Friend WithEvents Btn3AccT As System.Windows.Forms.Button
    Friend WithEvents Btn3VisC As System.Windows.Forms.Button
    Friend WithEvents Btn3VisP As System.Windows.Forms.Button
    Friend WithEvents LFecha2 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape6 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TbVisReportes As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnRptes As System.Windows.Forms.Button
    Friend WithEvents BtnExpExcel As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DtFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DtFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Datos_Reporte As System.Windows.Forms.DataGridView
    Friend WithEvents OpReporte2 As System.Windows.Forms.RadioButton
    Friend WithEvents OpReporte1 As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Alarma = New System.Windows.Forms.Timer(Me.components)
        Me.Contenedor = New System.Windows.Forms.TabControl()
        Me.TbVisPendientes = New System.Windows.Forms.TabPage()
        Me.LFecha = New System.Windows.Forms.Label()
        Me.Btn1VisP = New System.Windows.Forms.Button()
        Me.Btn1VisC = New System.Windows.Forms.Button()
        Me.Btn1AccT = New System.Windows.Forms.Button()
        Me.Btn1Rep = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LHora = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtBuscar = New System.Windows.Forms.TextBox()
        Me.Opcion1 = New System.Windows.Forms.RadioButton()
        Me.Opcion2 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Datos_Visitas = New System.Windows.Forms.DataGridView()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnRegEntrada = New System.Windows.Forms.Button()
        Me.BtnRegSalida = New System.Windows.Forms.Button()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.TbVisConcluidas = New System.Windows.Forms.TabPage()
        Me.LFecha1 = New System.Windows.Forms.Label()
        Me.Btn2VisP = New System.Windows.Forms.Button()
        Me.Btn2VisC = New System.Windows.Forms.Button()
        Me.Btn2AccT = New System.Windows.Forms.Button()
        Me.Btn2Rep = New System.Windows.Forms.Button()
        Me.Visitas_Concluidas = New System.Windows.Forms.DataGridView()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.TbVisAcceso = New System.Windows.Forms.TabPage()
        Me.LFecha2 = New System.Windows.Forms.Label()
        Me.Btn3VisP = New System.Windows.Forms.Button()
        Me.Btn3VisC = New System.Windows.Forms.Button()
        Me.Btn3AccT = New System.Windows.Forms.Button()
        Me.Btn3Rep = New System.Windows.Forms.Button()
        Me.Acceso_Trabajadores = New System.Windows.Forms.DataGridView()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.TbVisReportes = New System.Windows.Forms.TabPage()
        Me.LFecha3 = New System.Windows.Forms.Label()
        Me.Btn4VisP = New System.Windows.Forms.Button()
        Me.Btn4VisC = New System.Windows.Forms.Button()
        Me.Btn4AccT = New System.Windows.Forms.Button()
        Me.Btn4Rep = New System.Windows.Forms.Button()
        Me.OpReporte1 = New System.Windows.Forms.RadioButton()
        Me.TxtDepartamento = New System.Windows.Forms.TextBox()
        Me.BtnConsDepartamento = New System.Windows.Forms.Button()
        Me.OpReporte2 = New System.Windows.Forms.RadioButton()
        Me.OpReporte3 = New System.Windows.Forms.RadioButton()
        Me.TxtTrabajador = New System.Windows.Forms.TextBox()
        Me.BtnConsTrabajador = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DtFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DtFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Datos_Reporte = New System.Windows.Forms.DataGridView()
        Me.BtnExpExcel = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnRptes = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        CType(Me.Datos_Visitas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Visitas_Concluidas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Acceso_Trabajadores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datos_Reporte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Alarma.Enabled = True
        Me.Alarma.Interval = 1000
        Me.Contenedor.Name = "Contenedor"
        Me.Contenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.Contenedor)
        Me.TbVisPendientes.Name = "TbVisPendientes"
        Me.TbVisPendientes.Text = "VISITAS PENDIENTES"
        Me.TbVisPendientes.UseVisualStyleBackColor = True
        Me.Contenedor.Controls.Add(Me.TbVisPendientes)
        Me.LFecha.Name = "LFecha"
        Me.LFecha.Location = New System.Drawing.Point(180, 12)
        Me.LFecha.Size = New System.Drawing.Size(400, 13)
        Me.LFecha.Text = ""
        Me.LFecha.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.LFecha)
        Me.Btn1VisP.Name = "Btn1VisP"
        Me.Btn1VisP.Location = New System.Drawing.Point(10, 45)
        Me.Btn1VisP.Size = New System.Drawing.Size(150, 40)
        Me.Btn1VisP.Text = "Visitas Pendientes"
        Me.TbVisPendientes.Controls.Add(Me.Btn1VisP)
        Me.Btn1VisC.Name = "Btn1VisC"
        Me.Btn1VisC.Location = New System.Drawing.Point(10, 95)
        Me.Btn1VisC.Size = New System.Drawing.Size(150, 40)
        Me.Btn1VisC.Text = "Visitas Concluidas"
        Me.TbVisPendientes.Controls.Add(Me.Btn1VisC)
        Me.Btn1AccT.Name = "Btn1AccT"
        Me.Btn1AccT.Location = New System.Drawing.Point(10, 145)
        Me.Btn1AccT.Size = New System.Drawing.Size(150, 40)
        Me.Btn1AccT.Text = "Acceso Trabajadores"
        Me.TbVisPendientes.Controls.Add(Me.Btn1AccT)
        Me.Btn1Rep.Name = "Btn1Rep"
        Me.Btn1Rep.Location = New System.Drawing.Point(10, 195)
        Me.Btn1Rep.Size = New System.Drawing.Size(150, 40)
        Me.Btn1Rep.Text = "Reportes"
        Me.TbVisPendientes.Controls.Add(Me.Btn1Rep)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(620, 12)
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.Text = "Hora:"
        Me.Label2.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.Label2)
        Me.LHora.Name = "LHora"
        Me.LHora.Location = New System.Drawing.Point(670, 12)
        Me.LHora.Size = New System.Drawing.Size(80, 13)
        Me.LHora.Text = ""
        Me.LHora.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.LHora)
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(180, 45)
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.Text = "Buscar:"
        Me.Label7.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.Label7)
        Me.TxtBuscar.Name = "TxtBuscar"
        Me.TxtBuscar.Location = New System.Drawing.Point(240, 42)
        Me.TxtBuscar.Size = New System.Drawing.Size(250, 20)
        Me.TbVisPendientes.Controls.Add(Me.TxtBuscar)
        Me.Opcion1.Name = "Opcion1"
        Me.Opcion1.Location = New System.Drawing.Point(500, 42)
        Me.Opcion1.Size = New System.Drawing.Size(70, 20)
        Me.Opcion1.Text = "Gafete"
        Me.Opcion1.Checked = True
        Me.TbVisPendientes.Controls.Add(Me.Opcion1)
        Me.Opcion2.Name = "Opcion2"
        Me.Opcion2.Location = New System.Drawing.Point(575, 42)
        Me.Opcion2.Size = New System.Drawing.Size(70, 20)
        Me.Opcion2.Text = "Nombre"
        Me.TbVisPendientes.Controls.Add(Me.Opcion2)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(180, 75)
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.Text = "Visitas:"
        Me.Label4.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.Label4)
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(250, 75)
        Me.Label6.Size = New System.Drawing.Size(250, 13)
        Me.Label6.Text = "F3 / F4 Visitantes frecuentes"
        Me.Label6.AutoSize = True
        Me.TbVisPendientes.Controls.Add(Me.Label6)
        Me.Datos_Visitas.Name = "Datos_Visitas"
        Me.Datos_Visitas.Location = New System.Drawing.Point(180, 95)
        Me.Datos_Visitas.Size = New System.Drawing.Size(700, 400)
        Me.Datos_Visitas.AllowUserToAddRows = False
        Me.Datos_Visitas.ReadOnly = True
        Me.Datos_Visitas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TbVisPendientes.Controls.Add(Me.Datos_Visitas)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Location = New System.Drawing.Point(180, 505)
        Me.BtnNuevo.Size = New System.Drawing.Size(110, 30)
        Me.BtnNuevo.Text = "Nuevo"
        Me.TbVisPendientes.Controls.Add(Me.BtnNuevo)
        Me.BtnRegEntrada.Name = "BtnRegEntrada"
        Me.BtnRegEntrada.Location = New System.Drawing.Point(300, 505)
        Me.BtnRegEntrada.Size = New System.Drawing.Size(110, 30)
        Me.BtnRegEntrada.Text = "Registrar Entrada"
        Me.TbVisPendientes.Controls.Add(Me.BtnRegEntrada)
        Me.BtnRegSalida.Name = "BtnRegSalida"
        Me.BtnRegSalida.Location = New System.Drawing.Point(420, 505)
        Me.BtnRegSalida.Size = New System.Drawing.Size(110, 30)
        Me.BtnRegSalida.Text = "Registrar Salida"
        Me.TbVisPendientes.Controls.Add(Me.BtnRegSalida)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbVisPendientes.Controls.Add(Me.ShapeContainer2)
        Me.RectangleShape1.Location = New System.Drawing.Point(5, 40)
        Me.RectangleShape1.Size = New System.Drawing.Size(160, 210)
        Me.RectangleShape1.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape1.Parent = Me.ShapeContainer2
        Me.RectangleShape2.Location = New System.Drawing.Point(176, 89)
        Me.RectangleShape2.Size = New System.Drawing.Size(710, 410)
        Me.RectangleShape2.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape2.Parent = Me.ShapeContainer2
        Me.RectangleShape3.Location = New System.Drawing.Point(177, 90)
        Me.RectangleShape3.Size = New System.Drawing.Size(710, 410)
        Me.RectangleShape3.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape3.Parent = Me.ShapeContainer2
        Me.RectangleShape4.Location = New System.Drawing.Point(178, 91)
        Me.RectangleShape4.Size = New System.Drawing.Size(710, 410)
        Me.RectangleShape4.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape4.Parent = Me.ShapeContainer2
        Me.TbVisConcluidas.Name = "TbVisConcluidas"
        Me.TbVisConcluidas.Text = "VISITAS CONCLUIDAS"
        Me.TbVisConcluidas.UseVisualStyleBackColor = True
        Me.Contenedor.Controls.Add(Me.TbVisConcluidas)
        Me.LFecha1.Name = "LFecha1"
        Me.LFecha1.Location = New System.Drawing.Point(180, 12)
        Me.LFecha1.Size = New System.Drawing.Size(400, 13)
        Me.LFecha1.Text = ""
        Me.LFecha1.AutoSize = True
        Me.TbVisConcluidas.Controls.Add(Me.LFecha1)
        Me.Btn2VisP.Name = "Btn2VisP"
        Me.Btn2VisP.Location = New System.Drawing.Point(10, 45)
        Me.Btn2VisP.Size = New System.Drawing.Size(150, 40)
        Me.Btn2VisP.Text = "Visitas Pendientes"
        Me.TbVisConcluidas.Controls.Add(Me.Btn2VisP)
        Me.Btn2VisC.Name = "Btn2VisC"
        Me.Btn2VisC.Location = New System.Drawing.Point(10, 95)
        Me.Btn2VisC.Size = New System.Drawing.Size(150, 40)
        Me.Btn2VisC.Text = "Visitas Concluidas"
        Me.TbVisConcluidas.Controls.Add(Me.Btn2VisC)
        Me.Btn2AccT.Name = "Btn2AccT"
        Me.Btn2AccT.Location = New System.Drawing.Point(10, 145)
        Me.Btn2AccT.Size = New System.Drawing.Size(150, 40)
        Me.Btn2AccT.Text = "Acceso Trabajadores"
        Me.TbVisConcluidas.Controls.Add(Me.Btn2AccT)
        Me.Btn2Rep.Name = "Btn2Rep"
        Me.Btn2Rep.Location = New System.Drawing.Point(10, 195)
        Me.Btn2Rep.Size = New System.Drawing.Size(150, 40)
        Me.Btn2Rep.Text = "Reportes"
        Me.TbVisConcluidas.Controls.Add(Me.Btn2Rep)
        Me.Visitas_Concluidas.Name = "Visitas_Concluidas"
        Me.Visitas_Concluidas.Location = New System.Drawing.Point(180, 45)
        Me.Visitas_Concluidas.Size = New System.Drawing.Size(700, 490)
        Me.Visitas_Concluidas.AllowUserToAddRows = False
        Me.Visitas_Concluidas.ReadOnly = True
        Me.Visitas_Concluidas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TbVisConcluidas.Controls.Add(Me.Visitas_Concluidas)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbVisConcluidas.Controls.Add(Me.ShapeContainer1)
        Me.RectangleShape5.Location = New System.Drawing.Point(5, 40)
        Me.RectangleShape5.Size = New System.Drawing.Size(160, 210)
        Me.RectangleShape5.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape5.Parent = Me.ShapeContainer1
        Me.TbVisAcceso.Name = "TbVisAcceso"
        Me.TbVisAcceso.Text = "ACCESO TRABAJADORES"
        Me.TbVisAcceso.UseVisualStyleBackColor = True
        Me.Contenedor.Controls.Add(Me.TbVisAcceso)
        Me.LFecha2.Name = "LFecha2"
        Me.LFecha2.Location = New System.Drawing.Point(180, 12)
        Me.LFecha2.Size = New System.Drawing.Size(400, 13)
        Me.LFecha2.Text = ""
        Me.LFecha2.AutoSize = True
        Me.TbVisAcceso.Controls.Add(Me.LFecha2)
        Me.Btn3VisP.Name = "Btn3VisP"
        Me.Btn3VisP.Location = New System.Drawing.Point(10, 45)
        Me.Btn3VisP.Size = New System.Drawing.Size(150, 40)
        Me.Btn3VisP.Text = "Visitas Pendientes"
        Me.TbVisAcceso.Controls.Add(Me.Btn3VisP)
        Me.Btn3VisC.Name = "Btn3VisC"
        Me.Btn3VisC.Location = New System.Drawing.Point(10, 95)
        Me.Btn3VisC.Size = New System.Drawing.Size(150, 40)
        Me.Btn3VisC.Text = "Visitas Concluidas"
        Me.TbVisAcceso.Controls.Add(Me.Btn3VisC)
        Me.Btn3AccT.Name = "Btn3AccT"
        Me.Btn3AccT.Location = New System.Drawing.Point(10, 145)
        Me.Btn3AccT.Size = New System.Drawing.Size(150, 40)
        Me.Btn3AccT.Text = "Acceso Trabajadores"
        Me.TbVisAcceso.Controls.Add(Me.Btn3AccT)
        Me.Btn3Rep.Name = "Btn3Rep"
        Me.Btn3Rep.Location = New System.Drawing.Point(10, 195)
        Me.Btn3Rep.Size = New System.Drawing.Size(150, 40)
        Me.Btn3Rep.Text = "Reportes"
        Me.TbVisAcceso.Controls.Add(Me.Btn3Rep)
        Me.Acceso_Trabajadores.Name = "Acceso_Trabajadores"
        Me.Acceso_Trabajadores.Location = New System.Drawing.Point(180, 45)
        Me.Acceso_Trabajadores.Size = New System.Drawing.Size(700, 490)
        Me.Acceso_Trabajadores.AllowUserToAddRows = False
        Me.Acceso_Trabajadores.ReadOnly = True
        Me.Acceso_Trabajadores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TbVisAcceso.Controls.Add(Me.Acceso_Trabajadores)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbVisAcceso.Controls.Add(Me.ShapeContainer3)
        Me.RectangleShape6.Location = New System.Drawing.Point(5, 40)
        Me.RectangleShape6.Size = New System.Drawing.Size(160, 210)
        Me.RectangleShape6.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape6.Parent = Me.ShapeContainer3
        Me.TbVisReportes.Name = "TbVisReportes"
        Me.TbVisReportes.Text = "REPORTES"
        Me.TbVisReportes.UseVisualStyleBackColor = True
        Me.Contenedor.Controls.Add(Me.TbVisReportes)
        Me.LFecha3.Name = "LFecha3"
        Me.LFecha3.Location = New System.Drawing.Point(180, 12)
        Me.LFecha3.Size = New System.Drawing.Size(400, 13)
        Me.LFecha3.Text = ""
        Me.LFecha3.AutoSize = True
        Me.TbVisReportes.Controls.Add(Me.LFecha3)
        Me.Btn4VisP.Name = "Btn4VisP"
        Me.Btn4VisP.Location = New System.Drawing.Point(10, 45)
        Me.Btn4VisP.Size = New System.Drawing.Size(150, 40)
        Me.Btn4VisP.Text = "Visitas Pendientes"
        Me.TbVisReportes.Controls.Add(Me.Btn4VisP)
        Me.Btn4VisC.Name = "Btn4VisC"
        Me.Btn4VisC.Location = New System.Drawing.Point(10, 95)
        Me.Btn4VisC.Size = New System.Drawing.Size(150, 40)
        Me.Btn4VisC.Text = "Visitas Concluidas"
        Me.TbVisReportes.Controls.Add(Me.Btn4VisC)
        Me.Btn4AccT.Name = "Btn4AccT"
        Me.Btn4AccT.Location = New System.Drawing.Point(10, 145)
        Me.Btn4AccT.Size = New System.Drawing.Size(150, 40)
        Me.Btn4AccT.Text = "Acceso Trabajadores"
        Me.TbVisReportes.Controls.Add(Me.Btn4AccT)
        Me.Btn4Rep.Name = "Btn4Rep"
        Me.Btn4Rep.Location = New System.Drawing.Point(10, 195)
        Me.Btn4Rep.Size = New System.Drawing.Size(150, 40)
        Me.Btn4Rep.Text = "Reportes"
        Me.TbVisReportes.Controls.Add(Me.Btn4Rep)
        Me.OpReporte1.Name = "OpReporte1"
        Me.OpReporte1.Location = New System.Drawing.Point(180, 15)
        Me.OpReporte1.Size = New System.Drawing.Size(120, 20)
        Me.OpReporte1.Text = "Por departamento"
        Me.TbVisReportes.Controls.Add(Me.OpReporte1)
        Me.TxtDepartamento.Name = "TxtDepartamento"
        Me.TxtDepartamento.Location = New System.Drawing.Point(305, 15)
        Me.TxtDepartamento.Size = New System.Drawing.Size(200, 20)
        Me.TbVisReportes.Controls.Add(Me.TxtDepartamento)
        Me.BtnConsDepartamento.Name = "BtnConsDepartamento"
        Me.BtnConsDepartamento.Location = New System.Drawing.Point(510, 13)
        Me.BtnConsDepartamento.Size = New System.Drawing.Size(35, 24)
        Me.BtnConsDepartamento.Text = "..."
        Me.TbVisReportes.Controls.Add(Me.BtnConsDepartamento)
        Me.OpReporte2.Name = "OpReporte2"
        Me.OpReporte2.Location = New System.Drawing.Point(180, 42)
        Me.OpReporte2.Size = New System.Drawing.Size(120, 20)
        Me.OpReporte2.Text = "Semana actual"
        Me.TbVisReportes.Controls.Add(Me.OpReporte2)
        Me.OpReporte3.Name = "OpReporte3"
        Me.OpReporte3.Location = New System.Drawing.Point(180, 69)
        Me.OpReporte3.Size = New System.Drawing.Size(120, 20)
        Me.OpReporte3.Text = "Por trabajador"
        Me.TbVisReportes.Controls.Add(Me.OpReporte3)
        Me.TxtTrabajador.Name = "TxtTrabajador"
        Me.TxtTrabajador.Location = New System.Drawing.Point(305, 69)
        Me.TxtTrabajador.Size = New System.Drawing.Size(200, 20)
        Me.TbVisReportes.Controls.Add(Me.TxtTrabajador)
        Me.BtnConsTrabajador.Name = "BtnConsTrabajador"
        Me.BtnConsTrabajador.Location = New System.Drawing.Point(510, 67)
        Me.BtnConsTrabajador.Size = New System.Drawing.Size(35, 24)
        Me.BtnConsTrabajador.Text = "..."
        Me.TbVisReportes.Controls.Add(Me.BtnConsTrabajador)
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(560, 18)
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.Text = "Del:"
        Me.Label8.AutoSize = True
        Me.TbVisReportes.Controls.Add(Me.Label8)
        Me.DtFechaInicio.Name = "DtFechaInicio"
        Me.DtFechaInicio.Location = New System.Drawing.Point(600, 15)
        Me.DtFechaInicio.Size = New System.Drawing.Size(110, 20)
        Me.DtFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TbVisReportes.Controls.Add(Me.DtFechaInicio)
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(560, 45)
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.Text = "Al:"
        Me.Label9.AutoSize = True
        Me.TbVisReportes.Controls.Add(Me.Label9)
        Me.DtFechaFin.Name = "DtFechaFin"
        Me.DtFechaFin.Location = New System.Drawing.Point(600, 42)
        Me.DtFechaFin.Size = New System.Drawing.Size(110, 20)
        Me.DtFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TbVisReportes.Controls.Add(Me.DtFechaFin)
        Me.Datos_Reporte.Name = "Datos_Reporte"
        Me.Datos_Reporte.Location = New System.Drawing.Point(180, 100)
        Me.Datos_Reporte.Size = New System.Drawing.Size(700, 395)
        Me.Datos_Reporte.AllowUserToAddRows = False
        Me.Datos_Reporte.ReadOnly = True
        Me.Datos_Reporte.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TbVisReportes.Controls.Add(Me.Datos_Reporte)
        Me.BtnExpExcel.Name = "BtnExpExcel"
        Me.BtnExpExcel.Location = New System.Drawing.Point(180, 505)
        Me.BtnExpExcel.Size = New System.Drawing.Size(110, 30)
        Me.BtnExpExcel.Text = "Exportar Excel"
        Me.TbVisReportes.Controls.Add(Me.BtnExpExcel)
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(300, 505)
        Me.Button3.Size = New System.Drawing.Size(110, 30)
        Me.Button3.Text = "Acceso a Excel"
        Me.TbVisReportes.Controls.Add(Me.Button3)
        Me.BtnRptes.Name = "BtnRptes"
        Me.BtnRptes.Location = New System.Drawing.Point(420, 505)
        Me.BtnRptes.Size = New System.Drawing.Size(110, 30)
        Me.BtnRptes.Text = "Reportes"
        Me.TbVisReportes.Controls.Add(Me.BtnRptes)
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(540, 505)
        Me.Button1.Size = New System.Drawing.Size(110, 30)
        Me.Button1.Text = "Button1"
        Me.TbVisReportes.Controls.Add(Me.Button1)
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(660, 505)
        Me.Button2.Size = New System.Drawing.Size(110, 30)
        Me.Button2.Text = "Button2"
        Me.TbVisReportes.Controls.Add(Me.Button2)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbVisReportes.Controls.Add(Me.ShapeContainer4)
        Me.RectangleShape7.Location = New System.Drawing.Point(5, 40)
        Me.RectangleShape7.Size = New System.Drawing.Size(160, 210)
        Me.RectangleShape7.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape7.Parent = Me.ShapeContainer4
        CType(Me.Datos_Visitas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Visitas_Concluidas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Acceso_Trabajadores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datos_Reporte, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'Visitas_Actuales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.KeyPreview = True
        Me.Name = "Visitas_Actuales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ACCESO Y VISITAS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
