''' <summary>
''' The tool panel and the selection: tool buttons, colours, and a click and drag with no tool.
''' </summary>
Public Class SelectionTests

    <Fact>
    Public Sub ToolButtonsSelectOneToolAndReleasingReturnsToNone()
        Using form As MainForm = StartMainForm()
            Dim buttons As ToolBar.ToolBarButtonCollection = form.ToolPanel1.ToolBar1.Buttons
            ClickTool(form, 1)
            Assert.Equal(_Const.SelectedTool.Box, form.GraphicsPanel1.Tool)
            ClickTool(form, 2)
            Assert.Equal(_Const.SelectedTool.Circle, form.GraphicsPanel1.Tool)
            Assert.False(buttons(1).Pushed)
            Assert.True(buttons(2).Pushed)
            ClickTool(form, 2)
            Assert.Equal(_Const.SelectedTool.None, form.GraphicsPanel1.Tool)
        End Using
    End Sub

    <Fact>
    Public Sub ClickSelectsTheTopmostShapeAndADragMovesIt()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            form.ToolPanel1.FillCol = Color.Red
            Draw(form, 1, 10, 10, 40, 30)
            form.ToolPanel1.FillCol = Color.Blue
            Dim front As GraphicBase = Draw(form, 1, 20, 20, 50, 40)
            form.ToolPanel1.FillCol = Color.Yellow

            Drag(form, 25, 25, 35, 30)
            Assert.True(p.isSelected())
            Assert.Equal(Color.Blue, form.ToolPanel1.FillCol)
            Assert.True(form.DeleteMenu.Enabled)
            Assert.InRange(front.Position.X, 29.5F, 30.5F)
            Assert.InRange(front.Position.Y, 24.5F, 25.5F)
            Assert.True(HasColour(Canvas(p), New Rectangle(Px(p, 30) - 2, Px(p, 35), 5, 5), Color.Brown))

            Click(form, 100, 100)
            Assert.False(p.isSelected())
            Assert.False(form.DeleteMenu.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ColourDialogSetsTheColourForNewShapesAndTheSelectedOne()
        Using form As MainForm = StartMainForm()
            Dim tool As ToolPanel = form.ToolPanel1
            Answer(True, Sub(f) tool.ColorDialog1.Color = Color.Green)
            Raise(tool.FillColor, "OnDoubleClick", EventArgs.Empty)
            Assert.False(tool.FillColNone.Checked)
            Dim box As GraphicBase = Draw(form, 1, 10, 10, 40, 30)
            Assert.Equal(Color.Green.ToArgb(), box.FillColor.ToArgb())

            Click(form, 20, 20)
            Answer(True, Sub(f) tool.ColorDialog1.Color = Color.Red)
            Raise(tool.LineColor, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(Color.Red.ToArgb(), box.LineColor.ToArgb())
            tool.FillColNone.Checked = True
            Assert.True(box.FillColor.IsEmpty)
        End Using
    End Sub

End Class
