<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLotesAguacateMezcladora
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblMezcladora = New System.Windows.Forms.Label()
        Me.TxtRendimiento = New System.Windows.Forms.TextBox()
        Me.TxtBin = New System.Windows.Forms.TextBox()
        Me.TxtLbsmaduras = New System.Windows.Forms.TextBox()
        Me.TxtRendLibras = New System.Windows.Forms.TextBox()
        Me.BtnBuscar = New System.Windows.Forms.Button()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Datos_Lotes = New System.Windows.Forms.DataGridView()
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "MEZCLADORA:"
        Me.LblMezcladora.Location = New System.Drawing.Point(115, 12)
        Me.LblMezcladora.Name = "LblMezcladora"
        Me.LblMezcladora.Size = New System.Drawing.Size(200, 20)
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "RENDIMIENTO %:"
        Me.TxtRendimiento.Location = New System.Drawing.Point(115, 37)
        Me.TxtRendimiento.Name = "TxtRendimiento"
        Me.TxtRendimiento.Size = New System.Drawing.Size(70, 20)
        Me.TxtRendimiento.Text = "100"
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "BIN:"
        Me.TxtBin.Location = New System.Drawing.Point(115, 65)
        Me.TxtBin.Name = "TxtBin"
        Me.TxtBin.ReadOnly = True
        Me.TxtBin.Size = New System.Drawing.Size(100, 20)
        Me.BtnBuscar.Location = New System.Drawing.Point(220, 63)
        Me.BtnBuscar.Name = "BtnBuscar"
        Me.BtnBuscar.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscar.Text = "..."
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.Text = "LBS MADURAS:"
        Me.TxtLbsmaduras.Location = New System.Drawing.Point(115, 93)
        Me.TxtLbsmaduras.Name = "TxtLbsmaduras"
        Me.TxtLbsmaduras.ReadOnly = True
        Me.TxtLbsmaduras.Size = New System.Drawing.Size(100, 20)
        Me.Label5.Location = New System.Drawing.Point(12, 124)
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.Text = "LIBRAS USADAS:"
        Me.TxtRendLibras.Location = New System.Drawing.Point(115, 121)
        Me.TxtRendLibras.Name = "TxtRendLibras"
        Me.TxtRendLibras.Size = New System.Drawing.Size(100, 20)
        Me.BtnAgregar.Location = New System.Drawing.Point(230, 119)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(85, 25)
        Me.BtnAgregar.Text = "Agregar"
        Me.BtnSalir.Location = New System.Drawing.Point(325, 119)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(85, 25)
        Me.BtnSalir.Text = "Salir"
        Me.Datos_Lotes.AllowUserToAddRows = False
        Me.Datos_Lotes.ReadOnly = True
        Me.Datos_Lotes.RowHeadersVisible = False
        Me.Datos_Lotes.Location = New System.Drawing.Point(12, 155)
        Me.Datos_Lotes.Name = "Datos_Lotes"
        Me.Datos_Lotes.Size = New System.Drawing.Size(500, 200)
        Me.Datos_Lotes.Columns.Add("ID", "ID")
        Me.Datos_Lotes.Columns.Add("BIN", "BIN")
        Me.Datos_Lotes.Columns.Add("LOTE", "LOTE")
        Me.Datos_Lotes.Columns.Add("RENDIMIENTO", "RENDIMIENTO")
        Me.Datos_Lotes.Columns.Add("LIBRAS", "LIBRAS")
        Me.Datos_Lotes.Columns(0).Visible = False
        Me.ClientSize = New System.Drawing.Size(525, 367)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.LblMezcladora, Me.Label2, Me.TxtRendimiento, Me.Label3, Me.TxtBin, Me.BtnBuscar, Me.Label4, Me.TxtLbsmaduras, Me.Label5, Me.TxtRendLibras, Me.BtnAgregar, Me.BtnSalir, Me.Datos_Lotes})
        Me.Name = "FrmLotesAguacateMezcladora"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOTES AGUACATE MEZCLADORA"
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblMezcladora As System.Windows.Forms.Label
    Friend WithEvents TxtRendimiento As System.Windows.Forms.TextBox
    Friend WithEvents TxtBin As System.Windows.Forms.TextBox
    Friend WithEvents TxtLbsmaduras As System.Windows.Forms.TextBox
    Friend WithEvents TxtRendLibras As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents Datos_Lotes As System.Windows.Forms.DataGridView
End Class
