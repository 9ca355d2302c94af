<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this partial class handle these controls' events with a Handles
    ''' clause, and Friend makes them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents CmbMotivoRepro As System.Windows.Forms.ComboBox
    Friend WithEvents Datos_ResumenPresentacion As System.Windows.Forms.DataGridView
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    ''' <summary>
    ''' RectangleShape comes from the Visual Basic Power Packs library, not Windows Forms, so the
    ''' project must reference that assembly for these declarations to compile.
    ''' </summary>
    Friend WithEvents RectangleShape5 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LblDescripcion As System.Windows.Forms.Label
    Friend WithEvents LblLote As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents CmbOrigenMuestra2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A TextBox holds its content only as a String, so any numeric use of this value needs parsing
    ''' first.
    ''' </summary>
    Friend WithEvents TxtPzasMuestra2 As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents TxtLibrasMuestra2 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button

#Region "Declaración de Variables"

#End Region

End Class
