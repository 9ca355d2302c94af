<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCamarasConservacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCamarasConservacion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.TxtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupMATERIALES = New System.Windows.Forms.GroupBox()
        Me.LblLibrasT = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DatosReproceso = New System.Windows.Forms.DataGridView()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.TxtLibrasProducto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboMaterial = New System.Windows.Forms.ComboBox()
        Me.TxtCantidadProducto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtlote = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupMATERIALES.SuspendLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.BtnSalir)
        Me.Panel1.Controls.Add(Me.BtnGuardar)
        Me.Panel1.Controls.Add(Me.BtnEditar)
        Me.Panel1.Controls.Add(Me.BtnEliminar)
        Me.Panel1.Location = New System.Drawing.Point(10, 4)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(618, 76)
        Me.Panel1.TabIndex = 1452
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(313, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(190, 23)
        Me.Label13.TabIndex = 377
        Me.Label13.Text = "RESGUARDO DE PULPA"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnSalir.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Image = CType(resources.GetObject("BtnSalir.Image"), System.Drawing.Image)
        Me.BtnSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnSalir.Location = New System.Drawing.Point(176, 6)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(57, 57)
        Me.BtnSalir.TabIndex = 12
        Me.BtnSalir.Text = "&Salir"
        Me.BtnSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'BtnGuardar
        '
        Me.BtnGuardar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnGuardar.Font = New System.Drawing.Font("Century Gothic", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.ForeColor = System.Drawing.Color.White
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnGuardar.Location = New System.Drawing.Point(12, 6)
        Me.BtnGuardar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(57, 57)
        Me.BtnGuardar.TabIndex = 8
        Me.BtnGuardar.Text = "&Guardar"
        Me.BtnGuardar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'BtnEditar
        '
        Me.BtnEditar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnEditar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEditar.ForeColor = System.Drawing.Color.White
        Me.BtnEditar.Image = CType(resources.GetObject("BtnEditar.Image"), System.Drawing.Image)
        Me.BtnEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEditar.Location = New System.Drawing.Point(68, 6)
        Me.BtnEditar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEditar.TabIndex = 9
        Me.BtnEditar.Text = "&Editar"
        Me.BtnEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEditar.UseVisualStyleBackColor = True
        '
        'BtnEliminar
        '
        Me.BtnEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.BtnEliminar.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminar.Location = New System.Drawing.Point(122, 6)
        Me.BtnEliminar.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(57, 57)
        Me.BtnEliminar.TabIndex = 10
        Me.BtnEliminar.Text = "&Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = True
        '
        'TxtObservaciones
        '
        Me.TxtObservaciones.BackColor = System.Drawing.SystemColors.Window
        Me.TxtObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtObservaciones.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtObservaciones.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtObservaciones.Location = New System.Drawing.Point(11, 161)
        Me.TxtObservaciones.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtObservaciones.Multiline = True
        Me.TxtObservaciones.Name = "TxtObservaciones"
        Me.TxtObservaciones.Size = New System.Drawing.Size(609, 89)
        Me.TxtObservaciones.TabIndex = 1454
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(13, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 14)
        Me.Label4.TabIndex = 1453
        Me.Label4.Text = "OBSERVACIONES"
        '
        'GroupMATERIALES
        '
        Me.GroupMATERIALES.Controls.Add(Me.LblLibrasT)
        Me.GroupMATERIALES.Controls.Add(Me.Label23)
        Me.GroupMATERIALES.Controls.Add(Me.DatosReproceso)
        Me.GroupMATERIALES.Controls.Add(Me.BtnQuitarFormula)
        Me.GroupMATERIALES.Controls.Add(Me.BtnAgregarPresentacion)
        Me.GroupMATERIALES.Controls.Add(Me.TxtLibrasProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label3)
        Me.GroupMATERIALES.Controls.Add(Me.Label1)
        Me.GroupMATERIALES.Controls.Add(Me.ComboMaterial)
        Me.GroupMATERIALES.Controls.Add(Me.TxtCantidadProducto)
        Me.GroupMATERIALES.Controls.Add(Me.Label15)
        Me.GroupMATERIALES.Location = New System.Drawing.Point(10, 265)
        Me.GroupMATERIALES.Name = "GroupMATERIALES"
        Me.GroupMATERIALES.Size = New System.Drawing.Size(618, 258)
        Me.GroupMATERIALES.TabIndex = 1455
        Me.GroupMATERIALES.TabStop = False
        '
        'LblLibrasT
        '
        Me.LblLibrasT.AutoSize = True
        Me.LblLibrasT.BackColor = System.Drawing.Color.White
        Me.LblLibrasT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLibrasT.ForeColor = System.Drawing.Color.Black
        Me.LblLibrasT.Location = New System.Drawing.Point(498, 235)
        Me.LblLibrasT.Name = "LblLibrasT"
        Me.LblLibrasT.Size = New System.Drawing.Size(31, 15)
        Me.LblLibrasT.TabIndex = 1438
        Me.LblLibrasT.Text = "0.00"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(369, 235)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 15)
        Me.Label23.TabIndex = 1439
        Me.Label23.Text = "TOTAL:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatosReproceso
        '
        Me.DatosReproceso.AllowUserToAddRows = False
        Me.DatosReproceso.AllowUserToDeleteRows = False
        Me.DatosReproceso.AllowUserToResizeColumns = False
        Me.DatosReproceso.AllowUserToResizeRows = False
        Me.DatosReproceso.BackgroundColor = System.Drawing.Color.Gray
        Me.DatosReproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosReproceso.Location = New System.Drawing.Point(6, 88)
        Me.DatosReproceso.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DatosReproceso.MultiSelect = False
        Me.DatosReproceso.Name = "DatosReproceso"
        Me.DatosReproceso.RowHeadersVisible = False
        Me.DatosReproceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosReproceso.Size = New System.Drawing.Size(603, 142)
        Me.DatosReproceso.StandardTab = True
        Me.DatosReproceso.TabIndex = 1437
        Me.DatosReproceso.TabStop = False
        '
        'BtnQuitarFormula
        '
        Me.BtnQuitarFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnQuitarFormula.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarFormula.Image = CType(resources.GetObject("BtnQuitarFormula.Image"), System.Drawing.Image)
        Me.BtnQuitarFormula.Location = New System.Drawing.Point(534, 27)
        Me.BtnQuitarFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitarFormula.Name = "BtnQuitarFormula"
        Me.BtnQuitarFormula.Size = New System.Drawing.Size(41, 38)
        Me.BtnQuitarFormula.TabIndex = 1436
        Me.BtnQuitarFormula.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnQuitarFormula.UseVisualStyleBackColor = False
        '
        'BtnAgregarPresentacion
        '
        Me.BtnAgregarPresentacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.BtnAgregarPresentacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAgregarPresentacion.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAgregarPresentacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnAgregarPresentacion.Image = CType(resources.GetObject("BtnAgregarPresentacion.Image"), System.Drawing.Image)
        Me.BtnAgregarPresentacion.Location = New System.Drawing.Point(494, 27)
        Me.BtnAgregarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarPresentacion.Name = "BtnAgregarPresentacion"
        Me.BtnAgregarPresentacion.Size = New System.Drawing.Size(41, 38)
        Me.BtnAgregarPresentacion.TabIndex = 1435
        Me.BtnAgregarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarPresentacion.UseVisualStyleBackColor = False
        '
        'TxtLibrasProducto
        '
        Me.TxtLibrasProducto.BackColor = System.Drawing.SystemColors.Window
        Me.TxtLibrasProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLibrasProducto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtLibrasProducto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLibrasProducto.Location = New System.Drawing.Point(415, 43)
        Me.TxtLibrasProducto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtLibrasProducto.Name = "TxtLibrasProducto"
        Me.TxtLibrasProducto.Size = New System.Drawing.Size(56, 22)
        Me.TxtLibrasProducto.TabIndex = 1434
        Me.TxtLibrasProducto.Text = "0"
        Me.TxtLibrasProducto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(421, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 14)
        Me.Label3.TabIndex = 1433
        Me.Label3.Text = "LIBRAS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(23, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 14)
        Me.Label1.TabIndex = 1432
        Me.Label1.Text = "MATERIAL"
        '
        'ComboMaterial
        '
        Me.ComboMaterial.FormattingEnabled = True
        Me.ComboMaterial.Items.AddRange(New Object() {"BOLSA DE 3 LB POUCH 9 X 12", "BOLSA POUCH ZIP 220X300MM (9X12) 48 OZ (3 LBS)   ", "BOLSA TIPO POUCH 16"" X 26"" CAL 4 MIL  (25 LBS) "})
        Me.ComboMaterial.Location = New System.Drawing.Point(23, 44)
        Me.ComboMaterial.Name = "ComboMaterial"
        Me.ComboMaterial.Size = New System.Drawing.Size(292, 21)
        Me.ComboMaterial.TabIndex = 1431
        '
        'TxtCantidadProducto
        '
        Me.TxtCantidadProducto.BackColor = System.Drawing.SystemColors.Window
        Me.TxtCantidadProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtCantidadProducto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCantidadProducto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCantidadProducto.Location = New System.Drawing.Point(339, 43)
        Me.TxtCantidadProducto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtCantidadProducto.Name = "TxtCantidadProducto"
        Me.TxtCantidadProducto.Size = New System.Drawing.Size(56, 22)
        Me.TxtCantidadProducto.TabIndex = 1430
        Me.TxtCantidadProducto.Text = "0"
        Me.TxtCantidadProducto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(345, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 14)
        Me.Label15.TabIndex = 1429
        Me.Label15.Text = "PIEZAS"
        '
        'txtlote
        '
        Me.txtlote.BackColor = System.Drawing.SystemColors.Window
        Me.txtlote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtlote.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtlote.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtlote.Location = New System.Drawing.Point(16, 108)
        Me.txtlote.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtlote.Name = "txtlote"
        Me.txtlote.Size = New System.Drawing.Size(130, 22)
        Me.txtlote.TabIndex = 1457
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(18, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 14)
        Me.Label2.TabIndex = 1456
        Me.Label2.Text = "LOTE"
        '
        'FrmCamarasConservacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 530)
        Me.Controls.Add(Me.txtlote)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupMATERIALES)
        Me.Controls.Add(Me.TxtObservaciones)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmCamarasConservacion"
        Me.Text = "FrmCamarasConservacion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupMATERIALES.ResumeLayout(False)
        Me.GroupMATERIALES.PerformLayout()
        CType(Me.DatosReproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents TxtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupMATERIALES As System.Windows.Forms.GroupBox
    Friend WithEvents LblLibrasT As System.Windows.Forms.Label
    Private WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents DatosReproceso As System.Windows.Forms.DataGridView
    Friend WithEvents BtnQuitarFormula As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarPresentacion As System.Windows.Forms.Button
    Friend WithEvents TxtLibrasProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents TxtCantidadProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtlote As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
