<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Catalogo_ActivoFijo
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
        Me.TxtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtFactura = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtDescripcion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtModelo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtSerie = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtMonto = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtResponsable = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DtFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.BtnProveedor = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmbDepartamento = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CmbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CmbClasificacion = New System.Windows.Forms.ComboBox()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnExportar = New System.Windows.Forms.Button()
        Me.BtnReporte = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.Datos_Activos = New System.Windows.Forms.DataGridView()
        CType(Me.Datos_Activos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.Text = "Codigo:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.TxtCodigo.Name = "TxtCodigo"
        Me.TxtCodigo.Location = New System.Drawing.Point(100, 12)
        Me.TxtCodigo.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtCodigo)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.Text = "Factura:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtFactura.Name = "TxtFactura"
        Me.TxtFactura.Location = New System.Drawing.Point(100, 40)
        Me.TxtFactura.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtFactura)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.Text = "Descripcion:"
        Me.Label3.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.TxtDescripcion.Name = "TxtDescripcion"
        Me.TxtDescripcion.Location = New System.Drawing.Point(100, 68)
        Me.TxtDescripcion.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtDescripcion)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.Text = "Modelo:"
        Me.Label4.AutoSize = True
        Me.Controls.Add(Me.Label4)
        Me.TxtModelo.Name = "TxtModelo"
        Me.TxtModelo.Location = New System.Drawing.Point(100, 96)
        Me.TxtModelo.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtModelo)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.Text = "Serie:"
        Me.Label5.AutoSize = True
        Me.Controls.Add(Me.Label5)
        Me.TxtSerie.Name = "TxtSerie"
        Me.TxtSerie.Location = New System.Drawing.Point(100, 124)
        Me.TxtSerie.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtSerie)
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(12, 155)
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.Text = "Costo:"
        Me.Label6.AutoSize = True
        Me.Controls.Add(Me.Label6)
        Me.TxtMonto.Name = "TxtMonto"
        Me.TxtMonto.Location = New System.Drawing.Point(100, 152)
        Me.TxtMonto.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtMonto)
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(12, 183)
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.Text = "Responsable:"
        Me.Label7.AutoSize = True
        Me.Controls.Add(Me.Label7)
        Me.TxtResponsable.Name = "TxtResponsable"
        Me.TxtResponsable.Location = New System.Drawing.Point(100, 180)
        Me.TxtResponsable.Size = New System.Drawing.Size(250, 20)
        Me.Controls.Add(Me.TxtResponsable)
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(370, 15)
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.Text = "Fecha:"
        Me.Label8.AutoSize = True
        Me.Controls.Add(Me.Label8)
        Me.DtFecha.Name = "DtFecha"
        Me.DtFecha.Location = New System.Drawing.Point(460, 12)
        Me.DtFecha.Size = New System.Drawing.Size(200, 20)
        Me.DtFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Controls.Add(Me.DtFecha)
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(370, 43)
        Me.Label9.Size = New System.Drawing.Size(80, 13)
        Me.Label9.Text = "Proveedor:"
        Me.Label9.AutoSize = True
        Me.Controls.Add(Me.Label9)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.Location = New System.Drawing.Point(460, 40)
        Me.TxtProveedor.Size = New System.Drawing.Size(200, 20)
        Me.TxtProveedor.ReadOnly = True
        Me.Controls.Add(Me.TxtProveedor)
        Me.BtnProveedor.Name = "BtnProveedor"
        Me.BtnProveedor.Location = New System.Drawing.Point(665, 38)
        Me.BtnProveedor.Size = New System.Drawing.Size(35, 24)
        Me.BtnProveedor.Text = "..."
        Me.Controls.Add(Me.BtnProveedor)
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(370, 71)
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.Text = "Departamento:"
        Me.Label10.AutoSize = True
        Me.Controls.Add(Me.Label10)
        Me.CmbDepartamento.Name = "CmbDepartamento"
        Me.CmbDepartamento.Location = New System.Drawing.Point(460, 68)
        Me.CmbDepartamento.Size = New System.Drawing.Size(200, 21)
        Me.CmbDepartamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.CmbDepartamento)
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(370, 99)
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.Text = "Moneda:"
        Me.Label11.AutoSize = True
        Me.Controls.Add(Me.Label11)
        Me.CmbMoneda.Name = "CmbMoneda"
        Me.CmbMoneda.Location = New System.Drawing.Point(460, 96)
        Me.CmbMoneda.Size = New System.Drawing.Size(200, 21)
        Me.CmbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.CmbMoneda)
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(370, 127)
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.Text = "Clasificacion:"
        Me.Label12.AutoSize = True
        Me.Controls.Add(Me.Label12)
        Me.CmbClasificacion.Name = "CmbClasificacion"
        Me.CmbClasificacion.Location = New System.Drawing.Point(460, 124)
        Me.CmbClasificacion.Size = New System.Drawing.Size(200, 21)
        Me.CmbClasificacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.CmbClasificacion)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Location = New System.Drawing.Point(12, 215)
        Me.BtnNuevo.Size = New System.Drawing.Size(94, 30)
        Me.BtnNuevo.Text = "Nuevo"
        Me.Controls.Add(Me.BtnNuevo)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Location = New System.Drawing.Point(112, 215)
        Me.BtnGuardar.Size = New System.Drawing.Size(94, 30)
        Me.BtnGuardar.Text = "Guardar"
        Me.Controls.Add(Me.BtnGuardar)
        Me.BtnExportar.Name = "BtnExportar"
        Me.BtnExportar.Location = New System.Drawing.Point(212, 215)
        Me.BtnExportar.Size = New System.Drawing.Size(94, 30)
        Me.BtnExportar.Text = "Exportar"
        Me.Controls.Add(Me.BtnExportar)
        Me.BtnReporte.Name = "BtnReporte"
        Me.BtnReporte.Location = New System.Drawing.Point(312, 215)
        Me.BtnReporte.Size = New System.Drawing.Size(94, 30)
        Me.BtnReporte.Text = "Reporte"
        Me.Controls.Add(Me.BtnReporte)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(412, 215)
        Me.BtnSalir.Size = New System.Drawing.Size(94, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        Me.Datos_Activos.Name = "Datos_Activos"
        Me.Datos_Activos.Location = New System.Drawing.Point(12, 255)
        Me.Datos_Activos.Size = New System.Drawing.Size(690, 250)
        Me.Datos_Activos.AllowUserToAddRows = False
        Me.Datos_Activos.ReadOnly = True
        Me.Datos_Activos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Activos)
        CType(Me.Datos_Activos, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'Catalogo_ActivoFijo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 520)
        Me.Name = "Catalogo_ActivoFijo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CATALOGO ACTIVO FIJO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtFactura As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtModelo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtMonto As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtResponsable As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DtFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents BtnProveedor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CmbMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbClasificacion As System.Windows.Forms.ComboBox
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnExportar As System.Windows.Forms.Button
    Friend WithEvents BtnReporte As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents Datos_Activos As System.Windows.Forms.DataGridView
End Class
