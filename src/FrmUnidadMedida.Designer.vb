<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUnidadMedida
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
        Me.TxtAbreviacion = New System.Windows.Forms.TextBox()
        Me.Datos_Unidades = New System.Windows.Forms.DataGridView()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnEditar = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_Unidades, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label2.Text = "Unidad:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtNombre.Name = "TxtNombre"
        Me.TxtNombre.Location = New System.Drawing.Point(100, 42)
        Me.TxtNombre.Size = New System.Drawing.Size(350, 20)
        Me.Controls.Add(Me.TxtNombre)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.Text = "Abreviacion:"
        Me.Label3.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.TxtAbreviacion.Name = "TxtAbreviacion"
        Me.TxtAbreviacion.Location = New System.Drawing.Point(100, 72)
        Me.TxtAbreviacion.Size = New System.Drawing.Size(200, 20)
        Me.Controls.Add(Me.TxtAbreviacion)
        Me.Datos_Unidades.Name = "Datos_Unidades"
        Me.Datos_Unidades.Location = New System.Drawing.Point(12, 150)
        Me.Datos_Unidades.Size = New System.Drawing.Size(440, 255)
        Me.Datos_Unidades.AllowUserToAddRows = False
        Me.Datos_Unidades.ReadOnly = True
        Me.Datos_Unidades.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Unidades)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Location = New System.Drawing.Point(12, 105)
        Me.BtnNuevo.Size = New System.Drawing.Size(84, 30)
        Me.BtnNuevo.Text = "Nuevo"
        Me.Controls.Add(Me.BtnNuevo)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Location = New System.Drawing.Point(102, 105)
        Me.BtnGuardar.Size = New System.Drawing.Size(84, 30)
        Me.BtnGuardar.Text = "Guardar"
        Me.Controls.Add(Me.BtnGuardar)
        Me.BtnEditar.Name = "BtnEditar"
        Me.BtnEditar.Location = New System.Drawing.Point(192, 105)
        Me.BtnEditar.Size = New System.Drawing.Size(84, 30)
        Me.BtnEditar.Text = "Editar"
        Me.Controls.Add(Me.BtnEditar)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Location = New System.Drawing.Point(282, 105)
        Me.BtnEliminar.Size = New System.Drawing.Size(84, 30)
        Me.BtnEliminar.Text = "Eliminar"
        Me.Controls.Add(Me.BtnEliminar)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(372, 105)
        Me.BtnSalir.Size = New System.Drawing.Size(84, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Datos_Unidades, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmUnidadMedida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 420)
        Me.Name = "FrmUnidadMedida"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CATALOGO DE UNIDADES DE MEDIDA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtAbreviacion As System.Windows.Forms.TextBox
    Friend WithEvents Datos_Unidades As System.Windows.Forms.DataGridView
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
