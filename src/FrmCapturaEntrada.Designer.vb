<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCapturaEntrada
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FechaEntrada = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbalmacen = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmbProveedor = New System.Windows.Forms.ComboBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtLote = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtSaco = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtCantidadkg = New System.Windows.Forms.TextBox()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Datos_CapturaEntrada = New System.Windows.Forms.DataGridView()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_CapturaEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Folio:"
        Me.LblFolio.AutoSize = True
        Me.LblFolio.Location = New System.Drawing.Point(110, 13)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Text = "000"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Fecha:"
        Me.FechaEntrada.Location = New System.Drawing.Point(110, 41)
        Me.FechaEntrada.Name = "FechaEntrada"
        Me.FechaEntrada.Size = New System.Drawing.Size(120, 20)
        Me.FechaEntrada.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Concepto:"
        Me.TxtConcepto.Location = New System.Drawing.Point(110, 71)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(260, 20)
        Me.TxtConcepto.Text = "ENTRADA DE ALMACEN"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(390, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Almacen:"
        Me.cmbalmacen.Location = New System.Drawing.Point(450, 71)
        Me.cmbalmacen.Name = "cmbalmacen"
        Me.cmbalmacen.Size = New System.Drawing.Size(200, 21)
        Me.cmbalmacen.Items.AddRange(New Object() {"INGREDIENTES", "ENVASADO", "I+D", "PT"})
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(245, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Proveedor:"
        Me.CmbProveedor.Location = New System.Drawing.Point(310, 41)
        Me.CmbProveedor.Name = "CmbProveedor"
        Me.CmbProveedor.Size = New System.Drawing.Size(340, 21)
        Me.BtnGuardar.Location = New System.Drawing.Point(670, 68)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(90, 26)
        Me.BtnGuardar.Text = "Guardar"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Producto:"
        Me.TxtProducto.Location = New System.Drawing.Point(110, 111)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.Size = New System.Drawing.Size(260, 20)
        Me.TxtProducto.ReadOnly = True
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(375, 109)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 24)
        Me.BtnBuscarProducto.Text = "..."
        Me.BtnBuscarProducto.Enabled = False
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Lote:"
        Me.TxtLote.Location = New System.Drawing.Point(110, 141)
        Me.TxtLote.Name = "TxtLote"
        Me.TxtLote.Size = New System.Drawing.Size(120, 20)
        Me.TxtLote.Enabled = False
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(245, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "No. Saco:"
        Me.TxtSaco.Location = New System.Drawing.Point(310, 141)
        Me.TxtSaco.Name = "TxtSaco"
        Me.TxtSaco.Size = New System.Drawing.Size(95, 20)
        Me.TxtSaco.Enabled = False
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Cantidad LB:"
        Me.TxtCantidad.Location = New System.Drawing.Point(110, 171)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(120, 20)
        Me.TxtCantidad.Enabled = False
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(245, 175)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "KG:"
        Me.TxtCantidadkg.Location = New System.Drawing.Point(310, 171)
        Me.TxtCantidadkg.Name = "TxtCantidadkg"
        Me.TxtCantidadkg.Size = New System.Drawing.Size(95, 20)
        Me.TxtCantidadkg.ReadOnly = True
        Me.BtnAgregar.Location = New System.Drawing.Point(420, 168)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(90, 26)
        Me.BtnAgregar.Text = "Agregar"
        Me.BtnAgregar.Enabled = False
        Me.BtnQuitar.Location = New System.Drawing.Point(520, 168)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(90, 26)
        Me.BtnQuitar.Text = "Quitar"
        Me.BtnQuitar.Enabled = False
        Me.Datos_CapturaEntrada.Location = New System.Drawing.Point(12, 205)
        Me.Datos_CapturaEntrada.Name = "Datos_CapturaEntrada"
        Me.Datos_CapturaEntrada.Size = New System.Drawing.Size(850, 300)
        Me.Datos_CapturaEntrada.AllowUserToAddRows = False
        Me.Datos_CapturaEntrada.ReadOnly = True
        Me.Datos_CapturaEntrada.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BtnSalir.Location = New System.Drawing.Point(772, 515)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(90, 26)
        Me.BtnSalir.Text = "Salir"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 555)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblFolio)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FechaEntrada)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtConcepto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmbProveedor)
        Me.Controls.Add(Me.cmbalmacen)
        Me.Controls.Add(Me.BtnGuardar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtProducto)
        Me.Controls.Add(Me.BtnBuscarProducto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtLote)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtSaco)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtCantidad)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtCantidadkg)
        Me.Controls.Add(Me.BtnAgregar)
        Me.Controls.Add(Me.BtnQuitar)
        Me.Controls.Add(Me.Datos_CapturaEntrada)
        Me.Controls.Add(Me.BtnSalir)
        Me.Name = "FrmCapturaEntrada"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrada de Almacen"
        CType(Me.Datos_CapturaEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FechaEntrada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbalmacen As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbProveedor As System.Windows.Forms.ComboBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtLote As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtSaco As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidadkg As System.Windows.Forms.TextBox
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents Datos_CapturaEntrada As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
