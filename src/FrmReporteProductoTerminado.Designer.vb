<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReporteProductoTerminado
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtLote = New System.Windows.Forms.TextBox()
        Me.BtnConsMaterial = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ChkHabilitar = New System.Windows.Forms.CheckBox()
        Me.DTPFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.DTPFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.BtnLimpiar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(1, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(570, 44)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(182, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Reporte de Producto Terminado"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Día de Producción"
        Me.TxtLote.Enabled = False
        Me.TxtLote.Location = New System.Drawing.Point(8, 82)
        Me.TxtLote.Name = "TxtLote"
        Me.TxtLote.Size = New System.Drawing.Size(499, 20)
        Me.BtnConsMaterial.Location = New System.Drawing.Point(513, 77)
        Me.BtnConsMaterial.Name = "BtnConsMaterial"
        Me.BtnConsMaterial.Size = New System.Drawing.Size(47, 30)
        Me.BtnConsMaterial.Text = "..."
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.Location = New System.Drawing.Point(8, 115)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 21)
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(175, 115)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(385, 20)
        Me.ChkHabilitar.AutoSize = True
        Me.ChkHabilitar.Location = New System.Drawing.Point(8, 150)
        Me.ChkHabilitar.Name = "ChkHabilitar"
        Me.ChkHabilitar.Text = "Rango de fechas"
        Me.DTPFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPFechaInicio.Location = New System.Drawing.Point(140, 148)
        Me.DTPFechaInicio.Name = "DTPFechaInicio"
        Me.DTPFechaInicio.Size = New System.Drawing.Size(110, 20)
        Me.DTPFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DTPFechaFin.Location = New System.Drawing.Point(260, 148)
        Me.DTPFechaFin.Name = "DTPFechaFin"
        Me.DTPFechaFin.Size = New System.Drawing.Size(110, 20)
        Me.BtnLimpiar.Location = New System.Drawing.Point(259, 190)
        Me.BtnLimpiar.Name = "BtnLimpiar"
        Me.BtnLimpiar.Size = New System.Drawing.Size(79, 27)
        Me.BtnLimpiar.Text = "Limpiar"
        Me.BtnAceptar.Location = New System.Drawing.Point(354, 190)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(79, 27)
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnCancelar.Location = New System.Drawing.Point(449, 190)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(79, 27)
        Me.BtnCancelar.Text = "Cancelar"
        Me.ClientSize = New System.Drawing.Size(570, 230)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel2, Me.Label3, Me.TxtLote, Me.BtnConsMaterial, Me.ComboBox1, Me.TextBox1, Me.ChkHabilitar, Me.DTPFechaInicio, Me.DTPFechaFin, Me.BtnLimpiar, Me.BtnAceptar, Me.BtnCancelar})
        Me.Name = "FrmReporteProductoTerminado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmReporteProductoTerminado"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents BtnLimpiar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
End Class
