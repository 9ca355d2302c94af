<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsRepRecorridos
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
        Me.TxtRuta = New System.Windows.Forms.TextBox()
        Me.BtnRuta = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtVigilante = New System.Windows.Forms.TextBox()
        Me.BtnVigilante = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DtFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.BtnConsultar = New System.Windows.Forms.Button()
        Me.LblPeriodo = New System.Windows.Forms.Label()
        Me.Datos_Recorridos = New System.Windows.Forms.DataGridView()
        Me.BtnSalir = New System.Windows.Forms.Button()
        CType(Me.Datos_Recorridos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.Text = "Ruta:"
        Me.Label1.AutoSize = True
        Me.Controls.Add(Me.Label1)
        Me.TxtRuta.Name = "TxtRuta"
        Me.TxtRuta.Location = New System.Drawing.Point(90, 12)
        Me.TxtRuta.Size = New System.Drawing.Size(250, 20)
        Me.TxtRuta.ReadOnly = True
        Me.Controls.Add(Me.TxtRuta)
        Me.BtnRuta.Name = "BtnRuta"
        Me.BtnRuta.Location = New System.Drawing.Point(345, 10)
        Me.BtnRuta.Size = New System.Drawing.Size(35, 24)
        Me.BtnRuta.Text = "..."
        Me.Controls.Add(Me.BtnRuta)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.Text = "Vigilante:"
        Me.Label2.AutoSize = True
        Me.Controls.Add(Me.Label2)
        Me.TxtVigilante.Name = "TxtVigilante"
        Me.TxtVigilante.Location = New System.Drawing.Point(90, 42)
        Me.TxtVigilante.Size = New System.Drawing.Size(250, 20)
        Me.TxtVigilante.ReadOnly = True
        Me.Controls.Add(Me.TxtVigilante)
        Me.BtnVigilante.Name = "BtnVigilante"
        Me.BtnVigilante.Location = New System.Drawing.Point(345, 40)
        Me.BtnVigilante.Size = New System.Drawing.Size(35, 24)
        Me.BtnVigilante.Text = "..."
        Me.Controls.Add(Me.BtnVigilante)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.Text = "Del:"
        Me.Label3.AutoSize = True
        Me.Controls.Add(Me.Label3)
        Me.DtFechaInicio.Name = "DtFechaInicio"
        Me.DtFechaInicio.Location = New System.Drawing.Point(90, 72)
        Me.DtFechaInicio.Size = New System.Drawing.Size(110, 20)
        Me.DtFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Controls.Add(Me.DtFechaInicio)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(210, 75)
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.Text = "Al:"
        Me.Label4.AutoSize = True
        Me.Controls.Add(Me.Label4)
        Me.DtFechaFin.Name = "DtFechaFin"
        Me.DtFechaFin.Location = New System.Drawing.Point(240, 72)
        Me.DtFechaFin.Size = New System.Drawing.Size(110, 20)
        Me.DtFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.Controls.Add(Me.DtFechaFin)
        Me.BtnConsultar.Name = "BtnConsultar"
        Me.BtnConsultar.Location = New System.Drawing.Point(390, 70)
        Me.BtnConsultar.Size = New System.Drawing.Size(80, 24)
        Me.BtnConsultar.Text = "Consultar"
        Me.Controls.Add(Me.BtnConsultar)
        Me.LblPeriodo.Name = "LblPeriodo"
        Me.LblPeriodo.Location = New System.Drawing.Point(12, 105)
        Me.LblPeriodo.Size = New System.Drawing.Size(300, 13)
        Me.LblPeriodo.Text = ""
        Me.LblPeriodo.AutoSize = True
        Me.Controls.Add(Me.LblPeriodo)
        Me.Datos_Recorridos.Name = "Datos_Recorridos"
        Me.Datos_Recorridos.Location = New System.Drawing.Point(12, 125)
        Me.Datos_Recorridos.Size = New System.Drawing.Size(520, 255)
        Me.Datos_Recorridos.AllowUserToAddRows = False
        Me.Datos_Recorridos.ReadOnly = True
        Me.Datos_Recorridos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Controls.Add(Me.Datos_Recorridos)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Location = New System.Drawing.Point(440, 390)
        Me.BtnSalir.Size = New System.Drawing.Size(90, 30)
        Me.BtnSalir.Text = "Salir"
        Me.Controls.Add(Me.BtnSalir)
        CType(Me.Datos_Recorridos, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'FrmConsRepRecorridos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 430)
        Me.Name = "FrmConsRepRecorridos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "REPORTE DE RECORRIDOS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtRuta As System.Windows.Forms.TextBox
    Friend WithEvents BtnRuta As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtVigilante As System.Windows.Forms.TextBox
    Friend WithEvents BtnVigilante As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DtFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DtFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnConsultar As System.Windows.Forms.Button
    Friend WithEvents LblPeriodo As System.Windows.Forms.Label
    Friend WithEvents Datos_Recorridos As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
End Class
