' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' A transparent control that fills its parent and draws its Shapes. The designers add it to
    ''' the parent's Controls last, which puts it behind the parent's other controls, so they keep
    ''' their clicks; a click on the container itself goes to the front shape under the mouse.
    ''' </summary>
    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly _shapes As ShapeCollection

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            _shapes = New ShapeCollection(Me)
            BackColor = Color.Transparent
            Dock = DockStyle.Fill
            TabStop = False
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return _shapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            For i = _shapes.Count - 1 To 0 Step -1
                If _shapes(i).Visible Then _shapes(i).Paint(e.Graphics)
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For i = 0 To _shapes.Count - 1
                Dim s = _shapes(i)
                If s.Visible AndAlso s.Enabled AndAlso s.HitTest(e.Location) Then
                    s.RaiseClick(e)
                    Exit For
                End If
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _shapes.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
