''' <summary>
''' Abstract serializable base for a drawable shape: it stores a position, a size, a line colour and
''' a fill colour, and each subclass supplies Draw, which also receives a preview flag. Size may be
''' negative when a shape was dragged up or left, so GetRectangleF turns position and size into a
''' rectangle with positive extent, and both isHit and DrawOutline use it. For example, Position
''' (10, 20) with Size (-4, 6) yields a 4 by 6 rectangle at (6, 20). The shared pens are 0.1 units
''' wide, which is 0.1 mm under a millimetre page unit. Dispose does nothing here and can be
''' overridden by subclasses that hold resources.
''' </summary>
<Serializable()> Public MustInherit Class GraphicBase
    Implements IDisposable

    Private _position As PointF
    Private _size As SizeF
    Private _linecolor As Color
    Private _fillcolor As Color

    Public Property Position() As PointF
        Get
            Return _position
        End Get
        Set(ByVal Value As PointF)
            _position = Value
        End Set
    End Property
    Public Property Size() As SizeF
        Get
            Return _size
        End Get
        Set(ByVal Value As SizeF)
            _size = Value
        End Set
    End Property
    Public Property LineColor() As Color
        Get
            Return _linecolor
        End Get
        Set(ByVal Value As Color)
            _linecolor = Value
        End Set
    End Property
    Public Property FillColor() As Color
        Get
            Return _fillcolor
        End Get
        Set(ByVal Value As Color)
            _fillcolor = Value
        End Set
    End Property
    Public MustOverride Sub Draw(ByVal g As Graphics, ByVal isPreview As Boolean)

    Public Shared PreviewPen As Pen = New Pen(Color.Blue, 0.1)

    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
    End Sub

    Protected Function GetRectangleF() As RectangleF
        Dim P As PointF = Position
        Dim S As SizeF = Size
        If Size.Width < 0 Then
            P.X = Position.X + Size.Width
            S.Width = -Size.Width
        End If
        If Size.Height < 0 Then
            P.Y = Position.Y + Size.Height
            S.Height = -Size.Height
        Else
            P.Y = Position.Y
            S.Height = Size.Height
        End If
        Return New RectangleF(P, S)
    End Function

    Public Overridable Function isHit(ByVal pos As PointF) As Boolean
        Dim r As RectangleF = GetRectangleF()
        Return r.Contains(pos)
    End Function

    Public Shared OutlinePen As Pen = New Pen(Color.Brown, 0.1)

    Public Overridable Sub DrawOutline(ByVal g As Graphics)
        Dim r As RectangleF = GetRectangleF()
        g.DrawRectangle(OutlinePen, r.X, r.Y, r.Width, r.Height)
    End Sub

End Class
