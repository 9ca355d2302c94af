' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>A rectangle, square-cornered or rounded, placed in its container's coordinates.</summary>
    Public Class RectangleShape
        Inherits Shape

        Private _location As Point
        Private _size As New Size(75, 23)
        Private _backColor As Color = SystemColors.Control
        Private _backStyle As BackStyle = BackStyle.Transparent
        Private _cornerRadius As Integer

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                Invalidate()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                Invalidate()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Invalidate()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(value As BackStyle)
                _backStyle = value
                Invalidate()
            End Set
        End Property

        Public Property CornerRadius As Integer
            Get
                Return _cornerRadius
            End Get
            Set(value As Integer)
                _cornerRadius = Math.Max(0, value)
                Invalidate()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            ' The border is kept inside the bounds, as the real shape draws it.
            Dim half As Single = BorderWidth / 2.0F
            Dim r As New RectangleF(_location.X + half - 0.5F, _location.Y + half - 0.5F,
                                    _size.Width - BorderWidth, _size.Height - BorderWidth)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Using path = Outline(r)
                If _backStyle = BackStyle.Opaque Then
                    Using b As New SolidBrush(_backColor)
                        g.FillPath(b, path)
                    End Using
                End If
                Using p = MakeBorderPen()
                    g.DrawPath(p, path)
                End Using
            End Using
        End Sub

        Private Function Outline(r As RectangleF) As GraphicsPath
            Dim path As New GraphicsPath()
            Dim d As Single = Math.Min(2.0F * _cornerRadius, Math.Min(r.Width, r.Height))
            If d < 1 Then
                path.AddRectangle(r)
            Else
                path.AddArc(r.Left, r.Top, d, d, 180, 90)
                path.AddArc(r.Right - d, r.Top, d, d, 270, 90)
                path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                path.AddArc(r.Left, r.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
            End If
            Return path
        End Function

        Friend Overrides Function HitTest(p As Point) As Boolean
            Return New Rectangle(_location, _size).Contains(p)
        End Function
    End Class

End Namespace
