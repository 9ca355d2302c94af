<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProveedores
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
        Me.LblFolio = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtNombre = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtRFC = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtCodigoProducto = New System.Windows.Forms.TextBox()
        Me.TxtProducto = New System.Windows.Forms.TextBox()
        Me.BtnBuscarProducto = New System.Windows.Forms.Button()
        Me.Datos_Proveedores = New System.Windows.Forms.DataGridView()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_Proveedores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.Text = "Folio:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Location = New System.Drawing.Point(100, 15)
        Me.LblFolio.Size = New System.Drawing.Size(60, 13)
        Me.LblFolio.Text = ""
        Me.LblFolio.AutoSize = True
        Me.Controls.Add(Me.LblFolio)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.Text = "Nombre:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtNombre.Name = "TxtNombre"
        Me.TxtNombre.Location = New System.Drawing.Point(100, 42)
        Me.TxtNombre.Size = New System.Drawing.Size(350, 20)
        Me.Controls.Add(Me.TxtNombre)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.Text = "RFC:"
        Me.Label3.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.TxtRFC.Name = "TxtRFC"
        Me.TxtRFC.Location = New System.Drawing.Point(100, 72)
        Me.TxtRFC.Size = New System.Drawing.Size(200, 20)
        Me.Controls.Add(Me.TxtRFC)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.Text = "Tipo:"
        Me.Label4.AutoSize = True
        Me.Controls.Add(Me.Label4)
        Me.CmbTipo.Name = "CmbTipo"
        Me.CmbTipo.Location = New System.Drawing.Point(100, 102)
        Me.CmbTipo.Size = New System.Drawing.Size(200, 21)
        Me.CmbTipo.Items.AddRange(New Object() {"INGREDIENTES", "INGREDIENTES FRESCOS", "EMPAQUE Y EMBALAJE", "AGUACATE", "TRANSPORTE"})
        Me.Controls.Add(Me.CmbTipo)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.Text = "Producto:"
        Me.Label5.AutoSize = True
        Me.Controls.Add(Me.Label5)
        Me.TxtCodigoProducto.Name = "TxtCodigoProducto"
        Me.TxtCodigoProducto.Location = New System.Drawing.Point(100, 132)
        Me.TxtCodigoProducto.Size = New System.Drawing.Size(50, 20)
        Me.TxtCodigoProducto.ReadOnly = True
        Me.Controls.Add(Me.TxtCodigoProducto)
        Me.TxtProducto.Name = "TxtProducto"
        Me.TxtProducto.Location = New System.Drawing.Point(155, 132)
        Me.TxtProducto.Size = New System.Drawing.Size(250, 20)
        Me.TxtProducto.ReadOnly = True
        Me.Controls.Add(Me.TxtProducto)
        Me.BtnBuscarProducto.Name = "BtnBuscarProducto"
        Me.BtnBuscarProducto.Location = New System.Drawing.Point(410, 130)
        Me.BtnBuscarProducto.Size = New System.Drawing.Size(40, 24)
        Me.BtnBuscarProducto.Text = "..."
        Me.Controls.Add(Me.BtnBuscarProducto)
        Me.Datos_Proveedores.Name = "Datos_Proveedores"
        Me.Datos_Proveedores.Location = New System.Drawing.Point(12, 200)
        Me.Datos_Proveedores.Size = New System.Drawing.Size(440, 255)
        Me.Datos_Proveedores.AllowUserToAddRows = False
        Me.Datos_Proveedores.ReadOnly = True
        Me.Datos_Proveedores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Proveedores)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Location = New System.Drawing.Point(12, 160)
        Me.BtnNuevo.Size = New System.Drawing.Size(84, 30)
        Me.BtnNuevo.Text = "Nuevo"
        Me.Controls.Add(Me.BtnNuevo)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Location = New System.Drawing.Point(102, 160)
        Me.BtnGuardar.Size = New System.Drawing.Size(84, 30)
        Me.BtnGuardar.Text = "Guardar"
        Me.Controls.Add(Me.BtnGuardar)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Location = New System.Drawing.Point(192, 160)
        Me.BtnEditar.Size = New System.Drawing.Size(84, 30)
        Me.BtnEditar.Text = "Editar"
        Me.Controls.Add(Me.BtnEditar)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Location = New System.Drawing.Point(282, 160)
        Me.BtnEliminar.Size = New System.Drawing.Size(84, 30)
        Me.BtnEliminar.Text = "Eliminar"
        Me.Controls.Add(Me.BtnEliminar)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(372, 160)
        Me.BtnSalir.Size = New System.Drawing.Size(84, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Datos_Proveedores, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmProveedores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 470)
        Me.Name = "FrmProveedores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CATALOGO DE PROVEEDORES"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtRFC As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtCodigoProducto As System.Windows.Forms.TextBox
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents Datos_Proveedores As System.Windows.Forms.DataGridView
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
