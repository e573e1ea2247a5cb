Public Class StartTests

    <Fact>
    Public Sub StartShowsAnEmptyDrawingWithBlackLinesAndNoFill()
        Using form As MainForm = StartMainForm()
            Assert.Equal("お絵かきサンプル", form.Text)
            Assert.Equal(Color.Black, form.ToolPanel1.LineCol)
            Assert.True(form.ToolPanel1.FillColNone.Checked)
            Assert.Equal(Color.Empty, form.GraphicsPanel1.FillColor)
            Assert.False(form.GraphicsPanel1.isSelected())
            Drag(form.GraphicsPanel1, 10, 10, 10, 10)
            Assert.False(form.GraphicsPanel1.isSelected())
        End Using
    End Sub

End Class
