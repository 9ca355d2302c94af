' Stand-in for Microsoft.VisualBasic.PowerPacks, written for GalbeRen: the real library cannot be
' had here. Only what the program's designers and code use.

Imports System.Drawing

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>A straight line from (X1, Y1) to (X2, Y2) in its container's coordinates.</summary>
    Public Class LineShape
        Inherits Shape

        Private _x1, _y1, _x2, _y2 As Integer

        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(value As Integer)
                _x1 = value
                Invalidate()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(value As Integer)
                _y1 = value
                Invalidate()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(value As Integer)
                _x2 = value
                Invalidate()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(value As Integer)
                _y2 = value
                Invalidate()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            Using p = MakeBorderPen()
                g.DrawLine(p, _x1, _y1, _x2, _y2)
            End Using
        End Sub

        Friend Overrides Function HitTest(p As Point) As Boolean
            ' Within a few pixels of the segment counts as on the line.
            Dim dx As Double = _x2 - _x1, dy As Double = _y2 - _y1
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0.0, ((p.X - _x1) * dx + (p.Y - _y1) * dy) / len2)
            t = Math.Max(0.0, Math.Min(1.0, t))
            Dim ex As Double = _x1 + t * dx - p.X, ey As Double = _y1 + t * dy - p.Y
            Return Math.Sqrt(ex * ex + ey * ey) <= BorderWidth / 2.0 + 3
        End Function
    End Class

End Namespace
