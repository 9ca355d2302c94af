<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsultaLotesRecibidos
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MaskFfin = New System.Windows.Forms.MaskedTextBox()
        Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox()
        Me.DatosRecibaAvo = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        CType(Me.DatosRecibaAvo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MaskFfin
        '
        Me.MaskFfin.Location = New System.Drawing.Point(290, 86)
        Me.MaskFfin.Mask = "00/00/0000"
        Me.MaskFfin.Name = "MaskFfin"
        Me.MaskFfin.Size = New System.Drawing.Size(115, 20)
        Me.MaskFfin.TabIndex = 1096
        Me.MaskFfin.ValidatingType = GetType(Date)
        '
        'MaskFInicio
        '
        Me.MaskFInicio.Location = New System.Drawing.Point(89, 86)
        Me.MaskFInicio.Mask = "00/00/0000"
        Me.MaskFInicio.Name = "MaskFInicio"
        Me.MaskFInicio.Size = New System.Drawing.Size(115, 20)
        Me.MaskFInicio.TabIndex = 1095
        Me.MaskFInicio.ValidatingType = GetType(Date)
        '
        'DatosRecibaAvo
        '
        Me.DatosRecibaAvo.AllowUserToAddRows = False
        Me.DatosRecibaAvo.AllowUserToDeleteRows = False
        Me.DatosRecibaAvo.AllowUserToOrderColumns = True
        Me.DatosRecibaAvo.AllowUserToResizeColumns = False
        Me.DatosRecibaAvo.AllowUserToResizeRows = False
        Me.DatosRecibaAvo.BackgroundColor = System.Drawing.Color.White
        Me.DatosRecibaAvo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosRecibaAvo.Location = New System.Drawing.Point(1, 141)
        Me.DatosRecibaAvo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DatosRecibaAvo.MultiSelect = False
        Me.DatosRecibaAvo.Name = "DatosRecibaAvo"
        Me.DatosRecibaAvo.ReadOnly = True
        Me.DatosRecibaAvo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DatosRecibaAvo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DatosRecibaAvo.Size = New System.Drawing.Size(1023, 567)
        Me.DatosRecibaAvo.StandardTab = True
        Me.DatosRecibaAvo.TabIndex = 1094
        Me.DatosRecibaAvo.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(1, 2)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1023, 64)
        Me.Panel4.TabIndex = 1093
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(383, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(241, 23)
        Me.Label2.TabIndex = 375
        Me.Label2.Text = "LOTES AGUACATE RECIBIDOS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(41, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 17)
        Me.Label9.TabIndex = 1092
        Me.Label9.Text = "Del:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(215, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 17)
        Me.Label3.TabIndex = 1091
        Me.Label3.Text = "Al:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(938, 715)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(79, 38)
        Me.BtnCancelar.TabIndex = 1182
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(843, 715)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(79, 38)
        Me.BtnAceptar.TabIndex = 1181
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'FrmConsultaLotesRecibidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1027, 768)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.MaskFfin)
        Me.Controls.Add(Me.MaskFInicio)
        Me.Controls.Add(Me.DatosRecibaAvo)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.KeyPreview = True
        Me.Name = "FrmConsultaLotesRecibidos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmConsultaLotesRecibidos"
        CType(Me.DatosRecibaAvo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DatosRecibaAvo As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
End Class
