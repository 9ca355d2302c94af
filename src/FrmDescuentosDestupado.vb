' Designer-generated half of a Windows Forms window that declares text boxes and labels plus a few
' per-instance fields, calls InitializeComponent from its constructor, and releases its component
' container when disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmDescuentosDestupado
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally guarantees the base Form cleanup runs even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtVerdeSumKG As System.Windows.Forms.TextBox
    Friend WithEvents TxtVerdeSum As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtDesechoTupoKG As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtDesechoTupo As System.Windows.Forms.TextBox

    Dim folioverde As String = ""
    Dim foliomaduro As String = ""
    Dim Ireciba As Integer = 0
    Dim x As Integer = 0
    ''' <summary>
    ''' Friend scope lets other code in this assembly read or change this flag, which starts as
    ''' True.
    ''' </summary>
    Friend control As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
