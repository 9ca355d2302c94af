Partial Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDescuentosDestupado))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtVerde = New System.Windows.Forms.TextBox()
        Me.TxtBasura = New System.Windows.Forms.TextBox()
        Me.TxtDesecho = New System.Windows.Forms.TextBox()
        Me.LblLote = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.TxtTFVerdeU = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtMuestra = New System.Windows.Forms.TextBox()
        Me.txtDif = New System.Windows.Forms.TextBox()
        Me.TxtMaduro = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtDevFMProduccion = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtDevFMPlaneacion = New System.Windows.Forms.TextBox()
        Me.TxtDevFMPlaneacionKG = New System.Windows.Forms.TextBox()
        Me.TxtDevFMProduccionKG = New System.Windows.Forms.TextBox()
        Me.TxtMaduroKG = New System.Windows.Forms.TextBox()
        Me.txtDifKG = New System.Windows.Forms.TextBox()
        Me.TxtMuestraKG = New System.Windows.Forms.TextBox()
        Me.TxtTFVerdeUKG = New System.Windows.Forms.TextBox()
        Me.TxtVerdeKG = New System.Windows.Forms.TextBox()
        Me.TxtDesechoKG = New System.Windows.Forms.TextBox()
        Me.TxtTotalKG = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Datos_Desechos = New System.Windows.Forms.DataGridView()
        Me.BtnQuitarLote = New System.Windows.Forms.Button()
        Me.BtmAgregarLote = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtCantDesecho = New System.Windows.Forms.TextBox()
        Me.CmbTDesecho = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Datos_Devoluciones = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LblTDevolucion = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Txtcantidaddev = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmbTDevolucion = New System.Windows.Forms.ComboBox()
        Me.TxtBasuraKG = New System.Windows.Forms.TextBox()
        Me.LblIdReciba = New System.Windows.Forms.Label()
        Me.TxtVerdeSumKG = New System.Windows.Forms.TextBox()
        Me.TxtVerdeSum = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtDesechoTupoKG = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TxtDesechoTupo = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Datos_Desechos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Datos_Devoluciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(21, 245)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 14)
        Me.Label25.TabIndex = 1313
        Me.Label25.Text = "DEV. F. VERDE"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(21, 190)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 14)
        Me.Label24.TabIndex = 1312
        Me.Label24.Text = "D. PRODUCCION"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(24, 158)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 14)
        Me.Label23.TabIndex = 1311
        Me.Label23.Text = "D. DESTUPADO"
        '
        'TxtVerde
        '
        Me.TxtVerde.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtVerde.Location = New System.Drawing.Point(251, 241)
        Me.TxtVerde.Name = "TxtVerde"
        Me.TxtVerde.ReadOnly = True
        Me.TxtVerde.Size = New System.Drawing.Size(78, 21)
        Me.TxtVerde.TabIndex = 1305
        Me.TxtVerde.TabStop = False
        Me.TxtVerde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtBasura
        '
        Me.TxtBasura.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtBasura.Location = New System.Drawing.Point(251, 186)
        Me.TxtBasura.Name = "TxtBasura"
        Me.TxtBasura.ReadOnly = True
        Me.TxtBasura.Size = New System.Drawing.Size(78, 21)
        Me.TxtBasura.TabIndex = 1304
        Me.TxtBasura.TabStop = False
        Me.TxtBasura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDesecho
        '
        Me.TxtDesecho.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDesecho.Location = New System.Drawing.Point(252, 154)
        Me.TxtDesecho.Name = "TxtDesecho"
        Me.TxtDesecho.ReadOnly = True
        Me.TxtDesecho.Size = New System.Drawing.Size(77, 21)
        Me.TxtDesecho.TabIndex = 1303
        Me.TxtDesecho.TabStop = False
        Me.TxtDesecho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblLote
        '
        Me.LblLote.AutoSize = True
        Me.LblLote.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblLote.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLote.ForeColor = System.Drawing.Color.Black
        Me.LblLote.Location = New System.Drawing.Point(161, 10)
        Me.LblLote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblLote.Name = "LblLote"
        Me.LblLote.Size = New System.Drawing.Size(13, 18)
        Me.LblLote.TabIndex = 1301
        Me.LblLote.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(24, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 14)
        Me.Label13.TabIndex = 1300
        Me.Label13.Text = "LOTE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtTotal
        '
        Me.TxtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTotal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTotal.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(251, 390)
        Me.TxtTotal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(78, 22)
        Me.TxtTotal.TabIndex = 1298
        Me.TxtTotal.TabStop = False
        Me.TxtTotal.Text = "0"
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.Location = New System.Drawing.Point(20, 385)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(104, 14)
        Me.Label28.TabIndex = 1299
        Me.Label28.Text = "TOTAL F. MADURA"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(24, 101)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 14)
        Me.Label33.TabIndex = 1297
        Me.Label33.Text = "MADURO"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(233, 475)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(109, 31)
        Me.BtnCancelar.TabIndex = 7
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        Me.BtnCancelar.Visible = False
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(112, 475)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(115, 31)
        Me.BtnAceptar.TabIndex = 6
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        Me.BtnAceptar.Visible = False
        '
        'TxtTFVerdeU
        '
        Me.TxtTFVerdeU.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtTFVerdeU.Location = New System.Drawing.Point(251, 435)
        Me.TxtTFVerdeU.Name = "TxtTFVerdeU"
        Me.TxtTFVerdeU.ReadOnly = True
        Me.TxtTFVerdeU.Size = New System.Drawing.Size(78, 21)
        Me.TxtTFVerdeU.TabIndex = 1316
        Me.TxtTFVerdeU.TabStop = False
        Me.TxtTFVerdeU.Text = "0"
        Me.TxtTFVerdeU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(20, 399)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 14)
        Me.Label2.TabIndex = 1318
        Me.Label2.Text = "UTILIZADA"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(20, 442)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 14)
        Me.Label1.TabIndex = 1320
        Me.Label1.Text = "UTILIZADA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(20, 427)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 14)
        Me.Label3.TabIndex = 1319
        Me.Label3.Text = "TOTAL F. VERDE"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 14)
        Me.Label5.TabIndex = 1321
        Me.Label5.Text = "PERDIDA PESO"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 354)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 14)
        Me.Label7.TabIndex = 1323
        Me.Label7.Text = "DESECHO CALIDAD"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtMuestra
        '
        Me.TxtMuestra.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMuestra.Location = New System.Drawing.Point(251, 350)
        Me.TxtMuestra.Name = "TxtMuestra"
        Me.TxtMuestra.ReadOnly = True
        Me.TxtMuestra.Size = New System.Drawing.Size(78, 21)
        Me.TxtMuestra.TabIndex = 1324
        Me.TxtMuestra.TabStop = False
        Me.TxtMuestra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDif
        '
        Me.txtDif.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtDif.Location = New System.Drawing.Point(252, 125)
        Me.txtDif.Name = "txtDif"
        Me.txtDif.ReadOnly = True
        Me.txtDif.Size = New System.Drawing.Size(78, 21)
        Me.txtDif.TabIndex = 1325
        Me.txtDif.TabStop = False
        Me.txtDif.Text = "0"
        Me.txtDif.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtMaduro
        '
        Me.TxtMaduro.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMaduro.Location = New System.Drawing.Point(252, 98)
        Me.TxtMaduro.Name = "TxtMaduro"
        Me.TxtMaduro.ReadOnly = True
        Me.TxtMaduro.Size = New System.Drawing.Size(78, 21)
        Me.TxtMaduro.TabIndex = 1326
        Me.TxtMaduro.TabStop = False
        Me.TxtMaduro.Text = "0"
        Me.TxtMaduro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(21, 282)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 14)
        Me.Label4.TabIndex = 1328
        Me.Label4.Text = "DEV. F. M. PRODUCCION"
        '
        'TxtDevFMProduccion
        '
        Me.TxtDevFMProduccion.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDevFMProduccion.Location = New System.Drawing.Point(251, 278)
        Me.TxtDevFMProduccion.Name = "TxtDevFMProduccion"
        Me.TxtDevFMProduccion.ReadOnly = True
        Me.TxtDevFMProduccion.Size = New System.Drawing.Size(78, 21)
        Me.TxtDevFMProduccion.TabIndex = 1327
        Me.TxtDevFMProduccion.TabStop = False
        Me.TxtDevFMProduccion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(22, 318)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 14)
        Me.Label6.TabIndex = 1330
        Me.Label6.Text = "DEV. F. M. PLANEACION"
        '
        'TxtDevFMPlaneacion
        '
        Me.TxtDevFMPlaneacion.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDevFMPlaneacion.Location = New System.Drawing.Point(252, 314)
        Me.TxtDevFMPlaneacion.Name = "TxtDevFMPlaneacion"
        Me.TxtDevFMPlaneacion.ReadOnly = True
        Me.TxtDevFMPlaneacion.Size = New System.Drawing.Size(78, 21)
        Me.TxtDevFMPlaneacion.TabIndex = 1329
        Me.TxtDevFMPlaneacion.TabStop = False
        Me.TxtDevFMPlaneacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDevFMPlaneacionKG
        '
        Me.TxtDevFMPlaneacionKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDevFMPlaneacionKG.Location = New System.Drawing.Point(164, 314)
        Me.TxtDevFMPlaneacionKG.Name = "TxtDevFMPlaneacionKG"
        Me.TxtDevFMPlaneacionKG.ReadOnly = True
        Me.TxtDevFMPlaneacionKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtDevFMPlaneacionKG.TabIndex = 4
        Me.TxtDevFMPlaneacionKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDevFMProduccionKG
        '
        Me.TxtDevFMProduccionKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDevFMProduccionKG.Location = New System.Drawing.Point(163, 278)
        Me.TxtDevFMProduccionKG.Name = "TxtDevFMProduccionKG"
        Me.TxtDevFMProduccionKG.ReadOnly = True
        Me.TxtDevFMProduccionKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtDevFMProduccionKG.TabIndex = 3
        Me.TxtDevFMProduccionKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtMaduroKG
        '
        Me.TxtMaduroKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMaduroKG.Location = New System.Drawing.Point(164, 98)
        Me.TxtMaduroKG.Name = "TxtMaduroKG"
        Me.TxtMaduroKG.ReadOnly = True
        Me.TxtMaduroKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtMaduroKG.TabIndex = 1338
        Me.TxtMaduroKG.TabStop = False
        Me.TxtMaduroKG.Text = "0"
        Me.TxtMaduroKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDifKG
        '
        Me.txtDifKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtDifKG.Location = New System.Drawing.Point(164, 125)
        Me.txtDifKG.Name = "txtDifKG"
        Me.txtDifKG.ReadOnly = True
        Me.txtDifKG.Size = New System.Drawing.Size(78, 21)
        Me.txtDifKG.TabIndex = 1337
        Me.txtDifKG.TabStop = False
        Me.txtDifKG.Text = "0"
        Me.txtDifKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtMuestraKG
        '
        Me.TxtMuestraKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtMuestraKG.Location = New System.Drawing.Point(163, 350)
        Me.TxtMuestraKG.Name = "TxtMuestraKG"
        Me.TxtMuestraKG.ReadOnly = True
        Me.TxtMuestraKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtMuestraKG.TabIndex = 5
        Me.TxtMuestraKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTFVerdeUKG
        '
        Me.TxtTFVerdeUKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtTFVerdeUKG.Location = New System.Drawing.Point(163, 435)
        Me.TxtTFVerdeUKG.Name = "TxtTFVerdeUKG"
        Me.TxtTFVerdeUKG.ReadOnly = True
        Me.TxtTFVerdeUKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtTFVerdeUKG.TabIndex = 1335
        Me.TxtTFVerdeUKG.TabStop = False
        Me.TxtTFVerdeUKG.Text = "0"
        Me.TxtTFVerdeUKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtVerdeKG
        '
        Me.TxtVerdeKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtVerdeKG.Location = New System.Drawing.Point(163, 241)
        Me.TxtVerdeKG.Name = "TxtVerdeKG"
        Me.TxtVerdeKG.ReadOnly = True
        Me.TxtVerdeKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtVerdeKG.TabIndex = 2
        Me.TxtVerdeKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDesechoKG
        '
        Me.TxtDesechoKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDesechoKG.Location = New System.Drawing.Point(164, 154)
        Me.TxtDesechoKG.Name = "TxtDesechoKG"
        Me.TxtDesechoKG.ReadOnly = True
        Me.TxtDesechoKG.Size = New System.Drawing.Size(77, 21)
        Me.TxtDesechoKG.TabIndex = 0
        Me.TxtDesechoKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTotalKG
        '
        Me.TxtTotalKG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTotalKG.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTotalKG.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotalKG.Location = New System.Drawing.Point(163, 390)
        Me.TxtTotalKG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TxtTotalKG.Name = "TxtTotalKG"
        Me.TxtTotalKG.ReadOnly = True
        Me.TxtTotalKG.Size = New System.Drawing.Size(78, 22)
        Me.TxtTotalKG.TabIndex = 1331
        Me.TxtTotalKG.TabStop = False
        Me.TxtTotalKG.Text = "0"
        Me.TxtTotalKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(199, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 14)
        Me.Label8.TabIndex = 1339
        Me.Label8.Text = "KG"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(289, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 14)
        Me.Label9.TabIndex = 1340
        Me.Label9.Text = "LB"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Datos_Desechos)
        Me.GroupBox1.Controls.Add(Me.BtnQuitarLote)
        Me.GroupBox1.Controls.Add(Me.BtmAgregarLote)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TxtCantDesecho)
        Me.GroupBox1.Controls.Add(Me.CmbTDesecho)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.Location = New System.Drawing.Point(409, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 211)
        Me.GroupBox1.TabIndex = 1343
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Desechos"
        Me.GroupBox1.UseCompatibleTextRendering = True
        '
        'Datos_Desechos
        '
        Me.Datos_Desechos.AllowUserToAddRows = False
        Me.Datos_Desechos.AllowUserToDeleteRows = False
        Me.Datos_Desechos.AllowUserToResizeRows = False
        Me.Datos_Desechos.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.Datos_Desechos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Datos_Desechos.DefaultCellStyle = DataGridViewCellStyle1
        Me.Datos_Desechos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Desechos.Location = New System.Drawing.Point(6, 55)
        Me.Datos_Desechos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Desechos.MultiSelect = False
        Me.Datos_Desechos.Name = "Datos_Desechos"
        Me.Datos_Desechos.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datos_Desechos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datos_Desechos.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Datos_Desechos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Datos_Desechos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Desechos.Size = New System.Drawing.Size(473, 145)
        Me.Datos_Desechos.StandardTab = True
        Me.Datos_Desechos.TabIndex = 1353
        Me.Datos_Desechos.TabStop = False
        '
        'BtnQuitarLote
        '
        Me.BtnQuitarLote.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnQuitarLote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarLote.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarLote.Image = CType(resources.GetObject("BtnQuitarLote.Image"), System.Drawing.Image)
        Me.BtnQuitarLote.Location = New System.Drawing.Point(445, 21)
        Me.BtnQuitarLote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnQuitarLote.Name = "BtnQuitarLote"
        Me.BtnQuitarLote.Size = New System.Drawing.Size(32, 34)
        Me.BtnQuitarLote.TabIndex = 1349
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
        Me.BtmAgregarLote.Location = New System.Drawing.Point(412, 21)
        Me.BtmAgregarLote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtmAgregarLote.Name = "BtmAgregarLote"
        Me.BtmAgregarLote.Size = New System.Drawing.Size(32, 34)
        Me.BtmAgregarLote.TabIndex = 1348
        Me.BtmAgregarLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtmAgregarLote.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(309, 10)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 14)
        Me.Label11.TabIndex = 1346
        Me.Label11.Text = "Kgs"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(21, 31)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 14)
        Me.Label10.TabIndex = 1345
        Me.Label10.Text = "Tipo Desecho"
        '
        'TxtCantDesecho
        '
        Me.TxtCantDesecho.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtCantDesecho.Location = New System.Drawing.Point(299, 27)
        Me.TxtCantDesecho.Name = "TxtCantDesecho"
        Me.TxtCantDesecho.Size = New System.Drawing.Size(52, 21)
        Me.TxtCantDesecho.TabIndex = 1344
        Me.TxtCantDesecho.Text = "0"
        Me.TxtCantDesecho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmbTDesecho
        '
        Me.CmbTDesecho.FormattingEnabled = True
        Me.CmbTDesecho.Items.AddRange(New Object() {"D. DESTUPADO", "D. FRUTA VERDE", "D. FRUTA MANCHADA", "D. CALIDAD", "D. TUPO"})
        Me.CmbTDesecho.Location = New System.Drawing.Point(110, 25)
        Me.CmbTDesecho.Name = "CmbTDesecho"
        Me.CmbTDesecho.Size = New System.Drawing.Size(164, 27)
        Me.CmbTDesecho.TabIndex = 1343
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Datos_Devoluciones)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.LblTDevolucion)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Txtcantidaddev)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.CmbTDevolucion)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(409, 221)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(494, 220)
        Me.GroupBox2.TabIndex = 1344
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Devoluciones"
        '
        'Datos_Devoluciones
        '
        Me.Datos_Devoluciones.AllowUserToAddRows = False
        Me.Datos_Devoluciones.AllowUserToDeleteRows = False
        Me.Datos_Devoluciones.AllowUserToResizeRows = False
        Me.Datos_Devoluciones.BackgroundColor = System.Drawing.SystemColors.ControlDark
        Me.Datos_Devoluciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Datos_Devoluciones.DefaultCellStyle = DataGridViewCellStyle4
        Me.Datos_Devoluciones.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Devoluciones.Location = New System.Drawing.Point(6, 75)
        Me.Datos_Devoluciones.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Devoluciones.MultiSelect = False
        Me.Datos_Devoluciones.Name = "Datos_Devoluciones"
        Me.Datos_Devoluciones.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datos_Devoluciones.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datos_Devoluciones.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.Datos_Devoluciones.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Datos_Devoluciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Devoluciones.Size = New System.Drawing.Size(473, 145)
        Me.Datos_Devoluciones.StandardTab = True
        Me.Datos_Devoluciones.TabIndex = 1352
        Me.Datos_Devoluciones.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(445, 26)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 34)
        Me.Button1.TabIndex = 1351
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(412, 26)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 34)
        Me.Button2.TabIndex = 1350
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'LblTDevolucion
        '
        Me.LblTDevolucion.AutoSize = True
        Me.LblTDevolucion.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblTDevolucion.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTDevolucion.ForeColor = System.Drawing.Color.Black
        Me.LblTDevolucion.Location = New System.Drawing.Point(274, 39)
        Me.LblTDevolucion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTDevolucion.Name = "LblTDevolucion"
        Me.LblTDevolucion.Size = New System.Drawing.Size(13, 18)
        Me.LblTDevolucion.TabIndex = 1349
        Me.LblTDevolucion.Text = "-"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(190, 27)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 14)
        Me.Label15.TabIndex = 1348
        Me.Label15.Text = "Kgs"
        '
        'Txtcantidaddev
        '
        Me.Txtcantidaddev.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Txtcantidaddev.Location = New System.Drawing.Point(193, 41)
        Me.Txtcantidaddev.Name = "Txtcantidaddev"
        Me.Txtcantidaddev.Size = New System.Drawing.Size(52, 21)
        Me.Txtcantidaddev.TabIndex = 1347
        Me.Txtcantidaddev.Text = "0"
        Me.Txtcantidaddev.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(9, 24)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 14)
        Me.Label14.TabIndex = 1346
        Me.Label14.Text = "Tipo Devolucion"
        '
        'CmbTDevolucion
        '
        Me.CmbTDevolucion.FormattingEnabled = True
        Me.CmbTDevolucion.Items.AddRange(New Object() {"DEV. F. VERDE", "DEV. F. M. PRODUCCION", "DEV. F. M. PLANEACION"})
        Me.CmbTDevolucion.Location = New System.Drawing.Point(6, 41)
        Me.CmbTDevolucion.Name = "CmbTDevolucion"
        Me.CmbTDevolucion.Size = New System.Drawing.Size(164, 27)
        Me.CmbTDevolucion.TabIndex = 1344
        '
        'TxtBasuraKG
        '
        Me.TxtBasuraKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtBasuraKG.Location = New System.Drawing.Point(163, 186)
        Me.TxtBasuraKG.Name = "TxtBasuraKG"
        Me.TxtBasuraKG.ReadOnly = True
        Me.TxtBasuraKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtBasuraKG.TabIndex = 1
        Me.TxtBasuraKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblIdReciba
        '
        Me.LblIdReciba.AutoSize = True
        Me.LblIdReciba.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.LblIdReciba.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIdReciba.ForeColor = System.Drawing.Color.Black
        Me.LblIdReciba.Location = New System.Drawing.Point(261, 8)
        Me.LblIdReciba.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblIdReciba.Name = "LblIdReciba"
        Me.LblIdReciba.Size = New System.Drawing.Size(13, 18)
        Me.LblIdReciba.TabIndex = 1345
        Me.LblIdReciba.Text = "-"
        Me.LblIdReciba.Visible = False
        '
        'TxtVerdeSumKG
        '
        Me.TxtVerdeSumKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtVerdeSumKG.Location = New System.Drawing.Point(164, 69)
        Me.TxtVerdeSumKG.Name = "TxtVerdeSumKG"
        Me.TxtVerdeSumKG.ReadOnly = True
        Me.TxtVerdeSumKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtVerdeSumKG.TabIndex = 1348
        Me.TxtVerdeSumKG.TabStop = False
        Me.TxtVerdeSumKG.Text = "0"
        Me.TxtVerdeSumKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtVerdeSum
        '
        Me.TxtVerdeSum.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtVerdeSum.Location = New System.Drawing.Point(252, 69)
        Me.TxtVerdeSum.Name = "TxtVerdeSum"
        Me.TxtVerdeSum.ReadOnly = True
        Me.TxtVerdeSum.Size = New System.Drawing.Size(78, 21)
        Me.TxtVerdeSum.TabIndex = 1347
        Me.TxtVerdeSum.TabStop = False
        Me.TxtVerdeSum.Text = "0"
        Me.TxtVerdeSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 14)
        Me.Label12.TabIndex = 1346
        Me.Label12.Text = "VERDE"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtDesechoTupoKG
        '
        Me.TxtDesechoTupoKG.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDesechoTupoKG.Location = New System.Drawing.Point(163, 213)
        Me.TxtDesechoTupoKG.Name = "TxtDesechoTupoKG"
        Me.TxtDesechoTupoKG.ReadOnly = True
        Me.TxtDesechoTupoKG.Size = New System.Drawing.Size(78, 21)
        Me.TxtDesechoTupoKG.TabIndex = 1349
        Me.TxtDesechoTupoKG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(21, 217)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 14)
        Me.Label16.TabIndex = 1351
        Me.Label16.Text = "DESECHO TUPO"
        '
        'TxtDesechoTupo
        '
        Me.TxtDesechoTupo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TxtDesechoTupo.Location = New System.Drawing.Point(251, 213)
        Me.TxtDesechoTupo.Name = "TxtDesechoTupo"
        Me.TxtDesechoTupo.ReadOnly = True
        Me.TxtDesechoTupo.Size = New System.Drawing.Size(78, 21)
        Me.TxtDesechoTupo.TabIndex = 1350
        Me.TxtDesechoTupo.TabStop = False
        Me.TxtDesechoTupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmDescuentosDestupado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 521)
        Me.Controls.Add(Me.TxtDesechoTupoKG)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TxtDesechoTupo)
        Me.Controls.Add(Me.TxtVerdeSumKG)
        Me.Controls.Add(Me.TxtVerdeSum)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LblIdReciba)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtDevFMPlaneacionKG)
        Me.Controls.Add(Me.TxtDevFMProduccionKG)
        Me.Controls.Add(Me.TxtMaduroKG)
        Me.Controls.Add(Me.txtDifKG)
        Me.Controls.Add(Me.TxtMuestraKG)
        Me.Controls.Add(Me.TxtTFVerdeUKG)
        Me.Controls.Add(Me.TxtVerdeKG)
        Me.Controls.Add(Me.TxtBasuraKG)
        Me.Controls.Add(Me.TxtDesechoKG)
        Me.Controls.Add(Me.TxtTotalKG)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtDevFMPlaneacion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtDevFMProduccion)
        Me.Controls.Add(Me.TxtMaduro)
        Me.Controls.Add(Me.txtDif)
        Me.Controls.Add(Me.TxtMuestra)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtTFVerdeU)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TxtVerde)
        Me.Controls.Add(Me.TxtBasura)
        Me.Controls.Add(Me.TxtDesecho)
        Me.Controls.Add(Me.LblLote)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TxtTotal)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label33)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "FrmDescuentosDestupado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Datos_Desechos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Datos_Devoluciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
