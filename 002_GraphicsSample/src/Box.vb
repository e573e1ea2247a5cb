Option Strict On

Imports System
Imports System.Drawing

''' <summary>
''' Draw outlines the box with PreviewPen in preview; otherwise it fills the box first, then draws
''' the outline so it stays on top. An empty color skips its step, so a box with both colors empty
''' draws nothing.
''' </summary>
<Serializable()> _
Public Class Box
    Inherits GraphicBase

    ''' <summary>
    ''' A new brush or pen is made from the current color on each call and disposed right after use.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal isPreview As Boolean)
        Dim rect As RectangleF = Me.GetRectangleF

        If isPreview Then
            g.DrawRectangle(PreviewPen, rect.X, rect.Y, rect.Width, rect.Height)
        Else
            If Not FillColor.IsEmpty Then
                Dim br As New SolidBrush(FillColor)
                g.FillRectangle(br, rect)
                br.Dispose()
            End If

            If Not LineColor.IsEmpty Then
                Dim p As New Pen(LineColor)
                g.DrawRectangle(p, rect.X, rect.Y, rect.Width, rect.Height)
                p.Dispose()
            End If
        End If
    End Sub
End Class
