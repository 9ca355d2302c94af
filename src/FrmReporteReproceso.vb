<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmReporteReproceso
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws.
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblNombre = New System.Windows.Forms.Label()
        Me.BtnCancelar = New System.Windows.Forms.Button()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTHFin = New System.Windows.Forms.DateTimePicker()
        Me.DTHInicio = New System.Windows.Forms.DateTimePicker()
        Me.radioBtnProduccion = New System.Windows.Forms.RadioButton()
        Me.radioBtnImd = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(56, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LblNombre)
        Me.Panel2.Location = New System.Drawing.Point(3, 2)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(427, 44)
        Me.Panel2.TabIndex = 1340
        '
        'LblNombre
        '
        Me.LblNombre.AutoSize = True
        Me.LblNombre.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNombre.ForeColor = System.Drawing.Color.White
        Me.LblNombre.Location = New System.Drawing.Point(70, 7)
        Me.LblNombre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblNombre.Name = "LblNombre"
        Me.LblNombre.Size = New System.Drawing.Size(0, 23)
        Me.LblNombre.TabIndex = 1153
        '
        'BtnCancelar
        '
        Me.BtnCancelar.Location = New System.Drawing.Point(319, 153)
        Me.BtnCancelar.Name = "BtnCancelar"
        Me.BtnCancelar.Size = New System.Drawing.Size(79, 27)
        Me.BtnCancelar.TabIndex = 1339
        Me.BtnCancelar.Text = "Cancelar"
        Me.BtnCancelar.UseVisualStyleBackColor = True
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Location = New System.Drawing.Point(224, 153)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(79, 27)
        Me.BtnAceptar.TabIndex = 1338
        Me.BtnAceptar.Text = "Aceptar"
        Me.BtnAceptar.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(74, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 15)
        Me.Label9.TabIndex = 1342
        Me.Label9.Text = "Del:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(236, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 15)
        Me.Label3.TabIndex = 1341
        Me.Label3.Text = "Al:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DTHFin
        '
        Me.DTHFin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTHFin.Location = New System.Drawing.Point(239, 78)
        Me.DTHFin.Name = "DTHFin"
        Me.DTHFin.ShowUpDown = True
        Me.DTHFin.Size = New System.Drawing.Size(120, 24)
        Me.DTHFin.TabIndex = 1344
        '
        'DTHInicio
        '
        Me.DTHInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.DTHInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTHInicio.Location = New System.Drawing.Point(77, 78)
        Me.DTHInicio.Name = "DTHInicio"
        Me.DTHInicio.ShowUpDown = True
        Me.DTHInicio.Size = New System.Drawing.Size(114, 24)
        Me.DTHInicio.TabIndex = 1343
        '
        'radioBtnProduccion
        '
        Me.radioBtnProduccion.AutoSize = True
        Me.radioBtnProduccion.Location = New System.Drawing.Point(24, 134)
        Me.radioBtnProduccion.Name = "radioBtnProduccion"
        Me.radioBtnProduccion.Size = New System.Drawing.Size(79, 17)
        Me.radioBtnProduccion.TabIndex = 1345
        Me.radioBtnProduccion.TabStop = True
        Me.radioBtnProduccion.Text = "Producción"
        Me.radioBtnProduccion.UseVisualStyleBackColor = True
        '
        'radioBtnImd
        '
        Me.radioBtnImd.AutoSize = True
        Me.radioBtnImd.Location = New System.Drawing.Point(24, 154)
        Me.radioBtnImd.Name = "radioBtnImd"
        Me.radioBtnImd.Size = New System.Drawing.Size(48, 17)
        Me.radioBtnImd.TabIndex = 1346
        Me.radioBtnImd.TabStop = True
        Me.radioBtnImd.Text = "I + D"
        Me.radioBtnImd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 15)
        Me.Label1.TabIndex = 1347
        Me.Label1.Text = "Reproceso de:"
        '
        'FrmReporteReproceso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 192)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.radioBtnImd)
        Me.Controls.Add(Me.radioBtnProduccion)
        Me.Controls.Add(Me.DTHFin)
        Me.Controls.Add(Me.DTHInicio)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.BtnCancelar)
        Me.Controls.Add(Me.BtnAceptar)
        Me.KeyPreview = True
        Me.Name = "FrmReporteReproceso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmReporteReproceso"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Friend WithEvents lets the Handles clauses below bind to these controls, and lets other code
    ''' in the assembly set LblNombre.Text before the form is shown.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblNombre As System.Windows.Forms.Label
    Friend WithEvents BtnCancelar As System.Windows.Forms.Button
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTHFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTHInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents radioBtnProduccion As System.Windows.Forms.RadioButton
    Friend WithEvents radioBtnImd As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds the option last checked by the user; it stays Nothing until one is picked and is reset
    ''' on close.
    ''' </summary>
    Private radioButtonSeleccionado As RadioButton

    ''' <summary>
    ''' Both options are cleared on close so a reshown instance starts with neither checked.
    ''' </summary>
    Private Sub FrmReporteReproceso_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Unchecking here raises CheckedChanged, but the handlers ignore unchecked senders, so the
        ' field is cleared explicitly afterwards.
        If Me.radioBtnProduccion.Checked = True Then
            Me.radioBtnProduccion.Checked = False
        End If
        If Me.radioBtnImd.Checked = True Then
            Me.radioBtnImd.Checked = False
        End If
        radioButtonSeleccionado = Nothing
    End Sub

    Private Sub FrmReporteReproceso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The title must be set on LblNombre before the form loads. Only these exact strings are
        ' matched; any other title keeps the current visibility and option wording.
        If Me.LblNombre.Text = "Reporte de Ingredientes Utilizados" Or Me.LblNombre.Text = "Reproceso enviado a camaras" Then
            ' Both titles describe a date range, so the end label and picker are shown alongside
            ' the start date.
            Me.Label3.Visible = True
            Me.DTHFin.Visible = True

            If Me.LblNombre.Text = "Reporte de Ingredientes Utilizados" Then
                Me.Label1.Text = "Ingredientes de:"
            ElseIf Me.LblNombre.Text = "Reproceso enviado a camaras" Then
                Me.Label1.Text = "Reproceso de:"
            End If
        ElseIf Me.LblNombre.Text = "Adicion de Reproceso" Or Me.LblNombre.Text = "Adicion de Reproceso 2" Then
            ' These titles use only the start date, so the end picker and its label are hidden.
            Me.Label3.Visible = False
            Me.DTHFin.Visible = False
        End If

        ' LblNombre auto-sizes to its text, so this centers it in the 427-wide panel. A 200-wide
        ' label gives 213.5 - 100 = 113.5, which CInt rounds to 114.
        LblNombre.Location = New Point(CInt((Me.Panel2.Size.Width / 2) - (LblNombre.Size.Width / 2)), 9)
    End Sub

    Private Sub radioBtnProduccion_CheckedChanged(sender As Object, e As EventArgs) Handles radioBtnProduccion.CheckedChanged
        ' sender is typed Object, so Checked is resolved late-bound. Switching from Producción to
        ' I + D raises two events, one for the option losing its check and one for the option
        ' gaining it; only the one gaining it passes this test, so the field ends on radioBtnImd.
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub
    Private Sub radioBtnImd_CheckedChanged(sender As Object, e As EventArgs) Handles radioBtnImd.CheckedChanged
        If sender.Checked = True Then
            radioButtonSeleccionado = sender
        End If
    End Sub
    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Me.Close()
    End Sub
    Private Sub FrmReporteReproceso_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This fires even when a child control has focus, because KeyPreview is True and the form
        ' sees key presses first.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub DTHFin_ValueChanged(sender As Object, e As EventArgs) Handles DTHFin.ValueChanged

    End Sub

End Class
