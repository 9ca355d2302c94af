<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBuscar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBuscar))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TxtBuscar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Datos_Busqueda = New System.Windows.Forms.DataGridView()
        Me.GroupTraspasos = New System.Windows.Forms.GroupBox()
        Me.RPulpa = New System.Windows.Forms.RadioButton()
        Me.RSobrantes = New System.Windows.Forms.RadioButton()
        Me.RReprocesos = New System.Windows.Forms.RadioButton()
        CType(Me.Datos_Busqueda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupTraspasos.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtBuscar
        '
        Me.TxtBuscar.BackColor = System.Drawing.Color.LightYellow
        Me.TxtBuscar.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        resources.ApplyResources(Me.TxtBuscar, "TxtBuscar")
        Me.TxtBuscar.Name = "TxtBuscar"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Datos_Busqueda
        '
        Me.Datos_Busqueda.AllowUserToAddRows = False
        Me.Datos_Busqueda.AllowUserToDeleteRows = False
        Me.Datos_Busqueda.AllowUserToOrderColumns = True
        Me.Datos_Busqueda.AllowUserToResizeRows = False
        Me.Datos_Busqueda.BackgroundColor = System.Drawing.Color.LightYellow
        Me.Datos_Busqueda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Datos_Busqueda.GridColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.Datos_Busqueda, "Datos_Busqueda")
        Me.Datos_Busqueda.MultiSelect = False
        Me.Datos_Busqueda.Name = "Datos_Busqueda"
        Me.Datos_Busqueda.ReadOnly = True
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Info
        Me.Datos_Busqueda.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Datos_Busqueda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Datos_Busqueda.StandardTab = True
        Me.Datos_Busqueda.TabStop = False
        '
        'GroupTraspasos
        '
        Me.GroupTraspasos.Controls.Add(Me.RPulpa)
        Me.GroupTraspasos.Controls.Add(Me.RSobrantes)
        Me.GroupTraspasos.Controls.Add(Me.RReprocesos)
        resources.ApplyResources(Me.GroupTraspasos, "GroupTraspasos")
        Me.GroupTraspasos.Name = "GroupTraspasos"
        Me.GroupTraspasos.TabStop = False
        '
        'RPulpa
        '
        resources.ApplyResources(Me.RPulpa, "RPulpa")
        Me.RPulpa.Name = "RPulpa"
        Me.RPulpa.TabStop = True
        Me.RPulpa.UseVisualStyleBackColor = True
        '
        'RSobrantes
        '
        resources.ApplyResources(Me.RSobrantes, "RSobrantes")
        Me.RSobrantes.Name = "RSobrantes"
        Me.RSobrantes.TabStop = True
        Me.RSobrantes.UseVisualStyleBackColor = True
        '
        'RReprocesos
        '
        resources.ApplyResources(Me.RReprocesos, "RReprocesos")
        Me.RReprocesos.Name = "RReprocesos"
        Me.RReprocesos.TabStop = True
        Me.RReprocesos.UseVisualStyleBackColor = True
        '
        'FrmBuscar
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GroupTraspasos)
        Me.Controls.Add(Me.Datos_Busqueda)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtBuscar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmBuscar"
        Me.TopMost = True
        CType(Me.Datos_Busqueda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupTraspasos.ResumeLayout(False)
        Me.GroupTraspasos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Datos_Busqueda As System.Windows.Forms.DataGridView
    Friend WithEvents GroupTraspasos As System.Windows.Forms.GroupBox
    Friend WithEvents RPulpa As System.Windows.Forms.RadioButton
    Friend WithEvents RSobrantes As System.Windows.Forms.RadioButton
    Friend WithEvents RReprocesos As System.Windows.Forms.RadioButton
End Class
