''' <summary>
''' Keeps shapes in one ordered list whose order is the stacking order. Draw paints from first to
''' last, so later shapes cover earlier ones. HitObject searches from last to first, so it returns
''' the topmost shape containing the point, or Nothing when none does. PreviousObject and
''' BehindObject swap a shape with its neighbour toward the end or toward the start; a shape already
''' at that end, or not in the list, is left where it is. Dispose passes disposal on to every shape
''' held.
''' </summary>
<Serializable()> Public Class GraphicsObjects
    Implements IDisposable

    Private gcollection As New ArrayList

    Public Sub AddObject(ByVal obj As GraphicBase)
        gcollection.Add(obj)
    End Sub
    Public Sub DeleteObject(ByVal obj As GraphicBase)
        gcollection.Remove(obj)
    End Sub
    ''' <summary>
    ''' Swaps the shape with the one after it, bringing it one step forward. The last item, and a
    ''' shape not in the list (index -1), stay put.
    ''' </summary>
    Public Sub PreviousObject(ByVal obj As GraphicBase)
        Dim Index As Int32 = gcollection.IndexOf(obj)
        If Index >= 0 And Index <= gcollection.Count - 2 Then
            Dim other As Object = gcollection.Item(Index + 1)
            gcollection.Item(Index + 1) = obj
            gcollection.Item(Index) = other
        End If
    End Sub
    Public Sub BehindObject(ByVal obj As GraphicBase)
        Dim Index As Int32 = gcollection.IndexOf(obj)
        If Index >= 1 Then
            Dim other As Object = gcollection.Item(Index - 1)
            gcollection.Item(Index - 1) = obj
            gcollection.Item(Index) = other
        End If
    End Sub

    Public Sub Draw(ByVal g As Graphics)
        Dim x As GraphicBase
        For Each x In gcollection
            x.Draw(g, False)
        Next
    End Sub

    Public Function HitObject(ByVal position As PointF) As GraphicBase
        For ix As Integer = gcollection.Count - 1 To 0 Step -1
            Dim item As GraphicBase = gcollection(ix)
            If item.isHit(position) Then
                Return item
            End If
        Next
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dim x As GraphicBase
        For Each x In gcollection
            x.Dispose()
        Next
    End Sub

End Class
