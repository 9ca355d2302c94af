<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguracionRutas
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
        Me.TxtNombreRecorrido = New System.Windows.Forms.TextBox()
        Me.BtnBuscarRuta = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtHoraInicio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtHoraFin = New System.Windows.Forms.TextBox()
        Me.BtnAgregar = New System.Windows.Forms.Button()
        Me.BtnQuitar = New System.Windows.Forms.Button()
        Me.Detalle_Ruta = New System.Windows.Forms.DataGridView()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Detalle_Ruta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.Text = "Recorrido:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.TxtNombreRecorrido.Name = "TxtNombreRecorrido"
        Me.TxtNombreRecorrido.Location = New System.Drawing.Point(110, 12)
        Me.TxtNombreRecorrido.Size = New System.Drawing.Size(300, 20)
        Me.Controls.Add(Me.TxtNombreRecorrido)
        Me.BtnBuscarRuta.Name = "BtnBuscarRuta"
        Me.BtnBuscarRuta.Location = New System.Drawing.Point(415, 10)
        Me.BtnBuscarRuta.Size = New System.Drawing.Size(35, 24)
        Me.BtnBuscarRuta.Text = "..."
        Me.Controls.Add(Me.BtnBuscarRuta)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.Text = "Hora inicio:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtHoraInicio.Name = "TxtHoraInicio"
        Me.TxtHoraInicio.Location = New System.Drawing.Point(110, 42)
        Me.TxtHoraInicio.Size = New System.Drawing.Size(70, 20)
        Me.Controls.Add(Me.TxtHoraInicio)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(190, 45)
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.Text = "Hora fin:"
        Me.Label3.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.TxtHoraFin.Name = "TxtHoraFin"
        Me.TxtHoraFin.Location = New System.Drawing.Point(255, 42)
        Me.TxtHoraFin.Size = New System.Drawing.Size(70, 20)
        Me.Controls.Add(Me.TxtHoraFin)
        Me.BtnAgregar.Name = "BtnAgregar"
        Me.BtnAgregar.Location = New System.Drawing.Point(335, 40)
        Me.BtnAgregar.Size = New System.Drawing.Size(70, 24)
        Me.BtnAgregar.Text = "Agregar"
        Me.Controls.Add(Me.BtnAgregar)
        Me.BtnQuitar.Name = "BtnQuitar"
        Me.BtnQuitar.Location = New System.Drawing.Point(410, 40)
        Me.BtnQuitar.Size = New System.Drawing.Size(70, 24)
        Me.BtnQuitar.Text = "Quitar"
        Me.Controls.Add(Me.BtnQuitar)
        Me.Detalle_Ruta.Name = "Detalle_Ruta"
        Me.Detalle_Ruta.Location = New System.Drawing.Point(12, 75)
        Me.Detalle_Ruta.Size = New System.Drawing.Size(520, 280)
        Me.Detalle_Ruta.AllowUserToAddRows = False
        Me.Detalle_Ruta.ReadOnly = True
        Me.Detalle_Ruta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Detalle_Ruta)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Location = New System.Drawing.Point(12, 365)
        Me.BtnNuevo.Size = New System.Drawing.Size(94, 30)
        Me.BtnNuevo.Text = "Nuevo"
        Me.Controls.Add(Me.BtnNuevo)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Location = New System.Drawing.Point(112, 365)
        Me.BtnGuardar.Size = New System.Drawing.Size(94, 30)
        Me.BtnGuardar.Text = "Guardar"
        Me.Controls.Add(Me.BtnGuardar)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(212, 365)
        Me.BtnSalir.Size = New System.Drawing.Size(94, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Detalle_Ruta, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmConfiguracionRutas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 405)
        Me.Name = "FrmConfiguracionRutas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CONFIGURACION DE RUTAS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtNombreRecorrido As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarRuta As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtHoraInicio As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtHoraFin As System.Windows.Forms.TextBox
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents Detalle_Ruta As System.Windows.Forms.DataGridView
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
