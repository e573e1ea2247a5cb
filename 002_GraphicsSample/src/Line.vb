Option Strict On

Imports System.Drawing

''' <summary>
''' A line runs from Position, where the drag started, to Position + Size, where it ended, so it
''' keeps the direction of the drag instead of using GetRectangleF.
''' </summary>
<Serializable()> _
Public Class Line
    Inherits GraphicBase

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal isPreview As Boolean)
        Dim p1 As PointF = Position
        Dim p2 As New PointF(Position.X + Size.Width, Position.Y + Size.Height)

        If isPreview Then
            g.DrawLine(PreviewPen, p1, p2)
        Else
            If Not LineColor.IsEmpty Then
                Dim pen As New Pen(LineColor)
                g.DrawLine(pen, p1, p2)
                pen.Dispose()
            End If
        End If
    End Sub
End Class
