''' <summary>
''' The menus of MainForm: file, print and edit, as their items' clicks run them.
''' </summary>
Public Class MainFormTests

    ''' <summary>Draws a box from (x, y) to (x + 20, y + 10) mm with the tool panel's colours.</summary>
    Private Function DrawBox(ByVal form As MainForm, ByVal x As Single, ByVal y As Single) As Box
        Return CType(Draw(form, 1, x, y, x + 20, y + 10), Box)
    End Function

    <Fact>
    Public Sub DeleteRemovesTheSelectedShape()
        Using form As MainForm = StartMainForm()
            Dim keep As Box = DrawBox(form, 10, 10)
            DrawBox(form, 50, 10)
            Click(form, 55, 15)
            form.DeleteMenu.PerformClick()
            Assert.Equal(New Object() {keep}, Shapes(form).ToArray())
            Assert.False(form.GraphicsPanel1.isSelected())
        End Using
    End Sub

    <Fact>
    Public Sub StackingMovesTheSelectedShapeOneStep()
        Using form As MainForm = StartMainForm()
            Dim a As Box = DrawBox(form, 10, 10)
            Dim b As Box = DrawBox(form, 40, 10)
            Dim c As Box = DrawBox(form, 70, 10)
            Click(form, 15, 15)
            form.PreviousMenu.PerformClick()
            Assert.Equal(New Object() {b, a, c}, Shapes(form).ToArray())
            form.PreviousMenu.PerformClick()
            Assert.Equal(New Object() {b, c, a}, Shapes(form).ToArray())
            form.BehindMenu.PerformClick()
            Assert.Equal(New Object() {b, a, c}, Shapes(form).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub NewEmptiesTheDrawingAndResetsColoursAndSelection()
        Using form As MainForm = StartMainForm()
            form.ToolPanel1.FillCol = Color.Red
            form.ToolPanel1.LineColNone.Checked = True
            DrawBox(form, 10, 10)
            Click(form, 15, 15)
            form.NewMenu.PerformClick()
            Assert.Empty(Shapes(form))
            Assert.False(form.GraphicsPanel1.isSelected())
            Assert.False(form.DeleteMenu.Enabled)
            Assert.Equal(Color.Black, form.GraphicsPanel1.LineColor)
            Assert.Equal(Color.Empty, form.GraphicsPanel1.FillColor)
            Assert.True(form.ToolPanel1.FillColNone.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAndOpenKeepShapesColoursTextsAndImages()
        Dim file As String = NewFile("drawing.xml")
        Using form As MainForm = StartMainForm()
            Dim p As GraphicsPanel = form.GraphicsPanel1
            form.ToolPanel1.FillCol = Color.Red
            Dim box As Box = DrawBox(form, 10, 10)
            Answer(True, Sub(f) CType(f, TextForm).TextBox1.Text = "保存")
            Draw(form, 3, 40, 10, 80, 30)
            p.OpenFileDialog1.FileName = LimeImage()
            Answer(True)
            Draw(form, 4, 10, 40, 50, 60)
            Dim before As Bitmap = Canvas(p)
            form.SaveFileDialog1.FileName = file
            Answer(True)
            form.SaveMenu.PerformClick()
            form.NewMenu.PerformClick()
            form.OpenFileDialog1.FileName = file
            Answer(True)
            form.OpenMenu.PerformClick()
            Dim opened As ArrayList = Shapes(form)
            Assert.Equal(3, opened.Count)
            Dim b As Box = Assert.IsType(Of Box)(opened(0))
            Assert.Equal(box.Position, b.Position)
            Assert.Equal(box.Size, b.Size)
            Assert.Equal(Color.Red, b.FillColor)
            Assert.Equal("保存", Assert.IsType(Of TextObject)(opened(1)).FontText)
            Assert.IsType(Of BitmapObject)(opened(2))
            Dim after As Bitmap = Canvas(p)
            Assert.Equal(Color.Lime.ToArgb(), after.GetPixel(Px(p, 30), Px(p, 50)).ToArgb())
            Assert.Equal(before.GetPixel(Px(p, 20), Px(p, 15)), after.GetPixel(Px(p, 20), Px(p, 15)))
        End Using
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNoDrawingSaysSoAndKeepsTheDrawing()
        Dim file As String = NewFile("other.xml")
        IO.File.WriteAllText(file, "<root/>")
        ' A drawing that holds a class of another assembly is refused too.
        Dim foreign As String = NewFile("foreign.xml")
        Dim drawing As New GraphicsObjects
        drawing.AddObject(New ForeignShape)
        Using st As IO.Stream = IO.File.Create(foreign)
            Call New Runtime.Serialization.Formatters.Soap.SoapFormatter().Serialize(st, drawing)
        End Using
        Using form As MainForm = StartMainForm()
            Dim box As Box = DrawBox(form, 10, 10)
            For Each name As String In {file, foreign}
                form.OpenFileDialog1.FileName = name
                Answer(True)
                Dim message As Func(Of String) = Answer(True)
                form.OpenMenu.PerformClick()
                Assert.NotNull(message())
            Next
            Assert.Equal(New Object() {box}, Shapes(form).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub PageSetupOpensOnThePrintDocument()
        Using form As MainForm = StartMainForm()
            Assert.Same(form.PrintDocument1, form.PageSetupDialog1.Document)
            Dim title As Func(Of String) = Answer(False)
            form.PageSetMenu.PerformClick()
            Assert.NotNull(title())
        End Using
    End Sub

    <Fact>
    Public Sub PrintingDrawsTheDrawingOnThePageInMillimetres()
        Using form As MainForm = StartMainForm()
            form.ToolPanel1.FillCol = Color.Red
            DrawBox(form, 30, 40)
            Dim controller As New Printing.PreviewPrintController
            form.PrintDocument1.PrintController = controller
            form.PrintDocument1.Print()
            ' The page image counts hundredths of an inch; Mono draws its millimetres at 96 dpi.
            Dim page As Bitmap = CType(controller.GetPreviewPageInfo()(0).Image, Bitmap)
            Dim h As Func(Of Single, Integer) = Function(mm) CInt(mm * 100 / 25.4F)
            Assert.Equal(Color.Red.ToArgb(), page.GetPixel(h(40), h(45)).ToArgb())
            Assert.True(HasColour(page, Rectangle.FromLTRB(h(28), h(44), h(31), h(46)), Color.Black))
            Assert.NotEqual(Color.Red.ToArgb(), page.GetPixel(h(25), h(45)).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ThePreviewsPrintButtonPrintsOnThePrinter()
        Using form As MainForm = StartMainForm()
            Dim printed As Boolean = False
            AddHandler form.PrintDocument1.PrintPage, Sub(s, e) printed = printed OrElse Not form.PrintDocument1.PrintController.IsPreview
            Dim bar As ToolBar = form.PrintPreviewDialog1.Controls.OfType(Of ToolBar)().First()
            Answer(False, Sub(f) Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(0))))
            form.PrintMenu.PerformClick()
            Assert.True(printed)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim form As MainForm = StartMainForm()
        form.ExitMenu.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

End Class

<Serializable()> Public Class ForeignShape
    Inherits GraphicBase

    Public Overrides Sub Draw(ByVal g As Graphics, ByVal isPreview As Boolean)
    End Sub
End Class
