Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMantenimientoCorrectivo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Held as text rather than DateTime, so any comparison or ordering on these is by string.
    ''' </summary>
    Dim FechaEntrega As String
    Dim HoraInicio As String
    Dim HoraFin As String
    Dim FechaArreglo As String

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Dim Confirmar As Integer

    ''' <summary>
    ''' All control fields stay Nothing until InitializeComponent runs, so it must come before any
    ''' use of them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed objects are released only when disposing is True. When disposing is False
            ' this runs from the finalizer, where they must not be touched. components is Nothing
            ' when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its handle and child controls even
            ' if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
