<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesechoPT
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Datos_Grid = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(2, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(580, 51)
        Me.Panel2.TabIndex = 1423
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(183, 17)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = " "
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
        Me.Datos_Grid.Location = New System.Drawing.Point(3, 58)
        Me.Datos_Grid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Grid.MultiSelect = False
        Me.Datos_Grid.Name = "Datos_Grid"
        Me.Datos_Grid.ReadOnly = True
        Me.Datos_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Grid.Size = New System.Drawing.Size(579, 434)
        Me.Datos_Grid.StandardTab = True
        Me.Datos_Grid.TabIndex = 1422
        Me.Datos_Grid.TabStop = False
        '
        'DesechoPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(585, 495)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Datos_Grid)
        Me.Name = "DesechoPT"
        Me.Text = "DesechoPT"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Datos_Grid As System.Windows.Forms.DataGridView
End Class
