Option Strict On

Public Class DoubleBufferedPanel
    Inherits Panel

    Public Sub New()
        MyBase.new()
        ' Background erasing is skipped and painting goes through an off-screen buffer, so
        ' redrawing the shapes does not flicker.
        Me.SetStyle(ControlStyles.DoubleBuffer Or _
                    ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.UserPaint, True)

    End Sub
End Class
