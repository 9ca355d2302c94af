<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSeleccionarSemana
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
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Datos_Peridoos = New System.Windows.Forms.DataGridView()
        Me.BtnSeleccionar = New System.Windows.Forms.Button()
        Me.BntCerrar = New System.Windows.Forms.Button()
        CType(Me.Datos_Peridoos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(12, 21)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(85, 21)
        Me.ComboBox2.TabIndex = 1274
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(18, 5)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(47, 13)
        Me.Label64.TabIndex = 1271
        Me.Label64.Text = "Ejercicio"
        '
        'Datos_Peridoos
        '
        Me.Datos_Peridoos.AllowUserToAddRows = False
        Me.Datos_Peridoos.AllowUserToDeleteRows = False
        Me.Datos_Peridoos.AllowUserToOrderColumns = True
        Me.Datos_Peridoos.AllowUserToResizeColumns = False
        Me.Datos_Peridoos.AllowUserToResizeRows = False
        Me.Datos_Peridoos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Peridoos.Location = New System.Drawing.Point(5, 48)
        Me.Datos_Peridoos.MultiSelect = False
        Me.Datos_Peridoos.Name = "Datos_Peridoos"
        Me.Datos_Peridoos.ReadOnly = True
        Me.Datos_Peridoos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Peridoos.Size = New System.Drawing.Size(470, 618)
        Me.Datos_Peridoos.StandardTab = True
        Me.Datos_Peridoos.TabIndex = 1270
        '
        'BtnSeleccionar
        '
        Me.BtnSeleccionar.BackColor = System.Drawing.Color.White
        Me.BtnSeleccionar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSeleccionar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSeleccionar.Location = New System.Drawing.Point(310, 683)
        Me.BtnSeleccionar.Name = "BtnSeleccionar"
        Me.BtnSeleccionar.Size = New System.Drawing.Size(83, 35)
        Me.BtnSeleccionar.TabIndex = 1268
        Me.BtnSeleccionar.Text = "Seleccionar"
        Me.BtnSeleccionar.UseVisualStyleBackColor = False
        '
        'BntCerrar
        '
        Me.BntCerrar.BackColor = System.Drawing.Color.White
        Me.BntCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BntCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BntCerrar.Location = New System.Drawing.Point(399, 683)
        Me.BntCerrar.Name = "BntCerrar"
        Me.BntCerrar.Size = New System.Drawing.Size(83, 35)
        Me.BntCerrar.TabIndex = 1269
        Me.BntCerrar.Text = "Cerrar"
        Me.BntCerrar.UseVisualStyleBackColor = False
        '
        'FrmSeleccionarSemana
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(487, 721)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.Datos_Peridoos)
        Me.Controls.Add(Me.BtnSeleccionar)
        Me.Controls.Add(Me.BntCerrar)
        Me.Location = New System.Drawing.Point(250, 150)
        Me.Name = "FrmSeleccionarSemana"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FrmSeleccionarSemana"
        CType(Me.Datos_Peridoos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Datos_Peridoos As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSeleccionar As System.Windows.Forms.Button
    Friend WithEvents BntCerrar As System.Windows.Forms.Button
End Class
