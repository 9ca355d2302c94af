<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLotes))
        Me.Datos_Lotes = New System.Windows.Forms.DataGridView()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.LblDisponibles = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BtnDistribuir = New System.Windows.Forms.Button()
        Me.TxtCantLibras = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblNecesarias = New System.Windows.Forms.Label()
        Me.LblProducto = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnMermaProduccion = New System.Windows.Forms.Button()
        Me.BtnEliminar = New System.Windows.Forms.Button()
        Me.BtnAjustar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblCantLote = New System.Windows.Forms.Label()
        Me.LblBatch = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblIdIngrediente = New System.Windows.Forms.Label()
        Me.BtnDesechoProduccion = New System.Windows.Forms.Button()
        Me.BtnRendiemineto = New System.Windows.Forms.Button()
        Me.BtnDevoluciones = New System.Windows.Forms.Button()
        Me.BtnRendimientoLab = New System.Windows.Forms.Button()
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Datos_Lotes
        '
        Me.Datos_Lotes.AllowUserToAddRows = False
        Me.Datos_Lotes.AllowUserToDeleteRows = False
        Me.Datos_Lotes.AllowUserToOrderColumns = True
        Me.Datos_Lotes.AllowUserToResizeRows = False
        Me.Datos_Lotes.BackgroundColor = System.Drawing.Color.Gray
        Me.Datos_Lotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Lotes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Datos_Lotes.Location = New System.Drawing.Point(3, 114)
        Me.Datos_Lotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Datos_Lotes.MultiSelect = False
        Me.Datos_Lotes.Name = "Datos_Lotes"
        Me.Datos_Lotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Lotes.Size = New System.Drawing.Size(850, 179)
        Me.Datos_Lotes.StandardTab = True
        Me.Datos_Lotes.TabIndex = 408
        Me.Datos_Lotes.TabStop = False
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 14.25!)
        Me.Label87.Location = New System.Drawing.Point(57, 9)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(0, 21)
        Me.Label87.TabIndex = 1127
        '
        'LblDisponibles
        '
        Me.LblDisponibles.AutoSize = True
        Me.LblDisponibles.BackColor = System.Drawing.Color.White
        Me.LblDisponibles.Enabled = False
        Me.LblDisponibles.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDisponibles.Location = New System.Drawing.Point(230, 337)
        Me.LblDisponibles.Name = "LblDisponibles"
        Me.LblDisponibles.Size = New System.Drawing.Size(52, 18)
        Me.LblDisponibles.TabIndex = 1128
        Me.LblDisponibles.Text = "0.0000"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(36, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Location = New System.Drawing.Point(3, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(850, 51)
        Me.Panel2.TabIndex = 1160
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(291, 8)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(287, 23)
        Me.Label19.TabIndex = 1153
        Me.Label19.Text = "Lotes Disponibles por Producto"
        '
        'BtnDistribuir
        '
        Me.BtnDistribuir.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDistribuir.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDistribuir.Image = CType(resources.GetObject("BtnDistribuir.Image"), System.Drawing.Image)
        Me.BtnDistribuir.Location = New System.Drawing.Point(316, 300)
        Me.BtnDistribuir.Name = "BtnDistribuir"
        Me.BtnDistribuir.Size = New System.Drawing.Size(60, 63)
        Me.BtnDistribuir.TabIndex = 1169
        Me.BtnDistribuir.Text = "Distribuir"
        Me.BtnDistribuir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDistribuir.UseVisualStyleBackColor = False
        '
        'TxtCantLibras
        '
        Me.TxtCantLibras.BackColor = System.Drawing.Color.White
        Me.TxtCantLibras.ForeColor = System.Drawing.Color.Red
        Me.TxtCantLibras.Location = New System.Drawing.Point(777, 88)
        Me.TxtCantLibras.Multiline = True
        Me.TxtCantLibras.Name = "TxtCantLibras"
        Me.TxtCantLibras.Size = New System.Drawing.Size(57, 24)
        Me.TxtCantLibras.TabIndex = 1168
        Me.TxtCantLibras.Text = "0"
        Me.TxtCantLibras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(652, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 1171
        Me.Label2.Text = "CANT"
        '
        'LblNecesarias
        '
        Me.LblNecesarias.AutoSize = True
        Me.LblNecesarias.BackColor = System.Drawing.Color.White
        Me.LblNecesarias.Enabled = False
        Me.LblNecesarias.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNecesarias.Location = New System.Drawing.Point(652, 91)
        Me.LblNecesarias.Name = "LblNecesarias"
        Me.LblNecesarias.Size = New System.Drawing.Size(52, 18)
        Me.LblNecesarias.TabIndex = 1170
        Me.LblNecesarias.Text = "0.0000"
        '
        'LblProducto
        '
        Me.LblProducto.AutoSize = True
        Me.LblProducto.BackColor = System.Drawing.Color.White
        Me.LblProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblProducto.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProducto.ForeColor = System.Drawing.Color.Blue
        Me.LblProducto.Location = New System.Drawing.Point(87, 92)
        Me.LblProducto.Name = "LblProducto"
        Me.LblProducto.Size = New System.Drawing.Size(71, 18)
        Me.LblProducto.TabIndex = 1172
        Me.LblProducto.Text = "PRODUCTO"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(232, 317)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 1173
        Me.Label4.Text = "TOTAL"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(652, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 15)
        Me.Label5.TabIndex = 1174
        Me.Label5.Text = "REQUERIDA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(3, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 18)
        Me.Label3.TabIndex = 1175
        Me.Label3.Text = "PRODUCTO"
        '
        'BtnMermaProduccion
        '
        Me.BtnMermaProduccion.BackColor = System.Drawing.SystemColors.Control
        Me.BtnMermaProduccion.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMermaProduccion.Image = CType(resources.GetObject("BtnMermaProduccion.Image"), System.Drawing.Image)
        Me.BtnMermaProduccion.Location = New System.Drawing.Point(519, 300)
        Me.BtnMermaProduccion.Name = "BtnMermaProduccion"
        Me.BtnMermaProduccion.Size = New System.Drawing.Size(62, 63)
        Me.BtnMermaProduccion.TabIndex = 1176
        Me.BtnMermaProduccion.Text = "Merma"
        Me.BtnMermaProduccion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnMermaProduccion.UseVisualStyleBackColor = False
        '
        'BtnEliminar
        '
        Me.BtnEliminar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnEliminar.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminar.Image = CType(resources.GetObject("BtnEliminar.Image"), System.Drawing.Image)
        Me.BtnEliminar.Location = New System.Drawing.Point(382, 300)
        Me.BtnEliminar.Name = "BtnEliminar"
        Me.BtnEliminar.Size = New System.Drawing.Size(63, 63)
        Me.BtnEliminar.TabIndex = 1177
        Me.BtnEliminar.Text = "Eliminar"
        Me.BtnEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminar.UseVisualStyleBackColor = False
        '
        'BtnAjustar
        '
        Me.BtnAjustar.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAjustar.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAjustar.Image = CType(resources.GetObject("BtnAjustar.Image"), System.Drawing.Image)
        Me.BtnAjustar.Location = New System.Drawing.Point(451, 300)
        Me.BtnAjustar.Name = "BtnAjustar"
        Me.BtnAjustar.Size = New System.Drawing.Size(62, 63)
        Me.BtnAjustar.TabIndex = 1178
        Me.BtnAjustar.Text = "Ajustar "
        Me.BtnAjustar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAjustar.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(774, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 15)
        Me.Label7.TabIndex = 1180
        Me.Label7.Text = "CANT"
        '
        'LblCantLote
        '
        Me.LblCantLote.AutoSize = True
        Me.LblCantLote.BackColor = System.Drawing.Color.White
        Me.LblCantLote.Enabled = False
        Me.LblCantLote.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCantLote.Location = New System.Drawing.Point(22, 314)
        Me.LblCantLote.Name = "LblCantLote"
        Me.LblCantLote.Size = New System.Drawing.Size(52, 18)
        Me.LblCantLote.TabIndex = 1179
        Me.LblCantLote.Text = "0.0000"
        Me.LblCantLote.Visible = False
        '
        'LblBatch
        '
        Me.LblBatch.AutoSize = True
        Me.LblBatch.BackColor = System.Drawing.Color.White
        Me.LblBatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBatch.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBatch.ForeColor = System.Drawing.Color.Blue
        Me.LblBatch.Location = New System.Drawing.Point(87, 69)
        Me.LblBatch.Name = "LblBatch"
        Me.LblBatch.Size = New System.Drawing.Size(47, 18)
        Me.LblBatch.TabIndex = 1181
        Me.LblBatch.Text = "BATCH"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(3, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 18)
        Me.Label8.TabIndex = 1182
        Me.Label8.Text = "BATCH"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(774, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 1183
        Me.Label1.Text = "DESCARGAR"
        '
        'LblIdIngrediente
        '
        Me.LblIdIngrediente.AutoSize = True
        Me.LblIdIngrediente.BackColor = System.Drawing.Color.White
        Me.LblIdIngrediente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblIdIngrediente.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIdIngrediente.ForeColor = System.Drawing.Color.Blue
        Me.LblIdIngrediente.Location = New System.Drawing.Point(87, 51)
        Me.LblIdIngrediente.Name = "LblIdIngrediente"
        Me.LblIdIngrediente.Size = New System.Drawing.Size(16, 18)
        Me.LblIdIngrediente.TabIndex = 1184
        Me.LblIdIngrediente.Text = "0"
        '
        'BtnDesechoProduccion
        '
        Me.BtnDesechoProduccion.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDesechoProduccion.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDesechoProduccion.Image = CType(resources.GetObject("BtnDesechoProduccion.Image"), System.Drawing.Image)
        Me.BtnDesechoProduccion.Location = New System.Drawing.Point(587, 300)
        Me.BtnDesechoProduccion.Name = "BtnDesechoProduccion"
        Me.BtnDesechoProduccion.Size = New System.Drawing.Size(62, 63)
        Me.BtnDesechoProduccion.TabIndex = 1185
        Me.BtnDesechoProduccion.Text = "Desecho"
        Me.BtnDesechoProduccion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDesechoProduccion.UseVisualStyleBackColor = False
        '
        'BtnRendiemineto
        '
        Me.BtnRendiemineto.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRendiemineto.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRendiemineto.Image = CType(resources.GetObject("BtnRendiemineto.Image"), System.Drawing.Image)
        Me.BtnRendiemineto.Location = New System.Drawing.Point(655, 300)
        Me.BtnRendiemineto.Name = "BtnRendiemineto"
        Me.BtnRendiemineto.Size = New System.Drawing.Size(62, 63)
        Me.BtnRendiemineto.TabIndex = 1186
        Me.BtnRendiemineto.Text = "I+D"
        Me.BtnRendiemineto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnRendiemineto.UseVisualStyleBackColor = False
        '
        'BtnDevoluciones
        '
        Me.BtnDevoluciones.BackColor = System.Drawing.SystemColors.Control
        Me.BtnDevoluciones.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDevoluciones.Image = CType(resources.GetObject("BtnDevoluciones.Image"), System.Drawing.Image)
        Me.BtnDevoluciones.Location = New System.Drawing.Point(791, 300)
        Me.BtnDevoluciones.Name = "BtnDevoluciones"
        Me.BtnDevoluciones.Size = New System.Drawing.Size(62, 63)
        Me.BtnDevoluciones.TabIndex = 1187
        Me.BtnDevoluciones.Text = "Devoluciones"
        Me.BtnDevoluciones.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnDevoluciones.UseVisualStyleBackColor = False
        '
        'BtnRendimientoLab
        '
        Me.BtnRendimientoLab.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRendimientoLab.Font = New System.Drawing.Font("Arial Narrow", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRendimientoLab.Image = CType(resources.GetObject("BtnRendimientoLab.Image"), System.Drawing.Image)
        Me.BtnRendimientoLab.Location = New System.Drawing.Point(723, 300)
        Me.BtnRendimientoLab.Name = "BtnRendimientoLab"
        Me.BtnRendimientoLab.Size = New System.Drawing.Size(62, 63)
        Me.BtnRendimientoLab.TabIndex = 1188
        Me.BtnRendimientoLab.Text = "Laboratorio"
        Me.BtnRendimientoLab.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnRendimientoLab.UseVisualStyleBackColor = False
        '
        'FrmLotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 370)
        Me.Controls.Add(Me.BtnRendimientoLab)
        Me.Controls.Add(Me.BtnDevoluciones)
        Me.Controls.Add(Me.BtnRendiemineto)
        Me.Controls.Add(Me.BtnDesechoProduccion)
        Me.Controls.Add(Me.LblIdIngrediente)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LblBatch)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LblCantLote)
        Me.Controls.Add(Me.BtnAjustar)
        Me.Controls.Add(Me.BtnEliminar)
        Me.Controls.Add(Me.BtnMermaProduccion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LblProducto)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblNecesarias)
        Me.Controls.Add(Me.BtnDistribuir)
        Me.Controls.Add(Me.TxtCantLibras)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LblDisponibles)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.Datos_Lotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmLotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lotes"
        CType(Me.Datos_Lotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Datos_Lotes As System.Windows.Forms.DataGridView
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents LblDisponibles As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BtnDistribuir As System.Windows.Forms.Button
    Friend WithEvents TxtCantLibras As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblNecesarias As System.Windows.Forms.Label
    Friend WithEvents LblProducto As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnMermaProduccion As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents BtnAjustar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblCantLote As System.Windows.Forms.Label
    Friend WithEvents LblBatch As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblIdIngrediente As System.Windows.Forms.Label
    Friend WithEvents BtnDesechoProduccion As System.Windows.Forms.Button
    Friend WithEvents BtnRendiemineto As System.Windows.Forms.Button
    Friend WithEvents BtnDevoluciones As System.Windows.Forms.Button
    Friend WithEvents BtnRendimientoLab As System.Windows.Forms.Button
End Class
