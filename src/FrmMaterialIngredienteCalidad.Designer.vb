<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaterialIngredienteCalidad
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
        Me.DTPFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.Text = "Fecha inicio:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.DTPFechaInicio.Name = "DTPFechaInicio"
        Me.DTPFechaInicio.Location = New System.Drawing.Point(110, 16)
        Me.DTPFechaInicio.Size = New System.Drawing.Size(200, 20)
        Me.DTPFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Controls.Add(Me.DTPFechaInicio)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.Text = "Fecha fin:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Location = New System.Drawing.Point(110, 46)
        Me.DTPFechaFin.Size = New System.Drawing.Size(200, 20)
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Controls.Add(Me.DTPFechaFin)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Location = New System.Drawing.Point(110, 95)
        Me.BtnAceptar.Size = New System.Drawing.Size(95, 30)
        Me.BtnAceptar.Text = "Aceptar"
        Me.Controls.Add(Me.BtnAceptar)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Location = New System.Drawing.Point(215, 95)
        Me.BtnCancelar.Size = New System.Drawing.Size(95, 30)
        Me.BtnCancelar.Text = "Cancelar"
        Me.Controls.Add(Me.BtnCancelar)
        '
        'FrmMaterialIngredienteCalidad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 150)
        Me.Name = "FrmMaterialIngredienteCalidad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "REPORTE DE INGREDIENTES Y MATERIALES UTILIZADOS (CALIDAD)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DTPFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
End Class
