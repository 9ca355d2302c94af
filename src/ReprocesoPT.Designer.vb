<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReprocesoPT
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
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Datos_Reproceso = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(3, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(987, 51)
        Me.Panel2.TabIndex = 1421
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(387, 17)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(215, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Reproceso en Camaras"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label87.Location = New System.Drawing.Point(57, 12)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(0, 21)
        Me.Label87.TabIndex = 1420
        '
        'Datos_Reproceso
        '
        Me.Datos_Reproceso.AllowUserToAddRows = False
        Me.Datos_Reproceso.AllowUserToDeleteRows = False
        Me.Datos_Reproceso.AllowUserToOrderColumns = True
        Me.Datos_Reproceso.AllowUserToResizeColumns = False
        Me.Datos_Reproceso.AllowUserToResizeRows = False
        Me.Datos_Reproceso.BackgroundColor = System.Drawing.Color.Silver
        Me.Datos_Reproceso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Reproceso.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Reproceso.Location = New System.Drawing.Point(4, 62)
        Me.Datos_Reproceso.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Reproceso.MultiSelect = False
        Me.Datos_Reproceso.Name = "Datos_Reproceso"
        Me.Datos_Reproceso.ReadOnly = True
        Me.Datos_Reproceso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Reproceso.Size = New System.Drawing.Size(986, 434)
        Me.Datos_Reproceso.StandardTab = True
        Me.Datos_Reproceso.TabIndex = 1419
        Me.Datos_Reproceso.TabStop = False
        '
        'ReprocesoPT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 498)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.Datos_Reproceso)
        Me.Name = "ReprocesoPT"
        Me.Text = "ReprocesoPT"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Datos_Reproceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Datos_Reproceso As System.Windows.Forms.DataGridView
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
