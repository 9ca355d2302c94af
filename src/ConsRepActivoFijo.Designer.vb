<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsRepActivoFijo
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
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Opcion2 = New System.Windows.Forms.RadioButton()
        Me.Opcion1 = New System.Windows.Forms.RadioButton()
        Me.CmbClasificacion = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.SuspendLayout()
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(215, 209)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 366
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(103, 209)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 365
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Opcion2
        '
        Me.Opcion2.AutoSize = True
        Me.Opcion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion2.Location = New System.Drawing.Point(153, 100)
        Me.Opcion2.Name = "Opcion2"
        Me.Opcion2.Size = New System.Drawing.Size(166, 20)
        Me.Opcion2.TabIndex = 364
        Me.Opcion2.Text = "ClasiFicacion de Activo"
        Me.Opcion2.UseVisualStyleBackColor = True
        '
        'Opcion1
        '
        Me.Opcion1.AutoSize = True
        Me.Opcion1.Checked = True
        Me.Opcion1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion1.Location = New System.Drawing.Point(15, 100)
        Me.Opcion1.Name = "Opcion1"
        Me.Opcion1.Size = New System.Drawing.Size(134, 20)
        Me.Opcion1.TabIndex = 363
        Me.Opcion1.TabStop = True
        Me.Opcion1.Text = "Todos los Activos"
        Me.Opcion1.UseVisualStyleBackColor = True
        '
        'CmbClasificacion
        '
        Me.CmbClasificacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbClasificacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbClasificacion.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbClasificacion.FormattingEnabled = True
        Me.CmbClasificacion.Location = New System.Drawing.Point(15, 166)
        Me.CmbClasificacion.Name = "CmbClasificacion"
        Me.CmbClasificacion.Size = New System.Drawing.Size(255, 23)
        Me.CmbClasificacion.TabIndex = 367
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 368
        Me.Label5.Text = "Clasificacion Activo"
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BackColor = System.Drawing.Color.White
        Me.RectangleShape4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape4.BorderColor = System.Drawing.Color.DimGray
        Me.RectangleShape4.CornerRadius = 10
        Me.RectangleShape4.Location = New System.Drawing.Point(-10, -5)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(360, 53)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape4})
        Me.ShapeContainer1.Size = New System.Drawing.Size(347, 258)
        Me.ShapeContainer1.TabIndex = 369
        Me.ShapeContainer1.TabStop = False
        '
        'ConsRepActivoFijo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(347, 258)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbClasificacion)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Opcion2)
        Me.Controls.Add(Me.Opcion1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "ConsRepActivoFijo"
        Me.Text = "ConsRepActivoFijo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Opcion2 As System.Windows.Forms.RadioButton
    Friend WithEvents Opcion1 As System.Windows.Forms.RadioButton
    Friend WithEvents CmbClasificacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
End Class
