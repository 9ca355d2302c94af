' Declares the controls of a Windows Forms form as fields of a designer-maintained partial class:
' group boxes, labels, text boxes, combo boxes, a date picker, two DataGridView grids, panels and
' buttons. Every control field is Friend WithEvents, so code in the same assembly can reach it,
' and methods with Handles clauses in any part of the class are wired to its events whenever the
' field is assigned. Two further fields hold a grid text-editing control and a Boolean flag, both
' private to the class.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtKgsOrigen As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtReferencia As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents BtnEliminarTicket As System.Windows.Forms.Button
    Friend WithEvents BtnAregarTicket As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning a different grid to this WithEvents field moves every Handles-bound handler from
    ''' the old instance to the new one, and setting it to Nothing detaches them, so handlers only
    ''' fire for the instance the field currently holds.
    ''' </summary>
    Friend WithEvents DatosReciba As System.Windows.Forms.DataGridView
    Friend WithEvents CmbResponable As System.Windows.Forms.ComboBox
    Friend WithEvents TxtEconomico As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LblLote As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BtnBuscaProveedor As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The picker's Value is a DateTime that carries a time-of-day part as well as the date, so
    ''' comparisons or storage that need only the date must take its Date portion.
    ''' </summary>
    Friend WithEvents FechaReciba As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbCamara As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtKgsRecibidos As System.Windows.Forms.TextBox
    Friend WithEvents TxtKgsOrigenFruta As System.Windows.Forms.TextBox
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents DatosBinsProceso As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LblRendimiento As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LblTotalProceso As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents LblTotalLote As System.Windows.Forms.Label
    Friend WithEvents CmbTFruta As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtMSeca As System.Windows.Forms.TextBox
    Friend WithEvents CmbOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtBICO As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CmbCaracterizacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TxtPesoRecibido As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TxtNoViaje As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Private and Nothing until assigned, so methods bound to its events through Handles run only
    ''' after the class stores an editing control here; a DataGridView reuses one editing control
    ''' across cells of the same type, so a stored instance can go on raising events for later
    ''' cells.
    ''' </summary>
    Private WithEvents cellTextBox As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' Declared with Dim at class level, so it is Private to the class and starts as False for each
    ''' new form instance.
    ''' </summary>
    Dim Boton As Boolean
End Class
