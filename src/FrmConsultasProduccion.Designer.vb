<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsultasProduccion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConsultasProduccion))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblTitulo = New System.Windows.Forms.Label()
        Me.Datos_Grid = New System.Windows.Forms.DataGridView()
        Me.MaskFfin = New System.Windows.Forms.MaskedTextBox()
        Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnQuitarFormula = New System.Windows.Forms.Button()
        Me.BtnAgregarPresentacion = New System.Windows.Forms.Button()
        Me.RBtnTodos = New System.Windows.Forms.RadioButton()
        Me.RBtnProducto = New System.Windows.Forms.RadioButton()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LblTitulo)
        Me.Panel2.Location = New System.Drawing.Point(0, 2)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(683, 51)
        Me.Panel2.TabIndex = 1425
        '
        'LblTitulo
        '
        Me.LblTitulo.AutoSize = True
        Me.LblTitulo.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitulo.ForeColor = System.Drawing.Color.White
        Me.LblTitulo.Location = New System.Drawing.Point(232, 16)
        Me.LblTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Size = New System.Drawing.Size(15, 23)
        Me.LblTitulo.TabIndex = 1153
        Me.LblTitulo.Text = " "
        '
        'Datos_Grid
        '
        Me.Datos_Grid.AllowUserToAddRows = False
        Me.Datos_Grid.AllowUserToDeleteRows = False
        Me.Datos_Grid.AllowUserToOrderColumns = True
        Me.Datos_Grid.AllowUserToResizeColumns = False
        Me.Datos_Grid.AllowUserToResizeRows = False
        Me.Datos_Grid.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Grid.Location = New System.Drawing.Point(12, 162)
        Me.Datos_Grid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Grid.MultiSelect = False
        Me.Datos_Grid.Name = "Datos_Grid"
        Me.Datos_Grid.ReadOnly = True
        Me.Datos_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Grid.Size = New System.Drawing.Size(671, 418)
        Me.Datos_Grid.StandardTab = True
        Me.Datos_Grid.TabIndex = 1424
        Me.Datos_Grid.TabStop = False
        '
        'MaskFfin
        '
        Me.MaskFfin.Location = New System.Drawing.Point(272, 135)
        Me.MaskFfin.Mask = "00/00/0000"
        Me.MaskFfin.Name = "MaskFfin"
        Me.MaskFfin.Size = New System.Drawing.Size(115, 20)
        Me.MaskFfin.TabIndex = 1429
        Me.MaskFfin.ValidatingType = GetType(Date)
        '
        'MaskFInicio
        '
        Me.MaskFInicio.Location = New System.Drawing.Point(71, 135)
        Me.MaskFInicio.Mask = "00/00/0000"
        Me.MaskFInicio.Name = "MaskFInicio"
        Me.MaskFInicio.Size = New System.Drawing.Size(115, 20)
        Me.MaskFInicio.TabIndex = 1428
        Me.MaskFInicio.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(34, 135)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 17)
        Me.Label9.TabIndex = 1427
        Me.Label9.Text = "Del:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(233, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 17)
        Me.Label3.TabIndex = 1426
        Me.Label3.Text = "Al:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnQuitarFormula
        '
        Me.BtnQuitarFormula.BackColor = System.Drawing.Color.White
        Me.BtnQuitarFormula.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnQuitarFormula.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuitarFormula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnQuitarFormula.Image = CType(resources.GetObject("BtnQuitarFormula.Image"), System.Drawing.Image)
        Me.BtnQuitarFormula.Location = New System.Drawing.Point(634, 117)
        Me.BtnQuitarFormula.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnQuitarFormula.Name = "BtnQuitarFormula"
        Me.BtnQuitarFormula.Size = New System.Drawing.Size(35, 38)
        Me.BtnQuitarFormula.TabIndex = 1431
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
        Me.BtnAgregarPresentacion.Location = New System.Drawing.Point(598, 117)
        Me.BtnAgregarPresentacion.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.BtnAgregarPresentacion.Name = "BtnAgregarPresentacion"
        Me.BtnAgregarPresentacion.Size = New System.Drawing.Size(35, 38)
        Me.BtnAgregarPresentacion.TabIndex = 1430
        Me.BtnAgregarPresentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAgregarPresentacion.UseVisualStyleBackColor = False
        '
        'RBtnTodos
        '
        Me.RBtnTodos.AutoSize = True
        Me.RBtnTodos.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtnTodos.Location = New System.Drawing.Point(46, 73)
        Me.RBtnTodos.Name = "RBtnTodos"
        Me.RBtnTodos.Size = New System.Drawing.Size(65, 24)
        Me.RBtnTodos.TabIndex = 1432
        Me.RBtnTodos.TabStop = True
        Me.RBtnTodos.Text = "Todos"
        Me.RBtnTodos.UseVisualStyleBackColor = True
        '
        'RBtnProducto
        '
        Me.RBtnProducto.AutoSize = True
        Me.RBtnProducto.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBtnProducto.Location = New System.Drawing.Point(170, 73)
        Me.RBtnProducto.Name = "RBtnProducto"
        Me.RBtnProducto.Size = New System.Drawing.Size(81, 24)
        Me.RBtnProducto.TabIndex = 1433
        Me.RBtnProducto.TabStop = True
        Me.RBtnProducto.Text = "Producto"
        Me.RBtnProducto.UseVisualStyleBackColor = True
        '
        'BtnBuscarProducto
        '
        Me.BtnBuscarProducto.BackColor = System.Drawing.Color.White
        Me.BtnBuscarProducto.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscarProducto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.BtnBuscarProducto.Image = CType(resources.GetObject("BtnBuscarProducto.Image"), System.Drawing.Image)
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(588, 70)
        Me.BtnBuscarProducto.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(31, 29)
        Me.BtnBuscarProducto.TabIndex = 1434
        Me.BtnBuscarProducto.UseVisualStyleBackColor = False
        '
        'TxtProducto
        '
        Me.TxtProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtProducto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtProducto.Enabled = False
        Me.TxtProducto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProducto.Location = New System.Drawing.Point(256, 71)
        Me.TxtProducto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtProducto.Multiline = True
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.ReadOnly = True
        Me.TxtProducto.Size = New System.Drawing.Size(336, 26)
        Me.TxtProducto.TabIndex = 1435
        Me.TxtProducto.TabStop = False
        '
        'FrmConsultasProduccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 585)
        Me.Controls.Add(Me.BtnBuscarProducto)
        Me.Controls.Add(Me.TxtProducto)
        Me.Controls.Add(Me.RBtnProducto)
        Me.Controls.Add(Me.RBtnTodos)
        Me.Controls.Add(Me.BtnQuitarFormula)
        Me.Controls.Add(Me.BtnAgregarPresentacion)
        Me.Controls.Add(Me.MaskFfin)
        Me.Controls.Add(Me.MaskFInicio)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Datos_Grid)
        Me.Name = "FrmConsultasProduccion"
        Me.Text = "FrmConsultasProduccion"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblTitulo As System.Windows.Forms.Label
    Friend WithEvents Datos_Grid As System.Windows.Forms.DataGridView
    Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitarFormula As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarPresentacion As System.Windows.Forms.Button
    Friend WithEvents RBtnTodos As System.Windows.Forms.RadioButton
    Friend WithEvents RBtnProducto As System.Windows.Forms.RadioButton
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
End Class
