' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' A shape drawn by the ShapeContainer it belongs to. It is not a control of its own: the
    ''' container paints it and raises its Click when the user clicks on it.
    ''' </summary>
    Public MustInherit Class Shape
        Inherits Component

        Private _parent As ShapeContainer
        Private _borderColor As Color = SystemColors.WindowText
        Private _borderStyle As DashStyle = DashStyle.Solid
        Private _borderWidth As Integer = 1
        Private _visible As Boolean = True

        Public Event Click As EventHandler

        Public Property Name As String = ""
        Public Property SelectionColor As Color = SystemColors.Highlight
        Public Property Enabled As Boolean = True

        ''' <summary>The container that draws the shape; setting it moves the shape into that container's Shapes.</summary>
        Public Property Parent As ShapeContainer
            Get
                Return _parent
            End Get
            Set(value As ShapeContainer)
                If value Is _parent Then Return
                If _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
                If value IsNot Nothing Then value.Shapes.Add(Me)
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(value As DashStyle)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Called by ShapeCollection when the shape joins or leaves a container.</summary>
        Friend Sub SetParent(value As ShapeContainer)
            _parent = value
        End Sub

        Friend MustOverride Sub Paint(g As Graphics)

        Friend MustOverride Function HitTest(p As Point) As Boolean

        Friend Sub RaiseClick(e As EventArgs)
            OnClick(e)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Protected Sub Invalidate()
            If _parent IsNot Nothing Then _parent.Invalidate()
        End Sub

        Protected Function MakeBorderPen() As Pen
            Dim p As New Pen(_borderColor, _borderWidth)
            If _borderStyle <> DashStyle.Custom Then p.DashStyle = _borderStyle
            Return p
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
