' Holds the form's working values and controls its teardown. The constructor builds the designer
' controls through InitializeComponent. Dispose first tears down the shape container and its
' shapes, then the component container, and finally the base form.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class FrmProduccionEnvasado
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim Merma As Decimal = 0
    Dim IReciba As Integer = 0
    Dim foliobatch As String = ""
    ''' <summary>
    ''' The integer 0 is converted to the text "0", so this starts non-empty, unlike foliobatch.
    ''' </summary>
    Dim folioverde As String = 0
    Dim porcentaje As Decimal = 0.0
    Dim Iformula As Integer = 0
    Dim formula As String = ""
    Dim LbsNecesarias As Decimal = 0.0
    Dim DPulpaObtenida As Decimal = 0.0
    Dim DAguacateMaduroUtilizado As Decimal = 0.0
    Dim DAguacateVerdeUtilizado As Decimal = 0.0
    Dim DRendimientoFVerde As Decimal = 0.0
    Dim DDiferienciaKG As Decimal = 0.0
    Dim DPorcentajeKG As Decimal = 0.0
    Dim DTotalKgs As Decimal = 0.0

    Dim Sbatchnuevo As String = ""
    Dim Sbatch As String = ""
    Dim SbatchReprocesado As String = ""
    Dim IFolioPedido As Integer = 0
    Dim sNumPedido As String = ""
    Dim IdMezcladora As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if shape or component cleanup throws.
        Try
            If disposing Then DisposeShapeContainer(Me.ShapeContainer1)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Protected Sub DisposeShapeContainer(ByVal AShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer)
        ' A Nothing container is ignored.
        If AShapeContainer IsNot Nothing Then
            If AShapeContainer.Shapes IsNot Nothing Then
                ' The shapes are copied first, so each one can still be reached and disposed after
                ' the collection is cleared.
                Dim ShapeList As List(Of Microsoft.VisualBasic.PowerPacks.Shape) = New List(Of Microsoft.VisualBasic.PowerPacks.Shape)()
                For Each Shp As Microsoft.VisualBasic.PowerPacks.Shape In AShapeContainer.Shapes
                    ShapeList.Add(Shp)
                Next
                AShapeContainer.Shapes.Clear()
                AShapeContainer.Shapes.Dispose()
                For Each Shp As Microsoft.VisualBasic.PowerPacks.Shape In ShapeList
                    Shp.Dispose()
                Next
            End If
            ' The container is disposed even when its Shapes collection is Nothing.
            AShapeContainer.Dispose()
        End If
    End Sub
End Class
