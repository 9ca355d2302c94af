<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCambiarMateriales
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblLote = New System.Windows.Forms.Label()
        Me.LblProducto = New System.Windows.Forms.Label()
        Me.LblMaterial = New System.Windows.Forms.Label()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscar = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "LOTE:"
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "PRODUCTO:"
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Text = "MATERIAL ACTUAL:"
        Me.Label4.Location = New System.Drawing.Point(12, 92)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "NUEVO MATERIAL:"
        Me.LblLote.Location = New System.Drawing.Point(125, 15)
        Me.LblLote.Name = "LblLote"
        Me.LblLote.Size = New System.Drawing.Size(300, 20)
        Me.LblProducto.Location = New System.Drawing.Point(125, 40)
        Me.LblProducto.Name = "LblProducto"
        Me.LblProducto.Size = New System.Drawing.Size(300, 20)
        Me.LblMaterial.Location = New System.Drawing.Point(125, 65)
        Me.LblMaterial.Name = "LblMaterial"
        Me.LblMaterial.Size = New System.Drawing.Size(300, 20)
        Me.TxtProducto.Location = New System.Drawing.Point(125, 89)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.ReadOnly = True
        Me.TxtProducto.Size = New System.Drawing.Size(270, 20)
        Me.BtnBuscar.Location = New System.Drawing.Point(400, 87)
        Me.BtnBuscar.Name = "BtnBuscar"
        Me.BtnBuscar.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscar.Text = "..."
        Me.BtnGuardar.Location = New System.Drawing.Point(250, 125)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(85, 25)
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnSalir.Location = New System.Drawing.Point(345, 125)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(85, 25)
        Me.BtnSalir.Text = "Salir"
        Me.ClientSize = New System.Drawing.Size(445, 162)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.LblLote, Me.LblProducto, Me.LblMaterial, Me.TxtProducto, Me.BtnBuscar, Me.BtnGuardar, Me.BtnSalir})
        Me.Name = "FrmCambiarMateriales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CAMBIAR MATERIAL"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblLote As System.Windows.Forms.Label
    Friend WithEvents LblProducto As System.Windows.Forms.Label
    Friend WithEvents LblMaterial As System.Windows.Forms.Label
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscar As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
