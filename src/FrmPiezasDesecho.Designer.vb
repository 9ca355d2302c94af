<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPiezasDesecho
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPiezasDesecho))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblBtachEnvasado = New System.Windows.Forms.TextBox()
        Me.LblPresentacion = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblID = New System.Windows.Forms.Label()
        Me.LblCodigoEnvasado = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtCantidadProducto = New System.Windows.Forms.TextBox()
        Me.ComboMaterial = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtLibrasProducto = New System.Windows.Forms.TextBox()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.DatosReproceso = New System.Windows.Forms.DataGridView()
        Me.LblLibrasT = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblPzasT = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupMATERIALES = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupMATERIALES.SuspendLayout()
        Me.SuspendLayout()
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
        Me.GroupBox1.Location = New System.Drawing.Point(5, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(858, 49)
        Me.GroupBox1.TabIndex = 1365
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
        Me.LblPresentacion.Location = New System.Drawing.Point(483, 16)
        Me.LblPresentacion.Name = "LblPresentacion"
        Me.LblPresentacion.Size = New System.Drawing.Size(0, 18)
        Me.LblPresentacion.TabIndex = 1369
        Me.LblPresentacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(390, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 14)
        Me.Label21.TabIndex = 1368
        Me.Label21.Text = "PRESENTACION"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblID
        '
        Me.LblID.AutoSize = True
        Me.LblID.BackColor = System.Drawing.Color.White
        Me.LblID.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblID.ForeColor = System.Drawing.Color.Black
        Me.LblID.Location = New System.Drawing.Point(38, 16)
        Me.LblID.Name = "LblID"
        Me.LblID.Size = New System.Drawing.Size(0, 18)
        Me.LblID.TabIndex = 1366
        Me.LblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCodigoEnvasado
        '
        Me.LblCodigoEnvasado.AutoSize = True
        Me.LblCodigoEnvasado.BackColor = System.Drawing.Color.White
        Me.LblCodigoEnvasado.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCodigoEnvasado.ForeColor = System.Drawing.Color.Black
        Me.LblCodigoEnvasado.Location = New System.Drawing.Point(223, 16)
        Me.LblCodigoEnvasado.Name = "LblCodigoEnvasado"
        Me.LblCodigoEnvasado.Size = New System.Drawing.Size(150, 18)
        Me.LblCodigoEnvasado.TabIndex = 1365
        Me.LblCodigoEnvasado.Text = "-                                 -"
        Me.LblCodigoEnvasado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(9, 19)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(17, 14)
        Me.Label28.TabIndex = 1364
        Me.Label28.Text = "ID"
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
        Me.Label25.Location = New System.Drawing.Point(85, 19)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(132, 14)
        Me.Label25.TabIndex = 1362
        Me.Label25.Text = "CODIGO PRESENTACION"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Location = New System.Drawing.Point(5, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(858, 76)
        Me.Panel1.TabIndex = 1364
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(358, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(169, 23)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "PIEZAS DE DESECHO"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'ComboMaterial
        '
        Me.ComboMaterial.FormattingEnabled = True
        Me.ComboMaterial.Location = New System.Drawing.Point(12, 75)
        Me.ComboMaterial.Name = "ComboMaterial"
        Me.ComboMaterial.Size = New System.Drawing.Size(342, 21)
        Me.ComboMaterial.TabIndex = 1267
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
        'LblLibrasT
        '
        Me.LblLibrasT.AutoSize = True
        Me.LblLibrasT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblLibrasT.ForeColor = System.Drawing.Color.Red
        Me.LblLibrasT.Location = New System.Drawing.Point(378, 282)
        Me.LblLibrasT.Name = "LblLibrasT"
        Me.LblLibrasT.Size = New System.Drawing.Size(16, 18)
        Me.LblLibrasT.TabIndex = 1276
        Me.LblLibrasT.Text = "0"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(378, 268)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 14)
        Me.Label23.TabIndex = 1376
        Me.Label23.Text = "DESECHO"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(378, 254)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 14)
        Me.Label52.TabIndex = 1387
        Me.Label52.Text = "LIBRAS"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtObservaciones
        '
        Me.TxtObservaciones.BackColor = System.Drawing.SystemColors.Window
        Me.TxtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtObservaciones.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtObservaciones.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtObservaciones.Location = New System.Drawing.Point(526, 75)
        Me.TxtObservaciones.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtObservaciones.Multiline = True
        Me.TxtObservaciones.Name = "TxtObservaciones"
        Me.TxtObservaciones.Size = New System.Drawing.Size(220, 23)
        Me.TxtObservaciones.TabIndex = 1191
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(523, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 14)
        Me.Label4.TabIndex = 1190
        Me.Label4.Text = "MOTIVO DESECHO"
        '
        'LblPzasT
        '
        Me.LblPzasT.AutoSize = True
        Me.LblPzasT.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblPzasT.ForeColor = System.Drawing.Color.Red
        Me.LblPzasT.Location = New System.Drawing.Point(274, 282)
        Me.LblPzasT.Name = "LblPzasT"
        Me.LblPzasT.Size = New System.Drawing.Size(16, 18)
        Me.LblPzasT.TabIndex = 1422
        Me.LblPzasT.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(274, 268)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 14)
        Me.Label10.TabIndex = 1423
        Me.Label10.Text = "DESECHO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(274, 254)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 14)
        Me.Label8.TabIndex = 1426
        Me.Label8.Text = "PIEZAS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupMATERIALES
        '
        Me.GroupMATERIALES.Controls.Add(Me.Label8)
        Me.GroupMATERIALES.Controls.Add(Me.Label10)
        Me.GroupMATERIALES.Controls.Add(Me.LblPzasT)
        Me.GroupMATERIALES.Controls.Add(Me.Label4)
        Me.GroupMATERIALES.Controls.Add(Me.TxtObservaciones)
        Me.GroupMATERIALES.Controls.Add(Me.Label52)
        Me.GroupMATERIALES.Controls.Add(Me.Label23)
        Me.GroupMATERIALES.Controls.Add(Me.LblLibrasT)
        Me.GroupMATERIALES.Controls.Add(Me.DatosReproceso)
        Me.GroupMATERIALES.Controls.Add(Me.BtnQuitarFormula)
        Me.GroupMATERIALES.Controls.Add(Me.BtnAgregarPresentacion)
        Me.GroupMATERIALES.Controls.Add(Me.TxtLibrasProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label3)
        Me.GroupMATERIALES.Controls.Add(Me.Label1)
        Me.GroupMATERIALES.Controls.Add(Me.ComboMaterial)
        Me.GroupMATERIALES.Controls.Add(Me.TxtCantidadProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label15)
        Me.GroupMATERIALES.Location = New System.Drawing.Point(5, 138)
        Me.GroupMATERIALES.Name = "GroupMATERIALES"
        Me.GroupMATERIALES.Size = New System.Drawing.Size(858, 313)
        Me.GroupMATERIALES.TabIndex = 1366
        Me.GroupMATERIALES.TabStop = False
        '
        'FrmPiezasDesecho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 452)
        Me.Controls.Add(Me.GroupMATERIALES)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmPiezasDesecho"
        Me.Text = "FrmPiezasDesecho"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupMATERIALES.ResumeLayout(False)
        Me.GroupMATERIALES.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LblBtachEnvasado As System.Windows.Forms.TextBox
    Friend WithEvents LblPresentacion As System.Windows.Forms.Label
    Private WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LblID As System.Windows.Forms.Label
    Friend WithEvents LblCodigoEnvasado As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidadProducto As System.Windows.Forms.TextBox
    Friend WithEvents ComboMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnAgregarPresentacion As System.Windows.Forms.Button
    Friend WithEvents BtnQuitarFormula As System.Windows.Forms.Button
    Friend WithEvents DatosReproceso As System.Windows.Forms.DataGridView
    Friend WithEvents LblLibrasT As System.Windows.Forms.Label
    Private WithEvents Label23 As System.Windows.Forms.Label
    Private WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblPzasT As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupMATERIALES As System.Windows.Forms.GroupBox
End Class
