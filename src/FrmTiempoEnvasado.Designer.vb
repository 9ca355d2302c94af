<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTiempoEnvasado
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
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.txtlb1 = New System.Windows.Forms.TextBox()
        Me.txtrev1 = New System.Windows.Forms.TextBox()
        Me.txtT1 = New System.Windows.Forms.TextBox()
        Me.txtT2 = New System.Windows.Forms.TextBox()
        Me.txtrev2 = New System.Windows.Forms.TextBox()
        Me.txtlb2 = New System.Windows.Forms.TextBox()
        Me.Txtt3 = New System.Windows.Forms.TextBox()
        Me.txtrev3 = New System.Windows.Forms.TextBox()
        Me.txtlb3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(103, 19)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "ADICION INGREDIENTES"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(-18, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(405, 55)
        Me.Panel2.TabIndex = 1336
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(291, 194)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(83, 33)
        Me.BtnCancelar.TabIndex = 1338
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(197, 194)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(77, 33)
        Me.BtnAceptar.TabIndex = 1337
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(12, 102)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(85, 18)
        Me.CheckBox1.TabIndex = 1339
        Me.CheckBox1.Text = "1a. Adicion"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(12, 125)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(89, 18)
        Me.CheckBox2.TabIndex = 1340
        Me.CheckBox2.Text = "2da Adicion"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(12, 148)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(87, 18)
        Me.CheckBox3.TabIndex = 1341
        Me.CheckBox3.Text = "3ra Adicion"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'txtlb1
        '
        Me.txtlb1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtlb1.Location = New System.Drawing.Point(143, 99)
        Me.txtlb1.Name = "txtlb1"
        Me.txtlb1.Size = New System.Drawing.Size(49, 20)
        Me.txtlb1.TabIndex = 1342
        '
        'txtrev1
        '
        Me.txtrev1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtrev1.Location = New System.Drawing.Point(225, 99)
        Me.txtrev1.Name = "txtrev1"
        Me.txtrev1.Size = New System.Drawing.Size(49, 20)
        Me.txtrev1.TabIndex = 1343
        '
        'txtT1
        '
        Me.txtT1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtT1.Location = New System.Drawing.Point(310, 99)
        Me.txtT1.Name = "txtT1"
        Me.txtT1.Size = New System.Drawing.Size(49, 20)
        Me.txtT1.TabIndex = 1344
        '
        'txtT2
        '
        Me.txtT2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtT2.Location = New System.Drawing.Point(310, 123)
        Me.txtT2.Name = "txtT2"
        Me.txtT2.Size = New System.Drawing.Size(49, 20)
        Me.txtT2.TabIndex = 1347
        '
        'txtrev2
        '
        Me.txtrev2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtrev2.Location = New System.Drawing.Point(225, 123)
        Me.txtrev2.Name = "txtrev2"
        Me.txtrev2.Size = New System.Drawing.Size(49, 20)
        Me.txtrev2.TabIndex = 1346
        '
        'txtlb2
        '
        Me.txtlb2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtlb2.Location = New System.Drawing.Point(143, 123)
        Me.txtlb2.Name = "txtlb2"
        Me.txtlb2.Size = New System.Drawing.Size(49, 20)
        Me.txtlb2.TabIndex = 1345
        '
        'Txtt3
        '
        Me.Txtt3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txtt3.Location = New System.Drawing.Point(310, 148)
        Me.Txtt3.Name = "Txtt3"
        Me.Txtt3.Size = New System.Drawing.Size(49, 20)
        Me.Txtt3.TabIndex = 1350
        '
        'txtrev3
        '
        Me.txtrev3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtrev3.Location = New System.Drawing.Point(225, 148)
        Me.txtrev3.Name = "txtrev3"
        Me.txtrev3.Size = New System.Drawing.Size(49, 20)
        Me.txtrev3.TabIndex = 1349
        '
        'txtlb3
        '
        Me.txtlb3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtlb3.Location = New System.Drawing.Point(143, 148)
        Me.txtlb3.Name = "txtlb3"
        Me.txtlb3.Size = New System.Drawing.Size(49, 20)
        Me.txtlb3.TabIndex = 1348
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(159, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 15)
        Me.Label1.TabIndex = 1351
        Me.Label1.Text = "Lb"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(236, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 15)
        Me.Label2.TabIndex = 1352
        Me.Label2.Text = "Rev"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(325, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 15)
        Me.Label3.TabIndex = 1353
        Me.Label3.Text = "T"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(318, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 15)
        Me.Label4.TabIndex = 1354
        Me.Label4.Text = "(min)"
        '
        'FrmTiempoEnvasado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 239)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txtt3)
        Me.Controls.Add(Me.txtrev3)
        Me.Controls.Add(Me.txtlb3)
        Me.Controls.Add(Me.txtT2)
        Me.Controls.Add(Me.txtrev2)
        Me.Controls.Add(Me.txtlb2)
        Me.Controls.Add(Me.txtT1)
        Me.Controls.Add(Me.txtrev1)
        Me.Controls.Add(Me.txtlb1)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "FrmTiempoEnvasado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmTiempoEnvasado"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtlb1 As System.Windows.Forms.TextBox
    Friend WithEvents txtrev1 As System.Windows.Forms.TextBox
    Friend WithEvents txtT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtrev2 As System.Windows.Forms.TextBox
    Friend WithEvents txtlb2 As System.Windows.Forms.TextBox
    Friend WithEvents Txtt3 As System.Windows.Forms.TextBox
    Friend WithEvents txtrev3 As System.Windows.Forms.TextBox
    Friend WithEvents txtlb3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
End Class
