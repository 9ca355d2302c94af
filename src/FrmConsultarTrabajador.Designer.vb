<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsultarTrabajador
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
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Datos_Trabajadores = New System.Windows.Forms.DataGridView()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtConsulta = New System.Windows.Forms.TextBox()
        Me.Opcion2 = New System.Windows.Forms.RadioButton()
        Me.Opcion1 = New System.Windows.Forms.RadioButton()
        CType(Me.Datos_Trabajadores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BackColor = System.Drawing.Color.White
        Me.RectangleShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape5.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape5.BorderWidth = 3
        Me.RectangleShape5.CornerRadius = 10
        Me.RectangleShape5.Location = New System.Drawing.Point(-11, -7)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(692, 50)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape5})
        Me.ShapeContainer1.Size = New System.Drawing.Size(472, 512)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(277, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(183, 13)
        Me.Label13.TabIndex = 336
        Me.Label13.Text = "Seleccione la opción de busqueda"
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(366, 469)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 351
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(261, 469)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 350
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(6, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 15)
        Me.Label5.TabIndex = 356
        Me.Label5.Text = "Lista de Trabajadores"
        '
        'Datos_Trabajadores
        '
        Me.Datos_Trabajadores.AllowUserToAddRows = False
        Me.Datos_Trabajadores.AllowUserToDeleteRows = False
        Me.Datos_Trabajadores.AllowUserToOrderColumns = True
        Me.Datos_Trabajadores.AllowUserToResizeColumns = False
        Me.Datos_Trabajadores.AllowUserToResizeRows = False
        Me.Datos_Trabajadores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Trabajadores.Location = New System.Drawing.Point(3, 136)
        Me.Datos_Trabajadores.MultiSelect = False
        Me.Datos_Trabajadores.Name = "Datos_Trabajadores"
        Me.Datos_Trabajadores.ReadOnly = True
        Me.Datos_Trabajadores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Trabajadores.Size = New System.Drawing.Size(463, 328)
        Me.Datos_Trabajadores.StandardTab = True
        Me.Datos_Trabajadores.TabIndex = 355
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 69)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 354
        Me.Label14.Text = "Consulta"
        '
        'TxtConsulta
        '
        Me.TxtConsulta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtConsulta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtConsulta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConsulta.Location = New System.Drawing.Point(12, 85)
        Me.TxtConsulta.Name = "TxtConsulta"
        Me.TxtConsulta.Size = New System.Drawing.Size(453, 22)
        Me.TxtConsulta.TabIndex = 349
        '
        'Opcion2
        '
        Me.Opcion2.AutoSize = True
        Me.Opcion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion2.Location = New System.Drawing.Point(356, 47)
        Me.Opcion2.Name = "Opcion2"
        Me.Opcion2.Size = New System.Drawing.Size(112, 20)
        Me.Opcion2.TabIndex = 353
        Me.Opcion2.Text = "Departamento"
        Me.Opcion2.UseVisualStyleBackColor = True
        '
        'Opcion1
        '
        Me.Opcion1.AutoSize = True
        Me.Opcion1.Checked = True
        Me.Opcion1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion1.Location = New System.Drawing.Point(282, 47)
        Me.Opcion1.Name = "Opcion1"
        Me.Opcion1.Size = New System.Drawing.Size(75, 20)
        Me.Opcion1.TabIndex = 352
        Me.Opcion1.TabStop = True
        Me.Opcion1.Text = "Nombre"
        Me.Opcion1.UseVisualStyleBackColor = True
        '
        'FrmConsultarTrabajador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 512)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Datos_Trabajadores)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtConsulta)
        Me.Controls.Add(Me.Opcion2)
        Me.Controls.Add(Me.Opcion1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "FrmConsultarTrabajador"
        Me.Text = "FrmConsultarTrabajador"
        CType(Me.Datos_Trabajadores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Datos_Trabajadores As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtConsulta As System.Windows.Forms.TextBox
    Friend WithEvents Opcion2 As System.Windows.Forms.RadioButton
    Friend WithEvents Opcion1 As System.Windows.Forms.RadioButton
End Class
