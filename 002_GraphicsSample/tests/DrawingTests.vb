''' <summary>
''' The drawing tools: a tool button, then a drag on the canvas through its own mouse handlers.
''' </summary>
Public Class DrawingTests

    Private Sub AssertAt(ByVal x As Single, ByVal y As Single, ByVal actual As PointF)
        Assert.InRange(actual.X, x - 0.5F, x + 0.5F)
        Assert.InRange(actual.Y, y - 0.5F, y + 0.5F)
    End Sub

    <Fact>
    Public Sub LineRunsFromPressToReleaseInTheLineColour()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            Dim l As Line = Assert.IsType(Of Line)(Draw(form, 0, 40, 30, 10, 10))
            AssertAt(40, 30, l.Position)
            AssertAt(10, 10, l.Position + l.Size)
            Assert.Equal(Color.Black, l.LineColor)
            Assert.True(HasColour(Canvas(p), New Rectangle(Px(p, 25) - 2, Px(p, 20) - 2, 5, 5), Color.Black))
            Assert.Equal(_Const.SelectedTool.None, p.Tool)
            Assert.False(form.ToolPanel1.ToolBarButton1.Pushed)
        End Using
    End Sub

    <Fact>
    Public Sub BoxAndCircleAreDrawnInAnyDirectionWithTheirColours()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            form.ToolPanel1.FillCol = Color.Red
            Assert.IsType(Of Box)(Draw(form, 1, 40, 40, 10, 20))
            form.ToolPanel1.LineColNone.Checked = True
            Assert.IsType(Of Circle)(Draw(form, 2, 50, 50, 90, 70))
            Dim bmp As Bitmap = Canvas(p)
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(Px(p, 25), Px(p, 30)).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(Px(p, 10), Px(p, 30)).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(Px(p, 70), Px(p, 60)).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(Px(p, 50) + 2, Px(p, 60)).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(Px(p, 51), Px(p, 51)).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub TextToolPlacesTheDialogsTextInTheFillColour()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            form.ToolPanel1.FillCol = Color.Blue
            Answer(True, Sub(f)
                             Dim t As TextForm = CType(f, TextForm)
                             t.FontList.Text = t.FontList.Items(0).ToString()
                             t.FontSize.Value = 20
                             t.TextBox1.Text = "あいう" & vbCrLf & "えお"
                         End Sub)
            Dim text As TextObject = Assert.IsType(Of TextObject)(Draw(form, 3, 10, 10, 60, 40))
            Assert.Equal(FontFamily.Families(0).Name, text.FontName)
            Assert.Equal(20.0F, text.FontPt)
            Assert.Equal("あいう" & vbCrLf & "えお", text.FontText)
            Assert.Equal(Color.Blue, text.FillColor)
            Assert.True(HasColour(Canvas(p), Rectangle.FromLTRB(Px(p, 10), Px(p, 10), Px(p, 60), Px(p, 40)), Color.Blue))
        End Using
    End Sub

    <Fact>
    Public Sub TextToolCancelledLeavesNothing()
        Using form As MainForm = StartMainForm()
            Dim title As Func(Of String) = Answer(False)
            Assert.Null(Draw(form, 3, 10, 10, 60, 40))
            Assert.Equal("テキストの入力", title())
            Assert.Equal(_Const.SelectedTool.None, form.GraphicsPanel1.Tool)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickEditsATextOnOKAndKeepsItOnCancel()
        Using form As MainForm = StartMainForm()
            Answer(True, Sub(f) CType(f, TextForm).TextBox1.Text = "前")
            Dim text As TextObject = CType(Draw(form, 3, 10, 10, 60, 40), TextObject)
            Answer(True, Sub(f)
                             Dim t As TextForm = CType(f, TextForm)
                             Assert.Equal("前", t.TextBox1.Text)
                             t.TextBox1.Text = "後"
                             t.FontSize.Value = 12
                         End Sub)
            DoubleClick(form, 30, 20)
            Assert.Equal("後", text.FontText)
            Assert.Equal(12.0F, text.FontPt)
            Answer(False, Sub(f) CType(f, TextForm).TextBox1.Text = "取消")
            DoubleClick(form, 30, 20)
            Assert.Equal("後", text.FontText)
        End Using
    End Sub

    <Fact>
    Public Sub ImageFillsTheFrame()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            p.OpenFileDialog1.FileName = LimeImage()
            Answer(True)
            Assert.IsType(Of BitmapObject)(Draw(form, 4, 10, 10, 50, 30))
            Dim bmp As Bitmap = Canvas(p)
            Assert.Equal(Color.Lime.ToArgb(), bmp.GetPixel(Px(p, 30), Px(p, 20)).ToArgb())
            Assert.Equal(Color.Lime.ToArgb(), bmp.GetPixel(Px(p, 14), Px(p, 26)).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(Px(p, 52), Px(p, 20)).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ImageToolDropsTheShapeOnAFileThatIsNoImageOrOnCancel()
        Dim file As String = NewFile("text.dat")
        IO.File.WriteAllText(file, "no image")
        Using form As MainForm = StartMainForm()
            form.GraphicsPanel1.OpenFileDialog1.FileName = file
            Answer(True)
            Dim message As Func(Of String) = Answer(True)
            Assert.Null(Draw(form, 4, 10, 10, 50, 30))
            Assert.NotNull(message())
            Answer(False)
            Assert.Null(Draw(form, 4, 10, 10, 50, 30))
        End Using
    End Sub

    <Fact>
    Public Sub ScrolledViewDrawsAndSelectsUnderTheMouse()
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            p.HScrollBar1.Value = 50
            p.VScrollBar1.Value = 100
            Dim box As Box = Assert.IsType(Of Box)(Draw(form, 1, 10, 20, 30, 40))
            AssertAt(60, 120, box.Position)
            Assert.Equal(Color.Black.ToArgb(), Canvas(p).GetPixel(Px(p, 10), Px(p, 30)).ToArgb())
            Click(form, 20, 30)
            Assert.True(p.isSelected())
        End Using
    End Sub

End Class
