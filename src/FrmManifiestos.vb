' Declares part of a Windows Forms form, with its labels, text boxes, date pickers and combo box
' hooked up for events through WithEvents, plus three form-level fields that start at zero or
' empty. Construction runs InitializeComponent, and disposal releases the components container
' before the base form.
Option Strict Off

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmManifiestos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still disposes even if releasing the
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True,
            ' and only if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TxtPesoTarima As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DTFechaEmb As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbPedido As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtNumPedido As System.Windows.Forms.TextBox
    Friend WithEvents DTFechaLlegada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtNoCandado As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblNumPallets As System.Windows.Forms.Label
    Friend WithEvents LblDemora As System.Windows.Forms.Label

    Dim IPallet As Integer = 0
    Dim IFolioPedido As Integer = 0
    Dim sNumPedido As String = ""

    ''' <summary>
    ''' The WithEvents fields stay Nothing until assigned, so InitializeComponent runs first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
