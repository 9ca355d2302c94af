<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListadoSalidaPorDesecho
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Datos_Manifiesto = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnNuevo = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox()
        Me.MaskFfin = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.Datos_Manifiesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Datos_Manifiesto
        '
        Me.Datos_Manifiesto.AllowUserToAddRows = False
        Me.Datos_Manifiesto.AllowUserToDeleteRows = False
        Me.Datos_Manifiesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Manifiesto.Location = New System.Drawing.Point(0, 132)
        Me.Datos_Manifiesto.MultiSelect = False
        Me.Datos_Manifiesto.Name = "Datos_Manifiesto"
        Me.Datos_Manifiesto.ReadOnly = True
        Me.Datos_Manifiesto.Size = New System.Drawing.Size(950, 526)
        Me.Datos_Manifiesto.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.BtnNuevo)
        Me.Panel4.Controls.Add(Me.BtnSalir)
        Me.Panel4.Location = New System.Drawing.Point(0, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(950, 64)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(420, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "LISTADO DE SALIDAS POR FORMULA"
        '
        'BtnNuevo
        '
        Me.BtnNuevo.BackColor = System.Drawing.Color.White
        Me.BtnNuevo.Location = New System.Drawing.Point(31, 5)
        Me.BtnNuevo.Name = "BtnNuevo"
        Me.BtnNuevo.Size = New System.Drawing.Size(60, 38)
        Me.BtnNuevo.Text = "&Nuevo"
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.White
        Me.BtnSalir.Location = New System.Drawing.Point(100, 5)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(60, 38)
        Me.BtnSalir.Text = "&Salir"
        '
        'MaskFInicio / MaskFfin
        '
        Me.MaskFInicio.Location = New System.Drawing.Point(76, 96)
        Me.MaskFInicio.Mask = "00/00/0000"
        Me.MaskFInicio.Name = "MaskFInicio"
        Me.MaskFInicio.Size = New System.Drawing.Size(115, 20)
        Me.MaskFInicio.ValidatingType = GetType(Date)
        Me.MaskFfin.Location = New System.Drawing.Point(277, 96)
        Me.MaskFfin.Mask = "00/00/0000"
        Me.MaskFfin.Name = "MaskFfin"
        Me.MaskFfin.Size = New System.Drawing.Size(115, 20)
        Me.MaskFfin.ValidatingType = GetType(Date)
        '
        'Label9 / Label3
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Del:"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(238, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Al:"
        '
        'FrmListadoSalidaPorDesecho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 676)
        Me.Controls.Add(Me.Datos_Manifiesto)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.MaskFfin)
        Me.Controls.Add(Me.MaskFInicio)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Name = "FrmListadoSalidaPorDesecho"
        Me.Text = "Listado de Salidas por Formula"
        CType(Me.Datos_Manifiesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Datos_Manifiesto As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
