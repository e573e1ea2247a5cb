' Draws an image stretched into the shape's rectangle, or only the rectangle's outline while
' previewing; the object owns its image and disposes it when replaced or disposed.
Imports System.Drawing
Imports System.Windows.Forms


<Serializable()> _
Public Class BitmapObject
    Inherits GraphicBase

    Private _img As Image

    Public Sub New()
    End Sub

    Public WriteOnly Property Image() As Image
        Set(ByVal Value As Image)

            ' The replaced image is disposed, so callers must not reuse it afterwards.
            If Not IsNothing(_img) Then
                _img.Dispose()
            End If
            _img = Value
        End Set
    End Property
    Public Overrides Sub Draw(ByVal g As Graphics, ByVal isPreview As Boolean)
        Dim r As RectangleF = Me.GetRectangleF

        If isPreview Then
            g.DrawRectangle(PreviewPen, r.X, r.Y, r.Width, r.Height)
        Else
            ' Without an image, non-preview drawing draws nothing.
            If Not IsNothing(_img) Then
                g.DrawImage(_img, r)
            End If
        End If
    End Sub


    Public Overrides Sub Dispose()
        If Not IsNothing(_img) Then
            _img.Dispose()
        End If
        MyBase.Dispose()
    End Sub

End Class
