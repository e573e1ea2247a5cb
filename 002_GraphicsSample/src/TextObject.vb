<Serializable()> _
Public Class TextObject
    Inherits GraphicBase

    Private _fontname As String = "Arial"
    Private _fontpt As Single = 9
    Private _fonttext As String = ""

    Public Property FontName() As String
        Get
            Return _fontname
        End Get
        Set(ByVal Value As String)
            _fontname = Value
        End Set
    End Property

    Public Property FontPt() As Single
        Get
            Return _fontpt
        End Get
        Set(ByVal Value As Single)
            _fontpt = Value
        End Set
    End Property

    Public Property FontText() As String
        Get
            Return _fonttext
        End Get
        Set(ByVal Value As String)
            _fonttext = Value
        End Set
    End Property

    ''' <summary>
    ''' The preview shows only the bounding rectangle. The final draw renders text only when a fill
    ''' colour is set and does not use the line colour.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal isPreview As Boolean)
        Dim rect As RectangleF = GetRectangleF()
        If isPreview Then
            g.DrawRectangle(PreviewPen, rect.X, rect.Y, rect.Width, rect.Height)
        Else
            If Not FillColor.IsEmpty Then
                Dim br As New SolidBrush(FillColor)
                Dim fo As Font
                Try
                    ' If creating the named font throws, the generic monospace family is used at
                    ' the same point size, given in millimetres as world units.
                    fo = New Font(FontName, FontPt * 25.4F / 72, FontStyle.Regular, GraphicsUnit.World)
                Catch err As Exception
                    fo = New Font(FontFamily.GenericMonospace, _fontpt * 25.4F / 72, FontStyle.Regular, GraphicsUnit.World)
                End Try
                ' The text is laid out and wrapped inside rect. Mono's libgdiplus reads a layout
                ' rectangle in pixels whatever the page unit, so the millimetres go into the world
                ' transform and the page unit is pixels while the text is drawn.
                Dim state As Drawing2D.GraphicsState = g.Save()
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(g.DpiX / 25.4F, g.DpiY / 25.4F, Drawing2D.MatrixOrder.Append)
                g.DrawString(FontText, fo, br, rect)
                g.Restore(state)
            End If
        End If
    End Sub
End Class
