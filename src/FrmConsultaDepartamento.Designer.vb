<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsultaDepartamento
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
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Datos_Trabajadores = New System.Windows.Forms.DataGridView()
        CType(Me.Datos_Trabajadores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(375, 377)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 359
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(270, 377)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 358
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(15, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 15)
        Me.Label5.TabIndex = 364
        Me.Label5.Text = "Lista de Departamentos"
        '
        'Datos_Trabajadores
        '
        Me.Datos_Trabajadores.AllowUserToAddRows = False
        Me.Datos_Trabajadores.AllowUserToDeleteRows = False
        Me.Datos_Trabajadores.AllowUserToOrderColumns = True
        Me.Datos_Trabajadores.AllowUserToResizeColumns = False
        Me.Datos_Trabajadores.AllowUserToResizeRows = False
        Me.Datos_Trabajadores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Trabajadores.Location = New System.Drawing.Point(12, 44)
        Me.Datos_Trabajadores.MultiSelect = False
        Me.Datos_Trabajadores.Name = "Datos_Trabajadores"
        Me.Datos_Trabajadores.ReadOnly = True
        Me.Datos_Trabajadores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Trabajadores.Size = New System.Drawing.Size(463, 328)
        Me.Datos_Trabajadores.StandardTab = True
        Me.Datos_Trabajadores.TabIndex = 363
        '
        'FrmConsultaDepartamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 425)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Datos_Trabajadores)
        Me.Name = "FrmConsultaDepartamento"
        Me.Text = "FrmConsultaDepartamento"
        CType(Me.Datos_Trabajadores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Datos_Trabajadores As System.Windows.Forms.DataGridView
End Class
