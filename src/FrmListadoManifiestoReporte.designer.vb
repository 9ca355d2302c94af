<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListadoManifiestoReporte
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
        Me.Datos_Manifiesto = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MaskFfin = New System.Windows.Forms.MaskedTextBox()
        Me.MaskFInicio = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        CType(Me.Datos_Manifiesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Datos_Manifiesto
        '
        Me.Datos_Manifiesto.AllowUserToAddRows = False
        Me.Datos_Manifiesto.AllowUserToDeleteRows = False
        Me.Datos_Manifiesto.AllowUserToOrderColumns = True
        Me.Datos_Manifiesto.AllowUserToResizeColumns = False
        Me.Datos_Manifiesto.AllowUserToResizeRows = False
        Me.Datos_Manifiesto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Manifiesto.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.Datos_Manifiesto.Location = New System.Drawing.Point(13, 140)
        Me.Datos_Manifiesto.MultiSelect = False
        Me.Datos_Manifiesto.Name = "Datos_Manifiesto"
        Me.Datos_Manifiesto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Datos_Manifiesto.Size = New System.Drawing.Size(961, 526)
        Me.Datos_Manifiesto.StandardTab = True
        Me.Datos_Manifiesto.TabIndex = 1082
        Me.Datos_Manifiesto.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(13, 14)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(975, 64)
        Me.Panel4.TabIndex = 1081
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(378, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 23)
        Me.Label2.TabIndex = 376
        Me.Label2.Text = "LISTADO DE MANIFIESTOS"
        '
        'MaskFfin
        '
        Me.MaskFfin.Location = New System.Drawing.Point(315, 104)
        Me.MaskFfin.Mask = "00/00/0000"
        Me.MaskFfin.Name = "MaskFfin"
        Me.MaskFfin.Size = New System.Drawing.Size(115, 20)
        Me.MaskFfin.TabIndex = 1080
        Me.MaskFfin.ValidatingType = GetType(Date)
        '
        'MaskFInicio
        '
        Me.MaskFInicio.Location = New System.Drawing.Point(114, 104)
        Me.MaskFInicio.Mask = "00/00/0000"
        Me.MaskFInicio.Name = "MaskFInicio"
        Me.MaskFInicio.Size = New System.Drawing.Size(115, 20)
        Me.MaskFInicio.TabIndex = 1079
        Me.MaskFInicio.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(52, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 17)
        Me.Label9.TabIndex = 1078
        Me.Label9.Text = "Del:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(276, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 17)
        Me.Label3.TabIndex = 1077
        Me.Label3.Text = "Al:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(886, 688)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(79, 38)
        Me.BtnCancelar.TabIndex = 1186
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(791, 688)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(79, 38)
        Me.BtnAceptar.TabIndex = 1185
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'FrmListadoManifiestoReporte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 749)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Datos_Manifiesto)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.MaskFfin)
        Me.Controls.Add(Me.MaskFInicio)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.KeyPreview = True
        Me.Name = "FrmListadoManifiestoReporte"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmListadoManifiestoReporte"
        CType(Me.Datos_Manifiesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Datos_Manifiesto As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MaskFfin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskFInicio As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
End Class
