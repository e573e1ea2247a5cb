Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user would: tool buttons and mouse events through the program's own
''' handlers, and modal dialogs answered from a timer while they are up.
''' </summary>
Public Module Helpers

    Public Function StartMainForm() As MainForm
        Dim form As New MainForm
        form.Show()
        Return form
    End Function

    Public Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>The shapes of the drawing, back to front.</summary>
    Public Function Shapes(ByVal form As MainForm) As ArrayList
        Return Shapes(CType(GetType(MainForm).GetField("objects", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), GraphicsObjects))
    End Function

    Public Function Shapes(ByVal objects As GraphicsObjects) As ArrayList
        Return CType(GetType(GraphicsObjects).GetField("gcollection", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objects), ArrayList)
    End Function

    ''' <summary>Pushes or releases the tool button at index, as a click on it does.</summary>
    Public Sub ClickTool(ByVal form As MainForm, ByVal index As Integer)
        Dim b As ToolBarButton = form.ToolPanel1.ToolBar1.Buttons(index)
        b.Pushed = Not b.Pushed
        Raise(form.ToolPanel1.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(b))
    End Sub

    ''' <summary>Canvas pixels for a length in millimetres.</summary>
    Public Function Px(ByVal panel As GraphicsPanel, ByVal mm As Single) As Integer
        Return CInt(mm * panel.DrawPanel.CreateGraphics().DpiX / 25.4F)
    End Function

    ''' <summary>The canvas as it is painted now.</summary>
    Public Function Canvas(ByVal panel As GraphicsPanel) As Bitmap
        Dim bmp As New Bitmap(panel.DrawPanel.Width, panel.DrawPanel.Height)
        panel.DrawPanel.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
        Return bmp
    End Function

    Public Function HasColour(ByVal bmp As Bitmap, ByVal r As Rectangle, ByVal c As Color) As Boolean
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Presses at (x1, y1), moves to and releases at (x2, y2), in millimetres.</summary>
    Public Sub Drag(ByVal form As MainForm, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim p As GraphicsPanel = form.GraphicsPanel1
        Raise(p.DrawPanel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, Px(p, x1), Px(p, y1), 0))
        Raise(p.DrawPanel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, Px(p, x2), Px(p, y2), 0))
        Raise(p.DrawPanel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, Px(p, x2), Px(p, y2), 0))
    End Sub

    Public Sub Click(ByVal form As MainForm, ByVal x As Single, ByVal y As Single)
        Drag(form, x, y, x, y)
    End Sub

    Public Sub DoubleClick(ByVal form As MainForm, ByVal x As Single, ByVal y As Single)
        Click(form, x, y)
        Dim p As GraphicsPanel = form.GraphicsPanel1
        Raise(p.DrawPanel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 2, Px(p, x), Px(p, y), 0))
        Raise(p.DrawPanel, "OnDoubleClick", EventArgs.Empty)
        Raise(p.DrawPanel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, Px(p, x), Px(p, y), 0))
    End Sub

    ''' <summary>
    ''' Pushes the tool button at index and drags from (x1, y1) to (x2, y2) mm. Returns the new
    ''' shape, or Nothing when none was added.
    ''' </summary>
    Public Function Draw(ByVal form As MainForm, ByVal index As Integer, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As GraphicBase
        Dim count As Integer = Shapes(form).Count
        ClickTool(form, index)
        Drag(form, x1, y1, x2, y2)
        If Shapes(form).Count = count Then Return Nothing
        Return CType(Shapes(form)(count), GraphicBase)
    End Function

    ''' <summary>A path for a file named name in a new empty folder, quick to list in a file dialog.</summary>
    Public Function NewFile(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Return IO.Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' A new lime green PNG file. Its name ends in .dat, as Mono's file dialog makes thumbnails of
    ''' .png files on a thread that deadlocks with a dialog accepted at once.
    ''' </summary>
    Public Function LimeImage() As String
        Dim file As String = NewFile("image.dat")
        Using img As New Bitmap(64, 64)
            Graphics.FromImage(img).Clear(Color.Lime)
            img.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>Dialogs up and taken by an answer, so that each answer takes its own.</summary>
    Private taken As New List(Of Form)

    ''' <summary>
    ''' Answers the next modal dialog: fill, given the dialog, sets it up; then it is accepted or
    ''' cancelled, again at each tick until it is hidden (dialogs are shown again later). The function returned gives the dialog's
    ''' title, Nothing while none came up.
    ''' </summary>
    Public Function Answer(ByVal accept As Boolean, Optional ByVal fill As Action(Of Form) = Nothing) As Func(Of String)
        Dim title As String = Nothing
        Dim mine As Form = Nothing
        Dim t As New Timer
        t.Interval = 100
        AddHandler t.Tick, Sub()
                               If mine Is Nothing Then
                                   mine = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not taken.Contains(f))
                                   If mine Is Nothing Then Return
                                   taken.Add(mine)
                                   AddHandler mine.VisibleChanged, Sub()
                                                                       If t.Enabled AndAlso Not mine.Visible Then
                                                                           t.Stop()
                                                                           taken.Remove(mine)
                                                                       End If
                                                                   End Sub
                                   title = mine.Text
                                   If fill IsNot Nothing Then fill(mine)
                               End If
                               If accept AndAlso mine.AcceptButton Is Nothing Then
                                   mine.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                               ElseIf accept Then
                                   mine.AcceptButton.PerformClick()
                               Else
                                   mine.DialogResult = DialogResult.Cancel
                               End If
                           End Sub
        t.Start()
        Return Function() title
    End Function

End Module
