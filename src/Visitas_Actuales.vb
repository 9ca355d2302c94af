' A Windows Forms form whose designer-declared controls (buttons, a label, text boxes, a radio
' button and a PowerPacks rectangle) are exposed WithEvents so handlers can attach with Handles
' clauses. The constructor runs InitializeComponent to build them, and the form also keeps
' per-instance state fields. Dispose releases the designer's component container before the base
' form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Visitas_Actuales
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn4Rep As System.Windows.Forms.Button
    Friend WithEvents Btn4AccT As System.Windows.Forms.Button
    Friend WithEvents Btn4VisC As System.Windows.Forms.Button
    Friend WithEvents Btn4VisP As System.Windows.Forms.Button
    Friend WithEvents LFecha3 As System.Windows.Forms.Label
    ''' <summary>
    ''' PowerPacks shapes such as RectangleShape7 are only drawn when hosted inside a
    ''' ShapeContainer.
    ''' </summary>
    Friend WithEvents ShapeContainer4 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape7 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents BtnConsTrabajador As System.Windows.Forms.Button
    Friend WithEvents TxtTrabajador As System.Windows.Forms.TextBox
    Friend WithEvents OpReporte3 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnConsDepartamento As System.Windows.Forms.Button
    Friend WithEvents TxtDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    ''' <summary>
    ''' These state fields start at 1, 1 and False for every new form instance.
    ''' </summary>
    Dim op As Integer = 1
    Dim oprpt As Integer = 1
    Dim horaactual As Date
    Dim fechaactual As Date
    Dim seleccionvisita As Boolean = False
    Dim Code As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose runs even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose, not during finalization, and
            ' only if the designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
