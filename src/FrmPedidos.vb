' Partial Windows Forms class that holds per-form state, declares the form's controls and disposes
' of them. The state fields are shared by any code in the class and live as long as the form
' instance. Dispose first tears down the PowerPacks shape container through DisposeShapeContainer,
' then the designer's component container, and finally the base form. The constructor must call
' InitializeComponent before any control field is used.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPedidos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields start at zero, an empty string or Nothing. They keep their values between
    ''' events until code in the class resets them.
    ''' </summary>
    Dim Icliente As Integer = 0
    Dim presentacion As String = "" 'Captura la Presentacion seleccionada
    Dim cantidad As Decimal = 0 'Captura la cantidad de Paquetes
    Dim capacidad As Decimal = 0 'Captura la cantidad paquetera
    Dim IPresentacion As Integer = 0
    ''' <summary>
    ''' Starts as Nothing, so any code that reads it has to allow for no radio button having been
    ''' stored yet.
    ''' </summary>
    Dim radioButtonSeleccionado As RadioButton

    ''' <summary>
    ''' InitializeComponent creates the controls and assigns them to the WithEvents fields below.
    ''' Until it runs, those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed if disposing the shapes or
        ' components throws.
        Try
            If disposing Then
                ' Shapes are disposed only on an explicit Dispose call (disposing True). On a
                ' finalizer pass, other managed objects may already have been finalized.
                DisposeShapeContainer(Me.ShapeContainer1)
            End If

            ' components is Nothing when the designer created no components that need disposing,
            ' so it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Protected Sub DisposeShapeContainer(AShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer)
        If AShapeContainer IsNot Nothing Then
            If AShapeContainer.Shapes IsNot Nothing Then
                ' The shapes are copied to a separate list before Clear. Once the collection is
                ' emptied, the copy is the only way left to reach each shape and dispose it.
                Dim AuxList As List(Of Microsoft.VisualBasic.PowerPacks.Shape) = New List(Of Microsoft.VisualBasic.PowerPacks.Shape)
                For Each item As Microsoft.VisualBasic.PowerPacks.Shape In AShapeContainer.Shapes
                    AuxList.Add(item)
                Next
                ' Each shape is detached from the container first, then the collection itself is
                ' disposed, and only then is each detached shape disposed.
                AShapeContainer.Shapes.Clear()
                AShapeContainer.Shapes.Dispose()
                For Each item As Microsoft.VisualBasic.PowerPacks.Shape In AuxList
                    item.Dispose()
                Next
            End If
            ' The container is disposed even when its Shapes collection is Nothing. A Nothing
            ' container is skipped entirely.
            AShapeContainer.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields. Assigning a new control
    ''' to a field moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents BtnNuevo As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnImprimir As System.Windows.Forms.Button
    Friend WithEvents BtnEditar As System.Windows.Forms.Button
    Friend WithEvents BtnEliminar As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the container that Dispose passes to DisposeShapeContainer.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents FechaEmbarque As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnBuscaCliente As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtRFC As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscarProducto As System.Windows.Forms.Button
    Friend WithEvents TxtProducto As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnQuitar As System.Windows.Forms.Button
    Friend WithEvents BtnAgregar As System.Windows.Forms.Button
    Friend WithEvents Datos_Combo As System.Windows.Forms.DataGridView
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNumPedido As System.Windows.Forms.TextBox
    Friend WithEvents LTituloForm As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FechaPedido As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboUnidad As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblLibras As System.Windows.Forms.Label
    Friend WithEvents lblCajas As System.Windows.Forms.Label
    Friend WithEvents lblPiezas As System.Windows.Forms.Label
    Friend WithEvents RadioButtonID As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonProduccion As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FechaLlegada As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
