<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAccesoTrabajador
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAccesoTrabajador))
        Me.LDepartamento = New System.Windows.Forms.Label()
        Me.LTrabajador = New System.Windows.Forms.Label()
        Me.Temporizador = New System.Windows.Forms.Timer(Me.components)
        Me.LHora = New System.Windows.Forms.Label()
        Me.PicActivo = New System.Windows.Forms.PictureBox()
        CType(Me.PicActivo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LDepartamento
        '
        Me.LDepartamento.AutoSize = True
        Me.LDepartamento.Font = New System.Drawing.Font("Candara", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDepartamento.Location = New System.Drawing.Point(418, 163)
        Me.LDepartamento.Name = "LDepartamento"
        Me.LDepartamento.Size = New System.Drawing.Size(386, 53)
        Me.LDepartamento.TabIndex = 1017
        Me.LDepartamento.Text = "Intentalo mas tarde"
        Me.LDepartamento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LTrabajador
        '
        Me.LTrabajador.AutoSize = True
        Me.LTrabajador.Font = New System.Drawing.Font("Candara", 32.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTrabajador.Location = New System.Drawing.Point(369, 79)
        Me.LTrabajador.Name = "LTrabajador"
        Me.LTrabajador.Size = New System.Drawing.Size(486, 53)
        Me.LTrabajador.TabIndex = 1016
        Me.LTrabajador.Text = "Laura Gomez Ruiz"
        '
        'Temporizador
        '
        Me.Temporizador.Enabled = True
        Me.Temporizador.Interval = 1800
        '
        'LHora
        '
        Me.LHora.AutoSize = True
        Me.LHora.Location = New System.Drawing.Point(424, 252)
        Me.LHora.Name = "LHora"
        Me.LHora.Size = New System.Drawing.Size(39, 13)
        Me.LHora.TabIndex = 1018
        Me.LHora.Text = "Label1"
        '
        'PicActivo
        '
        Me.PicActivo.BackColor = System.Drawing.SystemColors.Control
        Me.PicActivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicActivo.Image = CType(resources.GetObject("PicActivo.Image"), System.Drawing.Image)
        Me.PicActivo.Location = New System.Drawing.Point(31, 33)
        Me.PicActivo.Name = "PicActivo"
        Me.PicActivo.Size = New System.Drawing.Size(268, 244)
        Me.PicActivo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicActivo.TabIndex = 1015
        Me.PicActivo.TabStop = False
        '
        'FrmAccesoTrabajador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(972, 325)
        Me.Controls.Add(Me.LHora)
        Me.Controls.Add(Me.LDepartamento)
        Me.Controls.Add(Me.LTrabajador)
        Me.Controls.Add(Me.PicActivo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.[None]
        Me.Name = "FrmAccesoTrabajador"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmAccesoTrabajador"
        CType(Me.PicActivo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LDepartamento As System.Windows.Forms.Label
    Friend WithEvents LTrabajador As System.Windows.Forms.Label
    Friend WithEvents PicActivo As System.Windows.Forms.PictureBox
    Friend WithEvents Temporizador As System.Windows.Forms.Timer
    Friend WithEvents LHora As System.Windows.Forms.Label
End Class
