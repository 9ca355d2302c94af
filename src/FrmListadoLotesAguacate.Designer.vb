<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListadoLotesAguacate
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmListadoLotesAguacate))
    Me.Panel4 = New System.Windows.Forms.Panel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.BtnSalir = New System.Windows.Forms.Button()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.BtnExcel = New System.Windows.Forms.Button()
    Me.BtnNuevo = New System.Windows.Forms.Button()
    Me.BtnImprimir = New System.Windows.Forms.Button()
    Me.BtnEditar = New System.Windows.Forms.Button()
    Me.MaskFfin = New System.Windows.Forms.MaskedTextBox()
    Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.DatosRecibaAvo = New System.Windows.Forms.DataGridView()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.BtnCancelar = New System.Windows.Forms.Button()
    Me.BtnAceptar = New System.Windows.Forms.Button()
    Me.Panel4.SuspendLayout()
    CType(Me.DatosRecibaAvo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Panel4
    '
    Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
    Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel4.Controls.Add(Me.Label2)
    Me.Panel4.Controls.Add(Me.Label1)
    Me.Panel4.Controls.Add(Me.BtnSalir)
    Me.Panel4.Controls.Add(Me.Label11)
    Me.Panel4.Controls.Add(Me.Label6)
    Me.Panel4.Controls.Add(Me.Label8)
    Me.Panel4.Controls.Add(Me.Label12)
    Me.Panel4.Controls.Add(Me.BtnExcel)
    Me.Panel4.Controls.Add(Me.BtnNuevo)
    Me.Panel4.Controls.Add(Me.BtnImprimir)
    Me.Panel4.Controls.Add(Me.BtnEditar)
    Me.Panel4.Location = New System.Drawing.Point(5, 3)
    Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(1025, 64)
    Me.Panel4.TabIndex = 1108
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(443, 16)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(187, 23)
    Me.Label2.TabIndex = 376
    Me.Label2.Text = "LOTES DE DESTUPADO"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.White
    Me.Label1.Location = New System.Drawing.Point(258, 48)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(30, 15)
    Me.Label1.TabIndex = 375
    Me.Label1.Text = "&Salir"
    '
    'BtnSalir
    '
    Me.BtnSalir.BackColor = System.Drawing.Color.White
    Me.BtnSalir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnSalir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
    Me.BtnSalir.Location = New System.Drawing.Point(256, 5)
    Me.BtnSalir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.BtnSalir.Name = "BtnSalir"
    Me.BtnSalir.Size = New System.Drawing.Size(38, 38)
    Me.BtnSalir.TabIndex = 374
    Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BtnSalir.UseVisualStyleBackColor = False
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.ForeColor = System.Drawing.Color.White
    Me.Label11.Location = New System.Drawing.Point(143, 47)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(48, 15)
    Me.Label11.TabIndex = 368
    Me.Label11.Text = "&Imprimir"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.Color.White
    Me.Label6.Location = New System.Drawing.Point(205, 47)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(36, 15)
    Me.Label6.TabIndex = 365
    Me.Label6.Text = "&Excel"
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label8.ForeColor = System.Drawing.Color.White
    Me.Label8.Location = New System.Drawing.Point(89, 47)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(37, 15)
    Me.Label8.TabIndex = 364
    Me.Label8.Text = "&Editar"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.ForeColor = System.Drawing.Color.White
    Me.Label12.Location = New System.Drawing.Point(33, 47)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(43, 15)
    Me.Label12.TabIndex = 363
    Me.Label12.Text = "&Nuevo"
    '
    'BtnExcel
    '
    Me.BtnExcel.BackColor = System.Drawing.Color.White
    Me.BtnExcel.Cursor = System.Windows.Forms.Cursors.Hand
    Me.BtnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.BtnExcel.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnExcel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.BtnExcel.Image = CType(resources.GetObject("BtnExcel.Image"), System.Drawing.Image)
    Me.BtnExcel.Location = New System.Drawing.Point(200, 5)
    Me.BtnExcel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.BtnExcel.Name = "BtnExcel"
    Me.BtnExcel.Size = New System.Drawing.Size(38, 38)
    Me.BtnExcel.TabIndex = 27
    Me.BtnExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BtnExcel.UseVisualStyleBackColor = False
    '
    'BtnNuevo
    '
    Me.BtnNuevo.BackColor = System.Drawing.Color.White
    Me.BtnNuevo.Cursor = System.Windows.Forms.Cursors.Hand
    Me.BtnNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.BtnNuevo.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnNuevo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.BtnNuevo.Image = CType(resources.GetObject("BtnNuevo.Image"), System.Drawing.Image)
    Me.BtnNuevo.Location = New System.Drawing.Point(31, 5)
    Me.BtnNuevo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.BtnNuevo.Name = "BtnNuevo"
    Me.BtnNuevo.Size = New System.Drawing.Size(38, 38)
    Me.BtnNuevo.TabIndex = 10
    Me.BtnNuevo.Tag = ""
    Me.BtnNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BtnNuevo.UseVisualStyleBackColor = False
    '
    'BtnImprimir
    '
    Me.BtnImprimir.BackColor = System.Drawing.Color.White
    Me.BtnImprimir.Cursor = System.Windows.Forms.Cursors.Hand
    Me.BtnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.BtnImprimir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnImprimir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.BtnImprimir.Image = CType(resources.GetObject("BtnImprimir.Image"), System.Drawing.Image)
    Me.BtnImprimir.Location = New System.Drawing.Point(143, 5)
    Me.BtnImprimir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.BtnImprimir.Name = "BtnImprimir"
    Me.BtnImprimir.Size = New System.Drawing.Size(38, 38)
    Me.BtnImprimir.TabIndex = 14
    Me.BtnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BtnImprimir.UseVisualStyleBackColor = False
    '
    'BtnEditar
    '
    Me.BtnEditar.BackColor = System.Drawing.Color.White
    Me.BtnEditar.Cursor = System.Windows.Forms.Cursors.Hand
    Me.BtnEditar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.BtnEditar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnEditar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
    Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
    Me.BtnEditar.Location = New System.Drawing.Point(87, 5)
    Me.BtnEditar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.BtnEditar.Name = "BtnEditar"
    Me.BtnEditar.Size = New System.Drawing.Size(38, 38)
    Me.BtnEditar.TabIndex = 12
    Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BtnEditar.UseVisualStyleBackColor = False
    '
    'MaskFfin
    '
    Me.MaskFfin.Location = New System.Drawing.Point(307, 93)
    Me.MaskFfin.Mask = "00/00/0000"
    Me.MaskFfin.Name = "MaskFfin"
    Me.MaskFfin.Size = New System.Drawing.Size(115, 20)
    Me.MaskFfin.TabIndex = 1107
    Me.MaskFfin.ValidatingType = GetType(Date)
    '
    'MaskFInicio
    '
    Me.MaskFInicio.Location = New System.Drawing.Point(82, 93)
    Me.MaskFInicio.Mask = "00/00/0000"
    Me.MaskFInicio.Name = "MaskFInicio"
    Me.MaskFInicio.Size = New System.Drawing.Size(115, 20)
    Me.MaskFInicio.TabIndex = 1106
    Me.MaskFInicio.ValidatingType = GetType(Date)
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label9.Location = New System.Drawing.Point(-44, 80)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(31, 17)
    Me.Label9.TabIndex = 1105
    Me.Label9.Text = "Del:"
    '
    'DatosRecibaAvo
    '
    Me.DatosRecibaAvo.AllowUserToAddRows = False
    Me.DatosRecibaAvo.AllowUserToDeleteRows = False
    Me.DatosRecibaAvo.AllowUserToOrderColumns = True
    Me.DatosRecibaAvo.AllowUserToResizeColumns = False
    Me.DatosRecibaAvo.AllowUserToResizeRows = False
    Me.DatosRecibaAvo.BackgroundColor = System.Drawing.Color.White
    Me.DatosRecibaAvo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DatosRecibaAvo.Location = New System.Drawing.Point(5, 149)
    Me.DatosRecibaAvo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.DatosRecibaAvo.MultiSelect = False
    Me.DatosRecibaAvo.Name = "DatosRecibaAvo"
    Me.DatosRecibaAvo.ReadOnly = True
    Me.DatosRecibaAvo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.DatosRecibaAvo.Size = New System.Drawing.Size(1025, 511)
    Me.DatosRecibaAvo.StandardTab = True
    Me.DatosRecibaAvo.TabIndex = 1104
    Me.DatosRecibaAvo.TabStop = False
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(238, 96)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(23, 17)
    Me.Label3.TabIndex = 1103
    Me.Label3.Text = "Al:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(39, 96)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(31, 17)
    Me.Label4.TabIndex = 1109
    Me.Label4.Text = "Del:"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'BtnCancelar
    '
    Me.BtnCancelar.Location = New System.Drawing.Point(951, 667)
    Me.BtnCancelar.Name = "BtnCancelar"
    Me.BtnCancelar.Size = New System.Drawing.Size(79, 38)
    Me.BtnCancelar.TabIndex = 1187
    Me.BtnCancelar.Text = "Cancelar"
    Me.BtnCancelar.UseVisualStyleBackColor = True
    '
    'BtnAceptar
    '
    Me.BtnAceptar.Location = New System.Drawing.Point(856, 667)
    Me.BtnAceptar.Name = "BtnAceptar"
    Me.BtnAceptar.Size = New System.Drawing.Size(79, 38)
    Me.BtnAceptar.TabIndex = 1186
    Me.BtnAceptar.Text = "Aceptar"
    Me.BtnAceptar.UseVisualStyleBackColor = True
    '
    'FrmListadoLotesAguacate
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1037, 714)
    Me.Controls.Add(Me.BtnCancelar)
    Me.Controls.Add(Me.BtnAceptar)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Panel4)
    Me.Controls.Add(Me.MaskFfin)
    Me.Controls.Add(Me.MaskFInicio)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.DatosRecibaAvo)
    Me.Controls.Add(Me.Label3)
    Me.Name = "FrmListadoLotesAguacate"
    Me.Text = "FrmListadoLotesAguacate"
    Me.Panel4.ResumeLayout(False)
    Me.Panel4.PerformLayout()
    CType(Me.DatosRecibaAvo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents BtnSalir As System.Windows.Forms.Button
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents BtnExcel As System.Windows.Forms.Button
  Friend WithEvents BtnNuevo As System.Windows.Forms.Button
  Friend WithEvents BtnImprimir As System.Windows.Forms.Button
  Friend WithEvents BtnEditar As System.Windows.Forms.Button
  Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
  Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents DatosRecibaAvo As System.Windows.Forms.DataGridView
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents BtnCancelar As System.Windows.Forms.Button
  Friend WithEvents BtnAceptar As System.Windows.Forms.Button
End Class
