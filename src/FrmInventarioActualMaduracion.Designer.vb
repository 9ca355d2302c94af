<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInventarioActualMaduracion
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Datos_Inventario = New System.Windows.Forms.DataGridView()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_Inventario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Datos_Inventario.Name = "Datos_Inventario"
        Me.Datos_Inventario.Location = New System.Drawing.Point(12, 12)
        Me.Datos_Inventario.Size = New System.Drawing.Size(735, 370)
        Me.Datos_Inventario.AllowUserToAddRows = False
        Me.Datos_Inventario.ReadOnly = True
        Me.Datos_Inventario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Inventario)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Location = New System.Drawing.Point(12, 395)
        Me.LblTotal.Size = New System.Drawing.Size(300, 13)
        Me.LblTotal.Text = ""
        Me.LblTotal.AutoSize = True
        Me.Controls.Add(Me.LblTotal)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(657, 395)
        Me.BtnSalir.Size = New System.Drawing.Size(90, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Datos_Inventario, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmInventarioActualMaduracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 440)
        Me.Name = "FrmInventarioActualMaduracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INVENTARIO ACTUAL EN MADURACION"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Datos_Inventario As System.Windows.Forms.DataGridView
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
