' Declares the controls of a Windows Forms form as WithEvents fields, together with a few pieces
' of form-level state, and manages the form's construction and disposal. The constructor calls
' InitializeComponent before anything else, which populates the control fields that the rest of
' the partial class relies on. Dispose first releases the components container, then hands off to
' the base Form so that the window handle and child controls are released as well.
Imports System.Data.Sql
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDestupado
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, methods with Handles clauses can bind to their
    ''' events, and assigning a new control to a field automatically detaches the handlers from the
    ''' old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each field starts as Nothing, so any access made before InitializeComponent has run throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents DatosLotes As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FechaProceso As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LblKgsVerdes As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblVerdes As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents LblBin As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LblKgsMaduros As System.Windows.Forms.Label
    Friend WithEvents LblKgsDif As System.Windows.Forms.Label
    Friend WithEvents TxtProcentajeDesh As System.Windows.Forms.TextBox
    Friend WithEvents TxtDif As System.Windows.Forms.TextBox
    Friend WithEvents txtMaduros As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents BtnRegresarBin As System.Windows.Forms.Button
    Friend WithEvents BtnAgregarMaduro As System.Windows.Forms.Button
    Friend WithEvents Datos_Maduracion As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtKgsOrigenFruta As System.Windows.Forms.TextBox
    Friend WithEvents DatosBinsProceso As System.Windows.Forms.DataGridView
    Friend WithEvents BtnBuscarLote As System.Windows.Forms.Button
    Friend WithEvents Txtlote As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitarLote As System.Windows.Forms.Button
    Friend WithEvents BtmAgregarLote As System.Windows.Forms.Button
    Friend WithEvents LblMuestraT As System.Windows.Forms.Label
    Friend WithEvents LblFVerdeDevT As System.Windows.Forms.Label
    Friend WithEvents LblBasuraT As System.Windows.Forms.Label
    Friend WithEvents LblDesechoT As System.Windows.Forms.Label
    Friend WithEvents LblPorcentajeDeshi As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblTotalLote As System.Windows.Forms.Label
    Friend WithEvents LbsTotalCorrida As System.Windows.Forms.Label
    Friend WithEvents LblMadurosT As System.Windows.Forms.Label
    Friend WithEvents LblVerdesT As System.Windows.Forms.Label
    Friend WithEvents LblTFverde As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtFirmeza As System.Windows.Forms.TextBox
    Friend WithEvents LblMuestra As System.Windows.Forms.Label
    Friend WithEvents LblPorcentajeT As System.Windows.Forms.Label
    Friend WithEvents LblDifT As System.Windows.Forms.Label
    Friend WithEvents LblFMaduraDevT As System.Windows.Forms.Label
    Friend WithEvents LblTotalBinsLote As System.Windows.Forms.Label
    Friend WithEvents DTHInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTHFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LblFMaduraDevTPlaneacion As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TxtTemperatura As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These two radio buttons are declared individually, so each one's events can be handled on
    ''' its own through a Handles clause.
    ''' </summary>
    Friend WithEvents RadioButtonID As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonProduccion As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMadurosKG As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolTip is a Component rather than a Control, so it is not disposed through the form's
    ''' Controls collection; it is released only if it is registered in the components container.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LblDesechoTupoT As System.Windows.Forms.Label
    Friend WithEvents BtnExcel As System.Windows.Forms.Button

    ''' <summary>
    ''' Dim at class level makes this field Private. Initialising it to an empty string rather than
    ''' Nothing lets string comparisons and concatenations work on it before it is first assigned.
    ''' </summary>
    Dim TipoBIN As String = ""
    ''' <summary>
    ''' This field is also initialised to an empty string, so reads made before it is first set
    ''' return an empty string rather than Nothing.
    ''' </summary>
    Dim FolioVerde As String = ""
    ''' <summary>
    ''' This is a plain field, not WithEvents, so assigning a radio button to it attaches no event
    ''' handlers; it only holds a reference to the button.
    ''' </summary>
    Dim radioButtonSeleccionado As RadioButton
    ''' <summary>
    ''' Friend makes this flag readable and writable from any code in the same assembly, and each
    ''' new form instance starts with it set to True.
    ''' </summary>
    Friend control As Boolean = True

    ''' <summary>
    ''' InitializeComponent must come first, because every WithEvents field above stays Nothing
    ''' until it runs, and any initialisation added after it can then safely use the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees that the base class's disposal still runs even if disposing
        ' the components container throws.
        Try
            ' disposing is False when the call comes from the finalizer, and in that case other
            ' managed objects must not be touched. components is Nothing when no component was
            ' registered, which the AndAlso short-circuit guards against.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal releases the window handle and disposes the child controls in
            ' its Controls collection, so it runs last, after the container has been cleaned up.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
