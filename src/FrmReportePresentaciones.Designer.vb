<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportePresentaciones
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
        Me.CmbFormula = New System.Windows.Forms.ComboBox()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Opcion2 = New System.Windows.Forms.RadioButton()
        Me.Opcion1 = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbPresentacion = New System.Windows.Forms.ComboBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmbFormula
        '
        Me.CmbFormula.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFormula.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbFormula.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbFormula.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.CmbFormula.FormattingEnabled = True
        Me.CmbFormula.Location = New System.Drawing.Point(15, 207)
        Me.CmbFormula.Name = "CmbFormula"
        Me.CmbFormula.Size = New System.Drawing.Size(288, 23)
        Me.CmbFormula.TabIndex = 380
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(401, 337)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 379
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(289, 337)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 378
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 377
        Me.Label5.Text = "Formula"
        '
        'Opcion2
        '
        Me.Opcion2.AutoSize = True
        Me.Opcion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion2.Location = New System.Drawing.Point(12, 140)
        Me.Opcion2.Name = "Opcion2"
        Me.Opcion2.Size = New System.Drawing.Size(99, 20)
        Me.Opcion2.TabIndex = 376
        Me.Opcion2.Text = "Por Formula"
        Me.Opcion2.UseVisualStyleBackColor = True
        '
        'Opcion1
        '
        Me.Opcion1.AutoSize = True
        Me.Opcion1.Checked = True
        Me.Opcion1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Opcion1.Location = New System.Drawing.Point(12, 96)
        Me.Opcion1.Name = "Opcion1"
        Me.Opcion1.Size = New System.Drawing.Size(176, 20)
        Me.Opcion1.TabIndex = 375
        Me.Opcion1.TabStop = True
        Me.Opcion1.Text = "Todas las Prsentaciones"
        Me.Opcion1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(0, 2)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(562, 64)
        Me.Panel4.TabIndex = 1108
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(197, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 23)
        Me.Label2.TabIndex = 376
        Me.Label2.Text = "PRESENTACIONES"
        '
        'CmbPresentacion
        '
        Me.CmbPresentacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPresentacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbPresentacion.Font = New System.Drawing.Font("Arial", 8.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPresentacion.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.CmbPresentacion.FormattingEnabled = True
        Me.CmbPresentacion.Location = New System.Drawing.Point(15, 291)
        Me.CmbPresentacion.Name = "CmbPresentacion"
        Me.CmbPresentacion.Size = New System.Drawing.Size(483, 23)
        Me.CmbPresentacion.TabIndex = 1110
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(12, 252)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(129, 20)
        Me.RadioButton1.TabIndex = 1109
        Me.RadioButton1.Text = "Por Presentacion"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'FrmReportePresentaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 404)
        Me.Controls.Add(Me.CmbPresentacion)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.CmbFormula)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Opcion2)
        Me.Controls.Add(Me.Opcion1)
        Me.Name = "FrmReportePresentaciones"
        Me.Text = "FrmReportePresentaciones"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmbFormula As System.Windows.Forms.ComboBox
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Opcion2 As System.Windows.Forms.RadioButton
    Friend WithEvents Opcion1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbPresentacion As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
End Class
