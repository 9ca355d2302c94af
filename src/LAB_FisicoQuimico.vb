' Declares the designer half of a Windows form: the controls it holds, plus integer and boolean
' fields for state. Each control is a Friend WithEvents field, so handlers in the class's other
' partial parts can bind to it with Handles clauses, and code in the same assembly can reach it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LAB_FisicoQuimico
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields start as Nothing and hold a control only once one is assigned; reading a member
    ''' through one before then raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbMSeca As System.Windows.Forms.ComboBox
    Friend WithEvents lblPresentacion As System.Windows.Forms.Label
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLote As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblTotalRows As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblIdDetalleProduccion As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtAceite As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtMseca As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmbPresentacion As System.Windows.Forms.ComboBox
    Friend WithEvents txtLote As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtRelacion As System.Windows.Forms.TextBox
    Friend WithEvents btnEliminarDetalle As System.Windows.Forms.Button
    Friend WithEvents btnAgregarDetalle As System.Windows.Forms.Button
    Friend WithEvents btnNuevaProduccion As System.Windows.Forms.Button
    Friend WithEvents btnGuardarProduccion As System.Windows.Forms.Button
    Friend WithEvents btnEditarDetalle As System.Windows.Forms.Button
    Friend WithEvents btnNuevoDetalle As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMezcladora As System.Windows.Forms.ComboBox
    Friend WithEvents lblIdProduccion As Label

    ''' <summary>
    ''' Dim at class level makes these two fields Private to this class and its partial parts; both
    ''' start at 0.
    ''' </summary>
    Dim idDetalleProduccion As Integer
    Dim idRelacion As Integer
    ''' <summary>
    ''' Unlike the two fields above, these are Public, so code outside the form can read and set
    ''' them; promedioModificado starts as False.
    ''' </summary>
    Public idProduccion As Integer
    Public promedioModificado As Boolean

End Class
