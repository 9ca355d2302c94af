' Declares the pallet-lot form's per-instance working state as private fields, along with its
' constructor and disposal. Every field starts at zero or empty except NoPallet, which starts at
' 1. The constructor builds the designer controls, and Dispose releases the components container
' before handing off to the base form.
Imports System.Data.SqlClient
Imports GalbeRen.Modulo

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim EstatusGuardar As Integer = 0
    Dim librasT As Decimal = 0
    Dim librasDT As Decimal = 0
    Dim IFolioPallet As Integer = 0
    Dim IFormula As Integer = 0
    Dim Ipresentacion As Integer = 0
    Dim Presentacion As String = ""
    ''' <summary>
    ''' Pallet numbering starts at 1, unlike the other counters, which start at zero.
    ''' </summary>
    Dim NoPallet As Integer = 1
    Dim CajasPorPallet As Integer = 0
    Dim piezasPorCaja As Integer = 0
    Dim piezasPorDescargar As Integer = 0
    Dim piezasporPallet As Integer = 0
    Dim RestoCajas As Integer = 0
    Dim RestoPiezas As Integer = 0
    Dim LibrasPallet As Integer = 0
    Dim Ipallet As Integer = 0
    Dim Piezas As Integer = 0
    Dim PiezasDescargadas As Integer = 0
    Dim Ienvazado As Integer = 0
    Dim ICaja As Integer = 0
    Dim NoPallets As Integer = 0
    Dim LibrasI As Decimal = 0
    Dim NoCajas As Integer = 0
    Dim FolioPallet As Integer = 0
    Dim FolioCaja As Integer = 0
    Dim Iunidad As Integer = 0
    Dim Sunidad As String = ""
    Dim Cantidad As Decimal = 0
    Dim cantidadcajas As Integer = 0
    Dim UMedida As String = ""
    Dim IUMedida As Integer = 0
    Dim ConvOzLibras As Decimal = 0
    Dim IPiezasxCaja As Integer = 0
    Dim ICajasxPallet As Integer = 0
    Dim TIpallet As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Contained components are released only on an explicit Dispose (disposing True) and
            ' only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
