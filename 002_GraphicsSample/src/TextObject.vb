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
                    ' the same point size.
                    fo = New Font(FontName, FontPt, FontStyle.Regular, GraphicsUnit.Point)
                Catch err As Exception
                    fo = New Font(FontFamily.GenericMonospace, _fontpt, FontStyle.Regular, GraphicsUnit.Point)
                End Try
                ' The text is laid out and wrapped inside rect. Mono's libgdiplus takes a layout
                ' rectangle in device units whatever the page unit, so the text goes in as a path
                ' in hundredths of a millimetre (whole units space the glyphs), its size turned from
                ' points, and is scaled into the millimetres of every caller's page unit.
                Dim path As New Drawing2D.GraphicsPath
                Dim scale As New Drawing2D.Matrix(0.01F, 0, 0, 0.01F, 0, 0)
                path.AddString(FontText, fo.FontFamily, fo.Style, fo.SizeInPoints * 2540 / 72, RectangleF.FromLTRB(rect.Left * 100, rect.Top * 100, rect.Right * 100, rect.Bottom * 100), StringFormat.GenericDefault)
                path.Transform(scale)
                g.FillPath(br, path)
                scale.Dispose()
                path.Dispose()
                fo.Dispose()
                br.Dispose()
            End If
        End If
    End Sub
End Class
