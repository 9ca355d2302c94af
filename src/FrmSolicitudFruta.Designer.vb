<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSolicitudFruta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSolicitudFruta))
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LFechas = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LNConsulta = New System.Windows.Forms.Label()
        Me.BtnSeleccionar = New System.Windows.Forms.Button()
        Me.BntCerrar = New System.Windows.Forms.Button()
        Me.DatosPedidos = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblCumplimiento = New System.Windows.Forms.Label()
        Me.Datos_Total = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatosPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datos_Total, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.LFechas)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.LNConsulta)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1500, 93)
        Me.Panel1.TabIndex = 1056
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(1214, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(178, 51)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 1127
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(36, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1126
        Me.PictureBox1.TabStop = False
        '
        'LFechas
        '
        Me.LFechas.AutoSize = True
        Me.LFechas.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFechas.ForeColor = System.Drawing.Color.OrangeRed
        Me.LFechas.Location = New System.Drawing.Point(517, 48)
        Me.LFechas.Name = "LFechas"
        Me.LFechas.Size = New System.Drawing.Size(16, 22)
        Me.LFechas.TabIndex = 1124
        Me.LFechas.Text = "-"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(479, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(441, 29)
        Me.Label2.TabIndex = 1123
        Me.Label2.Text = "OTIF NORTEVERDE / CAMPOSUR"
        '
        'LNConsulta
        '
        Me.LNConsulta.AutoSize = True
        Me.LNConsulta.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNConsulta.ForeColor = System.Drawing.Color.Black
        Me.LNConsulta.Location = New System.Drawing.Point(837, 7)
        Me.LNConsulta.Name = "LNConsulta"
        Me.LNConsulta.Size = New System.Drawing.Size(0, 15)
        Me.LNConsulta.TabIndex = 3
        '
        'BtnSeleccionar
        '
        Me.BtnSeleccionar.BackColor = System.Drawing.Color.White
        Me.BtnSeleccionar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSeleccionar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSeleccionar.Location = New System.Drawing.Point(1311, 398)
        Me.BtnSeleccionar.Name = "BtnSeleccionar"
        Me.BtnSeleccionar.Size = New System.Drawing.Size(83, 35)
        Me.BtnSeleccionar.TabIndex = 1270
        Me.BtnSeleccionar.Text = "Seleccionar"
        Me.BtnSeleccionar.UseVisualStyleBackColor = False
        '
        'BntCerrar
        '
        Me.BntCerrar.BackColor = System.Drawing.Color.White
        Me.BntCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BntCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BntCerrar.Location = New System.Drawing.Point(1400, 398)
        Me.BntCerrar.Name = "BntCerrar"
        Me.BntCerrar.Size = New System.Drawing.Size(83, 35)
        Me.BntCerrar.TabIndex = 1271
        Me.BntCerrar.Text = "Cerrar"
        Me.BntCerrar.UseVisualStyleBackColor = False
        '
        'DatosPedidos
        '
        Me.DatosPedidos.AllowUserToAddRows = False
        Me.DatosPedidos.AllowUserToDeleteRows = False
        Me.DatosPedidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DatosPedidos.GridColor = System.Drawing.Color.White
        Me.DatosPedidos.Location = New System.Drawing.Point(2, 130)
        Me.DatosPedidos.MultiSelect = False
        Me.DatosPedidos.Name = "DatosPedidos"
        Me.DatosPedidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DatosPedidos.Size = New System.Drawing.Size(1500, 184)
        Me.DatosPedidos.TabIndex = 1272
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(985, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(283, 29)
        Me.Label1.TabIndex = 1273
        Me.Label1.Text = "Cumplimiento semanal:"
        '
        'LblCumplimiento
        '
        Me.LblCumplimiento.AutoSize = True
        Me.LblCumplimiento.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCumplimiento.ForeColor = System.Drawing.Color.Black
        Me.LblCumplimiento.Location = New System.Drawing.Point(1274, 98)
        Me.LblCumplimiento.Name = "LblCumplimiento"
        Me.LblCumplimiento.Size = New System.Drawing.Size(21, 29)
        Me.LblCumplimiento.TabIndex = 1274
        Me.LblCumplimiento.Text = "-"
        '
        'Datos_Total
        '
        Me.Datos_Total.AllowUserToAddRows = False
        Me.Datos_Total.AllowUserToDeleteRows = False
        Me.Datos_Total.AllowUserToOrderColumns = True
        Me.Datos_Total.AllowUserToResizeColumns = False
        Me.Datos_Total.AllowUserToResizeRows = False
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datos_Total.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.Datos_Total.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Datos_Total.DefaultCellStyle = DataGridViewCellStyle22
        Me.Datos_Total.Location = New System.Drawing.Point(2, 311)
        Me.Datos_Total.MultiSelect = False
        Me.Datos_Total.Name = "Datos_Total"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Datos_Total.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.Datos_Total.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Datos_Total.Size = New System.Drawing.Size(1500, 66)
        Me.Datos_Total.StandardTab = True
        Me.Datos_Total.TabIndex = 1275
        Me.Datos_Total.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(12, 398)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 35)
        Me.Button1.TabIndex = 1276
        Me.Button1.Text = "Enviar Correo"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'FrmSolicitudFruta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1526, 453)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Datos_Total)
        Me.Controls.Add(Me.LblCumplimiento)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DatosPedidos)
        Me.Controls.Add(Me.BtnSeleccionar)
        Me.Controls.Add(Me.BntCerrar)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmSolicitudFruta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSolicitudFruta"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatosPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datos_Total, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LFechas As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LNConsulta As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnSeleccionar As System.Windows.Forms.Button
    Friend WithEvents BntCerrar As System.Windows.Forms.Button
    Friend WithEvents DatosPedidos As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblCumplimiento As System.Windows.Forms.Label
    Friend WithEvents Datos_Total As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
