''' <summary>
''' The rules the jobs rest on: hit tests, stacking order, the tool panel's none boxes and texts.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub ShapesDraggedBackwardsAreHitInsideTheirRectangleOnly()
        Dim up As New Box With {.Position = New PointF(50, 40), .Size = New SizeF(-20, -10)}
        Assert.True(up.isHit(New PointF(35, 35)))
        Assert.False(up.isHit(New PointF(45, 45)))
        Dim left As New Circle With {.Position = New PointF(50, 40), .Size = New SizeF(-20, 10)}
        Assert.True(left.isHit(New PointF(35, 45)))
        Assert.False(left.isHit(New PointF(35, 35)))
        Dim flat As New Line With {.Position = New PointF(10, 10), .Size = New SizeF(20, 0)}
        Assert.False(flat.isHit(New PointF(15, 10)))
    End Sub

    <Fact>
    Public Sub HitObjectFindsTheTopmostShapeOrNothing()
        Dim objects As New GraphicsObjects
        Dim back As New Box With {.Position = New PointF(0, 0), .Size = New SizeF(20, 20)}
        Dim front As New Circle With {.Position = New PointF(10, 10), .Size = New SizeF(20, 20)}
        objects.AddObject(back)
        objects.AddObject(front)
        Assert.Same(front, objects.HitObject(New PointF(15, 15)))
        Assert.Same(back, objects.HitObject(New PointF(5, 5)))
        Assert.Null(objects.HitObject(New PointF(50, 50)))
    End Sub

    <Fact>
    Public Sub StackingStaysPutAtTheEndsOfTheList()
        Dim objects As New GraphicsObjects
        Dim a As New Box, b As New Box
        objects.AddObject(a)
        objects.AddObject(b)
        objects.PreviousObject(b)
        objects.BehindObject(a)
        objects.PreviousObject(New Box)
        objects.BehindObject(New Box)
        Assert.Equal(New Object() {a, b}, Shapes(objects).ToArray())
    End Sub

    <Fact>
    Public Sub NoneBoxesClearAndRestoreBlackOrWhiteButKeepAChosenColour()
        Using tool As New ToolPanel
            tool.LineCol = Color.Red
            tool.LineColNone.Checked = True
            Assert.True(tool.LineCol.IsEmpty)
            tool.LineColNone.Checked = False
            Assert.Equal(Color.Black, tool.LineCol)
            tool.FillColNone.Checked = True
            tool.FillColNone.Checked = False
            Assert.Equal(Color.White, tool.FillCol)
            tool.FillColNone.Checked = True
            tool.FillCol = Color.Red
            Assert.False(tool.FillColNone.Checked)
            Assert.Equal(Color.Red, tool.FillCol)
        End Using
    End Sub

    <Fact>
    Public Sub TextInAFontThatIsNotInstalledStillShows()
        Dim text As New TextObject With {.FontName = "No Such Font", .FontPt = 20, .FontText = "abc",
                                         .FillColor = Color.Blue, .Position = New PointF(5, 5), .Size = New SizeF(40, 20)}
        Using bmp As New Bitmap(200, 120)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.PageUnit = GraphicsUnit.Millimeter
            text.Draw(g, False)
            Assert.True(HasColour(bmp, New Rectangle(0, 0, 200, 120), Color.Blue))
        End Using
    End Sub

End Class
