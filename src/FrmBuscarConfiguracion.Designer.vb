<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBuscarConfiguracion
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
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Datos_Rutas = New System.Windows.Forms.DataGridView()
        Me.TxtRuta = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LRazonSocial = New System.Windows.Forms.Label()
        Me.LRFCCli = New System.Windows.Forms.Label()
        CType(Me.Datos_Rutas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(191, 461)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(99, 39)
        Me.BtnCancelar.TabIndex = 370
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(86, 461)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(99, 39)
        Me.BtnAceptar.TabIndex = 369
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(9, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 15)
        Me.Label5.TabIndex = 368
        Me.Label5.Text = "Rutas"
        '
        'Datos_Rutas
        '
        Me.Datos_Rutas.AllowUserToAddRows = False
        Me.Datos_Rutas.AllowUserToDeleteRows = False
        Me.Datos_Rutas.AllowUserToOrderColumns = True
        Me.Datos_Rutas.AllowUserToResizeColumns = False
        Me.Datos_Rutas.AllowUserToResizeRows = False
        Me.Datos_Rutas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Rutas.Location = New System.Drawing.Point(6, 144)
        Me.Datos_Rutas.MultiSelect = False
        Me.Datos_Rutas.Name = "Datos_Rutas"
        Me.Datos_Rutas.ReadOnly = True
        Me.Datos_Rutas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Rutas.Size = New System.Drawing.Size(284, 311)
        Me.Datos_Rutas.StandardTab = True
        Me.Datos_Rutas.TabIndex = 367
        Me.Datos_Rutas.TabStop = False
        '
        'TxtRuta
        '
        Me.TxtRuta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRuta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtRuta.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRuta.ForeColor = System.Drawing.Color.Black
        Me.TxtRuta.Location = New System.Drawing.Point(15, 83)
        Me.TxtRuta.Name = "TxtRuta"
        Me.TxtRuta.Size = New System.Drawing.Size(243, 26)
        Me.TxtRuta.TabIndex = 365
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 366
        Me.Label4.Text = "Ruta"
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BackColor = System.Drawing.Color.White
        Me.RectangleShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape5.BorderColor = System.Drawing.Color.SteelBlue
        Me.RectangleShape5.BorderWidth = 3
        Me.RectangleShape5.CornerRadius = 10
        Me.RectangleShape5.Location = New System.Drawing.Point(-11, 3)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(325, 50)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape5})
        Me.ShapeContainer1.Size = New System.Drawing.Size(293, 516)
        Me.ShapeContainer1.TabIndex = 371
        Me.ShapeContainer1.TabStop = False
        '
        'LRazonSocial
        '
        Me.LRazonSocial.AutoSize = True
        Me.LRazonSocial.BackColor = System.Drawing.Color.White
        Me.LRazonSocial.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LRazonSocial.ForeColor = System.Drawing.Color.Black
        Me.LRazonSocial.Location = New System.Drawing.Point(9, 9)
        Me.LRazonSocial.Name = "LRazonSocial"
        Me.LRazonSocial.Size = New System.Drawing.Size(13, 13)
        Me.LRazonSocial.TabIndex = 372
        Me.LRazonSocial.Text = "a"
        '
        'LRFCCli
        '
        Me.LRFCCli.AutoSize = True
        Me.LRFCCli.BackColor = System.Drawing.Color.White
        Me.LRFCCli.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.LRFCCli.ForeColor = System.Drawing.Color.Black
        Me.LRFCCli.Location = New System.Drawing.Point(9, 35)
        Me.LRFCCli.Name = "LRFCCli"
        Me.LRFCCli.Size = New System.Drawing.Size(13, 13)
        Me.LRFCCli.TabIndex = 373
        Me.LRFCCli.Text = "a"
        '
        'FrmBuscarConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 516)
        Me.Controls.Add(Me.LRFCCli)
        Me.Controls.Add(Me.LRazonSocial)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Datos_Rutas)
        Me.Controls.Add(Me.TxtRuta)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "FrmBuscarConfiguracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmBuscarConfiguracion"
        CType(Me.Datos_Rutas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Datos_Rutas As System.Windows.Forms.DataGridView
    Friend WithEvents TxtRuta As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LRazonSocial As System.Windows.Forms.Label
    Friend WithEvents LRFCCli As System.Windows.Forms.Label
End Class
