<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCapturaSalida2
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
        Me.FechaSalida = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbTSalida = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbalmacen = New System.Windows.Forms.ComboBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtLote = New System.Windows.Forms.TextBox()
        Me.BtnBuscarLote = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtExistencia = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtExistenciaLBS = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Datos_CapturaSalida = New System.Windows.Forms.DataGridView()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Encabezado: folio, fecha, tipo de salida, almacen
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Folio:"
        Me.LblFolio.AutoSize = True
        Me.LblFolio.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.LblFolio.Location = New System.Drawing.Point(110, 13)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Text = "000"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "Fecha:"
        Me.FechaSalida.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FechaSalida.Location = New System.Drawing.Point(110, 41)
        Me.FechaSalida.Name = "FechaSalida"
        Me.FechaSalida.Size = New System.Drawing.Size(120, 20)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Text = "Tipo de salida:"
        Me.CmbTSalida.Items.AddRange(New Object() {"SALIDA DIRECTA", "SALIDA POR MERMA"})
        Me.CmbTSalida.Location = New System.Drawing.Point(110, 71)
        Me.CmbTSalida.Name = "CmbTSalida"
        Me.CmbTSalida.Size = New System.Drawing.Size(250, 21)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Text = "Almacen:"
        Me.cmbalmacen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbalmacen.Items.AddRange(New Object() {"PT"})
        Me.cmbalmacen.Location = New System.Drawing.Point(110, 101)
        Me.cmbalmacen.Name = "cmbalmacen"
        Me.cmbalmacen.Size = New System.Drawing.Size(250, 21)
        Me.BtnGuardar.Location = New System.Drawing.Point(380, 99)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(90, 25)
        Me.BtnGuardar.Text = "Guardar"
        '
        'Cuerpo: producto, lote, existencias, cantidad
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 145)
        Me.Label5.Text = "Producto:"
        Me.TxtProducto.Location = New System.Drawing.Point(110, 141)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.ReadOnly = True
        Me.TxtProducto.Size = New System.Drawing.Size(250, 20)
        Me.BtnBuscarProducto.Enabled = False
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(366, 139)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscarProducto.Text = "..."
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 175)
        Me.Label6.Text = "Lote:"
        Me.TxtLote.Location = New System.Drawing.Point(110, 171)
        Me.TxtLote.Name = "TxtLote"
        Me.TxtLote.ReadOnly = True
        Me.TxtLote.Size = New System.Drawing.Size(120, 20)
        Me.BtnBuscarLote.Location = New System.Drawing.Point(236, 169)
        Me.BtnBuscarLote.Name = "BtnBuscarLote"
        Me.BtnBuscarLote.Size = New System.Drawing.Size(30, 23)
        Me.BtnBuscarLote.Text = "..."
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 205)
        Me.Label7.Text = "Existencia KG:"
        Me.TxtExistencia.Location = New System.Drawing.Point(110, 201)
        Me.TxtExistencia.Name = "TxtExistencia"
        Me.TxtExistencia.ReadOnly = True
        Me.TxtExistencia.Size = New System.Drawing.Size(100, 20)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 205)
        Me.Label8.Text = "Existencia LBS:"
        Me.TxtExistenciaLBS.Location = New System.Drawing.Point(310, 201)
        Me.TxtExistenciaLBS.Name = "TxtExistenciaLBS"
        Me.TxtExistenciaLBS.ReadOnly = True
        Me.TxtExistenciaLBS.Size = New System.Drawing.Size(100, 20)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 235)
        Me.Label9.Text = "Cantidad KG:"
        Me.TxtCantidad.Location = New System.Drawing.Point(110, 231)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(100, 20)
        Me.BtnAgregar.Location = New System.Drawing.Point(220, 229)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Size = New System.Drawing.Size(80, 23)
        Me.BtnAgregar.Text = "Agregar"
        Me.BtnQuitar.Location = New System.Drawing.Point(306, 229)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Size = New System.Drawing.Size(80, 23)
        Me.BtnQuitar.Text = "Quitar"
        Me.Datos_CapturaSalida.AllowUserToAddRows = False
        Me.Datos_CapturaSalida.Location = New System.Drawing.Point(12, 265)
        Me.Datos_CapturaSalida.Name = "Datos_CapturaSalida"
        Me.Datos_CapturaSalida.ReadOnly = True
        Me.Datos_CapturaSalida.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_CapturaSalida.Size = New System.Drawing.Size(620, 200)
        Me.BtnSalir.Location = New System.Drawing.Point(542, 475)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(90, 25)
        Me.BtnSalir.Text = "Salir"
        '
        'FrmCapturaSalida2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 512)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.LblFolio, Me.Label2, Me.FechaSalida, Me.Label3, Me.CmbTSalida, Me.Label4, Me.cmbalmacen, Me.BtnGuardar, Me.Label5, Me.TxtProducto, Me.BtnBuscarProducto, Me.Label6, Me.TxtLote, Me.BtnBuscarLote, Me.Label7, Me.TxtExistencia, Me.Label8, Me.TxtExistenciaLBS, Me.Label9, Me.TxtCantidad, Me.BtnAgregar, Me.BtnQuitar, Me.Datos_CapturaSalida, Me.BtnSalir})
        Me.Name = "FrmCapturaSalida2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salida Directa"
        CType(Me.Datos_CapturaSalida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FechaSalida As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbTSalida As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbalmacen As System.Windows.Forms.ComboBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtLote As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarLote As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtExistencia As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtExistenciaLBS As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents Datos_CapturaSalida As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
