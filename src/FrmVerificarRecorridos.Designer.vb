<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVerificarRecorridos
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtRuta = New System.Windows.Forms.TextBox()
        Me.BtnRuta = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.Datos_Recorrido = New System.Windows.Forms.DataGridView()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_Recorrido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.Text = "Ruta:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.TxtRuta.Name = "TxtRuta"
        Me.TxtRuta.Location = New System.Drawing.Point(90, 12)
        Me.TxtRuta.Size = New System.Drawing.Size(250, 20)
        Me.TxtRuta.ReadOnly = True
        Me.Controls.Add(Me.TxtRuta)
        Me.BtnRuta.Name = "BtnRuta"
        Me.BtnRuta.Location = New System.Drawing.Point(345, 10)
        Me.BtnRuta.Size = New System.Drawing.Size(35, 24)
        Me.BtnRuta.Text = "..."
        Me.Controls.Add(Me.BtnRuta)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.Text = "Codigo:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtCodigo.Name = "TxtCodigo"
        Me.TxtCodigo.Location = New System.Drawing.Point(90, 42)
        Me.TxtCodigo.Size = New System.Drawing.Size(150, 20)
        Me.Controls.Add(Me.TxtCodigo)
        Me.Datos_Recorrido.Name = "Datos_Recorrido"
        Me.Datos_Recorrido.Location = New System.Drawing.Point(12, 75)
        Me.Datos_Recorrido.Size = New System.Drawing.Size(520, 275)
        Me.Datos_Recorrido.AllowUserToAddRows = False
        Me.Datos_Recorrido.ReadOnly = True
        Me.Datos_Recorrido.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Recorrido)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(440, 360)
        Me.BtnSalir.Size = New System.Drawing.Size(90, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Datos_Recorrido, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmVerificarRecorridos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 400)
        Me.Name = "FrmVerificarRecorridos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VERIFICACION DE RECORRIDOS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtRuta As System.Windows.Forms.TextBox
    Friend WithEvents BtnRuta As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Datos_Recorrido As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
