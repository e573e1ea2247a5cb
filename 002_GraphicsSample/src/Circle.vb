Option Strict On

Imports System.Drawing

<Serializable()> _
Public Class Circle
    Inherits GraphicBase

    ''' <summary>
    ''' Same as Box.Draw, but the ellipse is inscribed in the rectangle from GetRectangleF. The fill
    ''' goes first so the outline is not covered, and an empty FillColor or LineColor skips that
    ''' step.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal isPreview As Boolean)
        Dim rect As RectangleF = Me.GetRectangleF

        If isPreview Then
            g.DrawEllipse(PreviewPen, rect)
        Else
            If Not FillColor.IsEmpty Then
                Dim br As New SolidBrush(FillColor)
                g.FillEllipse(br, rect)
                br.Dispose()
            End If

            If Not LineColor.IsEmpty Then
                Dim pen As New Pen(LineColor)
                g.DrawEllipse(pen, rect)
                pen.Dispose()
            End If
        End If
    End Sub
End Class
