<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReporteTrazabilidad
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnLote = New System.Windows.Forms.Button()
        Me.TxtReferencia = New System.Windows.Forms.TextBox()
        Me.RLote = New System.Windows.Forms.RadioButton()
        Me.RFecha = New System.Windows.Forms.RadioButton()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.DTFecha = New System.Windows.Forms.DateTimePicker()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(2, 3)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(651, 51)
        Me.Panel2.TabIndex = 1161
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(230, 15)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(194, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Reporte Trazabilidad"
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(489, 167)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 1163
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(384, 167)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 1162
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DTFecha)
        Me.GroupBox1.Controls.Add(Me.BtnLote)
        Me.GroupBox1.Controls.Add(Me.TxtReferencia)
        Me.GroupBox1.Controls.Add(Me.RLote)
        Me.GroupBox1.Controls.Add(Me.RFecha)
        Me.GroupBox1.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(32, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(556, 101)
        Me.GroupBox1.TabIndex = 1167
        Me.GroupBox1.TabStop = False
        '
        'BtnLote
        '
        Me.BtnLote.Location = New System.Drawing.Point(463, 65)
        Me.BtnLote.Name = "BtnLote"
        Me.BtnLote.Size = New System.Drawing.Size(87, 25)
        Me.BtnLote.TabIndex = 1172
        Me.BtnLote.Text = "Buscar Lote"
        Me.BtnLote.UseVisualStyleBackColor = True
        '
        'TxtReferencia
        '
        Me.TxtReferencia.Location = New System.Drawing.Point(150, 65)
        Me.TxtReferencia.Multiline = True
        Me.TxtReferencia.Name = "TxtReferencia"
        Me.TxtReferencia.Size = New System.Drawing.Size(313, 25)
        Me.TxtReferencia.TabIndex = 1171
        '
        'RLote
        '
        Me.RLote.AutoSize = True
        Me.RLote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RLote.Location = New System.Drawing.Point(6, 65)
        Me.RLote.Name = "RLote"
        Me.RLote.Size = New System.Drawing.Size(71, 19)
        Me.RLote.TabIndex = 1168
        Me.RLote.TabStop = True
        Me.RLote.Text = "Por Lote"
        Me.RLote.UseVisualStyleBackColor = True
        '
        'RFecha
        '
        Me.RFecha.AutoSize = True
        Me.RFecha.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RFecha.Location = New System.Drawing.Point(8, 19)
        Me.RFecha.Name = "RFecha"
        Me.RFecha.Size = New System.Drawing.Size(81, 19)
        Me.RFecha.TabIndex = 1167
        Me.RFecha.TabStop = True
        Me.RFecha.Text = "Por Fecha"
        Me.RFecha.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(550, 82)
        Me.ShapeContainer1.TabIndex = 1173
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 106
        Me.LineShape1.X2 = 106
        Me.LineShape1.Y1 = 5
        Me.LineShape1.Y2 = 67
        '
        'DTFecha
        '
        Me.DTFecha.Location = New System.Drawing.Point(150, 21)
        Me.DTFecha.Name = "DTFecha"
        Me.DTFecha.Size = New System.Drawing.Size(244, 20)
        Me.DTFecha.TabIndex = 1174
        '
        'FrmReporteTrazabilidad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 214)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "FrmReporteTrazabilidad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmReporteTrazabilidad"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RLote As System.Windows.Forms.RadioButton
    Friend WithEvents RFecha As System.Windows.Forms.RadioButton
    Friend WithEvents BtnLote As System.Windows.Forms.Button
    Friend WithEvents TxtReferencia As System.Windows.Forms.TextBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents DTFecha As System.Windows.Forms.DateTimePicker
End Class
