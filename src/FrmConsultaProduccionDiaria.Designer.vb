<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsultaProduccionDiaria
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
        Me.Datos_Lotes = New System.Windows.Forms.DataGridView
        Me.MaskFfin = New System.Windows.Forms.MaskedTextBox
        Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.BtnCancelar = New System.Windows.Forms.Button
        Me.BtnAceptar = New System.Windows.Forms.Button
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Datos_Lotes
        '
        Me.Datos_Lotes.AllowUserToAddRows = False
        Me.Datos_Lotes.AllowUserToDeleteRows = False
        Me.Datos_Lotes.AllowUserToOrderColumns = True
        Me.Datos_Lotes.AllowUserToResizeColumns = False
        Me.Datos_Lotes.AllowUserToResizeRows = False
        Me.Datos_Lotes.BackgroundColor = System.Drawing.Color.White
        Me.Datos_Lotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Lotes.Location = New System.Drawing.Point(2, 111)
        Me.Datos_Lotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Lotes.MultiSelect = False
        Me.Datos_Lotes.Name = "Datos_Lotes"
        Me.Datos_Lotes.ReadOnly = True
        Me.Datos_Lotes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Datos_Lotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Lotes.Size = New System.Drawing.Size(662, 382)
        Me.Datos_Lotes.StandardTab = True
        Me.Datos_Lotes.TabIndex = 1112
        Me.Datos_Lotes.TabStop = False
        '
        'MaskFfin
        '
        Me.MaskFfin.Location = New System.Drawing.Point(281, 76)
        Me.MaskFfin.Mask = "00/00/0000"
        Me.MaskFfin.Name = "MaskFfin"
        Me.MaskFfin.Size = New System.Drawing.Size(105, 20)
        Me.MaskFfin.TabIndex = 1111
        Me.MaskFfin.ValidatingType = GetType(Date)
        '
        'MaskFInicio
        '
        Me.MaskFInicio.Location = New System.Drawing.Point(80, 76)
        Me.MaskFInicio.Mask = "00/00/0000"
        Me.MaskFInicio.Name = "MaskFInicio"
        Me.MaskFInicio.Size = New System.Drawing.Size(105, 20)
        Me.MaskFInicio.TabIndex = 1110
        Me.MaskFInicio.Text = "01042019"
        Me.MaskFInicio.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(43, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 17)
        Me.Label9.TabIndex = 1109
        Me.Label9.Text = "Del:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(242, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 17)
        Me.Label3.TabIndex = 1108
        Me.Label3.Text = "Al:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(2, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(662, 55)
        Me.Panel2.TabIndex = 1178
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(175, 17)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(276, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Listado de Produccion Por dia"
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(585, 500)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(79, 38)
        Me.BtnCancelar.TabIndex = 1180
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(490, 500)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(79, 38)
        Me.BtnAceptar.TabIndex = 1179
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'FrmConsultaProduccionDiaria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 549)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Datos_Lotes)
        Me.Controls.Add(Me.MaskFfin)
        Me.Controls.Add(Me.MaskFInicio)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.KeyPreview = True
        Me.Name = "FrmConsultaProduccionDiaria"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmConsultaProduccionDiaria"
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Datos_Lotes As System.Windows.Forms.DataGridView
    Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
End Class
