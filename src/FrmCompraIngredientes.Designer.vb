<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCompraIngredientes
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
        Me.TxtSemana = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbConcenpto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbAlmacen = New System.Windows.Forms.ComboBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtLote = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtBin = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtCantidadkg = New System.Windows.Forms.TextBox()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Datos_CapturaEntrada = New System.Windows.Forms.DataGridView()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_CapturaEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Folio:"
        Me.LblFolio.AutoSize = True
        Me.LblFolio.Location = New System.Drawing.Point(110, 13)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Text = "000"
        Me.LblFolio.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "Fecha:"
        Me.FechaEntrada.Location = New System.Drawing.Point(110, 41)
        Me.FechaEntrada.Name = "FechaEntrada"
        Me.FechaEntrada.Size = New System.Drawing.Size(120, 20)
        Me.FechaEntrada.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(250, 45)
        Me.Label3.Text = "Semana:"
        Me.TxtSemana.Location = New System.Drawing.Point(310, 41)
        Me.TxtSemana.Name = "TxtSemana"
        Me.TxtSemana.Size = New System.Drawing.Size(60, 20)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 75)
        Me.Label4.Text = "Concepto:"
        Me.CmbConcenpto.Location = New System.Drawing.Point(110, 71)
        Me.CmbConcenpto.Name = "CmbConcenpto"
        Me.CmbConcenpto.Size = New System.Drawing.Size(260, 20)
        Me.CmbConcenpto.Items.AddRange(New Object() {"COMPRA DE INGREDIENTES", "COMPRA DE MATERIALES"})
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 105)
        Me.Label5.Text = "Almacen:"
        Me.cmbAlmacen.Location = New System.Drawing.Point(110, 101)
        Me.cmbAlmacen.Name = "cmbAlmacen"
        Me.cmbAlmacen.Size = New System.Drawing.Size(260, 20)
        Me.cmbAlmacen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlmacen.Items.AddRange(New Object() {"INGREDIENTES", "ENVASADO", "I+D", "PRODUCTO TERMINADO"})
        Me.BtnGuardar.Location = New System.Drawing.Point(390, 99)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(90, 23)
        Me.BtnGuardar.Text = "Guardar"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Text = "Producto:"
        Me.TxtProducto.Location = New System.Drawing.Point(110, 141)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.Size = New System.Drawing.Size(260, 20)
        Me.TxtProducto.ReadOnly = True
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(376, 139)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscarProducto.Text = "..."
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 175)
        Me.Label7.Text = "Lote:"
        Me.TxtLote.Location = New System.Drawing.Point(110, 171)
        Me.TxtLote.Name = "TxtLote"
        Me.TxtLote.Size = New System.Drawing.Size(120, 20)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(250, 175)
        Me.Label8.Text = "Bin:"
        Me.TxtBin.Location = New System.Drawing.Point(310, 171)
        Me.TxtBin.Name = "TxtBin"
        Me.TxtBin.Size = New System.Drawing.Size(60, 20)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 205)
        Me.Label9.Text = "Cantidad:"
        Me.TxtCantidad.Location = New System.Drawing.Point(110, 201)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(100, 20)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(220, 205)
        Me.Label10.Text = "KG:"
        Me.TxtCantidadkg.Location = New System.Drawing.Point(250, 201)
        Me.TxtCantidadkg.Name = "TxtCantidadkg"
        Me.TxtCantidadkg.Size = New System.Drawing.Size(100, 20)
        Me.TxtCantidadkg.ReadOnly = True
        Me.BtnAgregar.Location = New System.Drawing.Point(360, 199)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(80, 23)
        Me.BtnAgregar.Text = "Agregar"
        Me.BtnQuitar.Location = New System.Drawing.Point(446, 199)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(80, 23)
        Me.BtnQuitar.Text = "Quitar"
        Me.Datos_CapturaEntrada.Location = New System.Drawing.Point(12, 235)
        Me.Datos_CapturaEntrada.Name = "Datos_CapturaEntrada"
        Me.Datos_CapturaEntrada.AllowUserToAddRows = False
        Me.Datos_CapturaEntrada.ReadOnly = True
        Me.Datos_CapturaEntrada.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_CapturaEntrada.Size = New System.Drawing.Size(620, 200)
        Me.BtnSalir.Location = New System.Drawing.Point(542, 445)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(90, 23)
        Me.BtnSalir.Text = "Salir"
        '
        'FrmCompraIngredientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 482)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.LblFolio, Me.Label2, Me.FechaEntrada, Me.Label3, Me.TxtSemana, Me.Label4, Me.CmbConcenpto, Me.Label5, Me.cmbAlmacen, Me.BtnGuardar, Me.Label6, Me.TxtProducto, Me.BtnBuscarProducto, Me.Label7, Me.TxtLote, Me.Label8, Me.TxtBin, Me.Label9, Me.TxtCantidad, Me.Label10, Me.TxtCantidadkg, Me.BtnAgregar, Me.BtnQuitar, Me.Datos_CapturaEntrada, Me.BtnSalir})
        Me.Name = "FrmCompraIngredientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrada de Ingredientes"
        CType(Me.Datos_CapturaEntrada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FechaEntrada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtSemana As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbConcenpto As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbAlmacen As System.Windows.Forms.ComboBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtLote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtBin As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidadkg As System.Windows.Forms.TextBox
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents Datos_CapturaEntrada As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
