' Tears down the form in order: on explicit disposal it releases the PowerPacks shape container
' and every shape it holds, then the designer components, and finally the base form.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim IdBin As Integer = 1
    Dim minutosacum As Integer = 0
    Dim segundosacum As Integer = 0
    Dim segundosacumulados As Integer = 0
    Friend control As Boolean = True

    Dim sbin As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    ' Runs only when disposing, because the finalizer path must not touch other
                    ' managed objects.
                    DisposeShapeContainer(Me.ShapeContainer1)
                End If

                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                ' Sits in Finally so the base form is disposed even if releasing the shapes or the
                ' components throws.
                MyBase.Dispose(disposing)
            End Try
    End Sub

    Protected Sub DisposeShapeContainer(ByVal AShapeContainer As ShapeContainer)
        If (AShapeContainer IsNot Nothing) Then
            If (AShapeContainer.Shapes IsNot Nothing) Then
                ' The shapes are copied out first because Clear empties the collection, which
                ' leaves no other way to reach them for disposal afterwards.
                Dim shapes As List(Of Shape) = New List(Of Shape)()
                For Each s As Shape In AShapeContainer.Shapes
                    shapes.Add(s)
                Next
                AShapeContainer.Shapes.Clear()
                AShapeContainer.Shapes.Dispose()
                For Each s As Shape In shapes
                    s.Dispose()
                Next
            End If
            AShapeContainer.Dispose()
        End If
    End Sub

End Class
