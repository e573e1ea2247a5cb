Public Class StartTests

    <Fact>
    Public Sub StartShowsAnEmptyDrawingWithBlackLinesAndNoFill()
        Using form As MainForm = StartMainForm()
            Assert.Equal("お絵かきサンプル", form.Text)
            Assert.Empty(Shapes(form))
            Assert.Equal(Color.Black, form.GraphicsPanel1.LineColor)
            Assert.Equal(Color.Empty, form.GraphicsPanel1.FillColor)
            Assert.True(form.ToolPanel1.FillColNone.Checked)
        End Using
    End Sub

End Class
