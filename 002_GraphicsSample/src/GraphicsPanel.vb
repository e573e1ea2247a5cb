' Hosts an interactive drawing surface where a mouse drag on DrawPanel either selects and moves an
' existing shape or creates a new one with the current tool. Every mouse position passes through
' pix2mm, so creation, hit tests and scrolling share one millimetre coordinate space.
' DrawPanel_Paint renders the collection, the shape in progress and the selection outline in that
' space. MouseDown, MouseMove and MouseUp share isDrag, isMove, startPos, originalPos,
' drawingObject and hitObject. Objects must be assigned before the first click, because MouseDown
' with no tool queries gobjects directly, and ResetTool and SelectedObjectChanged let the host
' keep its own controls in step.
Partial Public Class GraphicsPanel

    ''' <summary>
    ''' Raised after a shape is committed or a drawing is cancelled, once Tool has gone back to
    ''' None.
    ''' </summary>
    Public Event ResetTool()
    ''' <summary>
    ''' Raised with the newly selected shape, or Nothing, when a click changes the selection and
    ''' whenever Objects is replaced.
    ''' </summary>
    Public Event SelectedObjectChanged(ByVal NewObject As GraphicBase)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' None means a drag selects and moves shapes; any other value means a drag creates a shape of
    ''' that kind.
    ''' </summary>
    Private _tool As _Const.SelectedTool = _Const.SelectedTool.None
    ''' <summary>
    ''' Top-left of the visible area in millimetres, copied from the scroll bar values; pix2mm adds
    ''' it and Paint subtracts it.
    ''' </summary>
    Private scrolloffset As PointF = New PointF(0, 0)
    Private gobjects As GraphicsObjects
    Private _linecolor As Color
    Private _fillcolor As Color

    ''' <summary>
    ''' Stores the colour for shapes drawn later and, while a shape is selected, applies it to that
    ''' shape at once and repaints.
    ''' </summary>
    Public Property LineColor() As Color
        Get
            Return _linecolor
        End Get
        Set(ByVal Value As Color)
            _linecolor = Value
            If Not IsNothing(hitObject) Then
                hitObject.LineColor = Value
                DrawPanel.Invalidate()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Works like LineColor but for the fill; MouseDown passes it to Box, Circle and Text shapes,
    ''' not to Line or Bitmap.
    ''' </summary>
    Public Property FillColor() As Color
        Get
            Return _fillcolor
        End Get
        Set(ByVal Value As Color)
            _fillcolor = Value
            If Not IsNothing(hitObject) Then
                hitObject.FillColor = Value
                DrawPanel.Invalidate()
            End If
        End Set
    End Property
    Public WriteOnly Property Objects() As GraphicsObjects
        Set(ByVal Value As GraphicsObjects)
            ' Replacing the collection returns the view to the origin and drops the selection.
            ' scrolloffset is cleared here as well because a scroll bar already at 0 raises no
            ' ValueChanged.
            gobjects = Value
            hitObject = Nothing
            RaiseEvent SelectedObjectChanged(Nothing)
            HScrollBar1.Value = 0
            VScrollBar1.Value = 0
            scrolloffset = New PointF(0, 0)
            DrawPanel.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Any tool other than None shows a crosshair over DrawPanel; CancelDrawing and MouseUp go
    ''' through this setter so the cursor resets with the tool.
    ''' </summary>
    Public Property Tool() As _Const.SelectedTool
        Get
            Return _tool
        End Get
        Set(ByVal Value As _Const.SelectedTool)
            _tool = Value
            If _tool = _Const.SelectedTool.None Then
                DrawPanel.Cursor = Cursors.Default
            Else
                DrawPanel.Cursor = Cursors.Cross
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts a client pixel position to page millimetres, using a temporary Graphics only to
    ''' read the screen DPI. Example: at 96 DPI with no scrolling, pixel (96, 48) gives (25.4, 12.7)
    ''' mm.
    ''' </summary>
    Private Function pix2mm(ByVal dot As Point) As PointF
        Dim g As Graphics = DrawPanel.CreateGraphics
        Dim mm As PointF

        ' A pixel is 25.4 / DPI millimetres. Paint translates after setting the page unit, so
        ' scrolloffset, and with it each scroll bar value, counts in millimetres and is added back.
        mm = New PointF(dot.X * 25.4F / g.DpiX + scrolloffset.X, dot.Y * 25.4F / g.DpiY + scrolloffset.Y)
        g.Dispose()
        Return mm
    End Function

    ''' <summary>
    ''' Throws away the shape being drawn, returns to no tool and raises ResetTool so the host can
    ''' reset its tool buttons.
    ''' </summary>
    Private Sub CancelDrawing()
        If Not IsNothing(drawingObject) Then
            drawingObject.Dispose()
        End If
        drawingObject = Nothing
        ' Setting the property rather than the field also restores the default cursor.
        Tool = _Const.SelectedTool.None
        DrawPanel.Invalidate()
        RaiseEvent ResetTool()
    End Sub

    Private Sub GraphicsPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    'Dragging objects
    Private isDrag As Boolean = False
    ''' <summary>
    ''' isDrag is set on every left-button press and gates MouseMove and MouseUp; isMove is set only
    ''' when a press with no tool picked up a shape, and it is cleared on release.
    ''' </summary>
    Private isMove As Boolean = False
    ''' <summary>
    ''' startPos is the press point in millimetres; originalPos is the selected shape's Position at
    ''' that moment, so a move is computed from the total pointer travel rather than from per-event
    ''' steps.
    ''' </summary>
    Private startPos As PointF
    Private endPos As PointF
    Private originalPos As PointF
    ''' <summary>
    ''' drawingObject is the shape being created, which is drawn as a preview and is not yet in
    ''' gobjects; hitObject is the current selection.
    ''' </summary>
    Private drawingObject As GraphicBase
    Private hitObject As GraphicBase

#Region "drawing routines"
    ''' <summary>
    ''' Only the left button acts. With no tool, the press selects the topmost shape under the
    ''' pointer, or clears the selection on empty space, and arms a move. With a drawing tool, it
    ''' starts a new shape at the press point using the panel's colours.
    ''' </summary>
    Private Sub DrawPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawPanel.MouseDown
        If e.Button = MouseButtons.Left Then
            startPos = pix2mm(New Point(e.X, e.Y))
            Select Case Tool

                Case _Const.SelectedTool.None
                    ' Kept so SelectedObjectChanged fires only when the selection really changes,
                    ' not when the same shape is clicked again.
                    Dim oldObject As GraphicBase = hitObject
                    hitObject = gobjects.HitObject(startPos)
                    If Not IsNothing(hitObject) Then
                        isMove = True
                        originalPos = hitObject.Position
                    End If
                    If oldObject IsNot hitObject Then
                        RaiseEvent SelectedObjectChanged(hitObject)
                    End If

                Case _Const.SelectedTool.Line
                    drawingObject = New Line
                    drawingObject.Position = startPos
                    drawingObject.LineColor = LineColor
                Case _Const.SelectedTool.Box
                    drawingObject = New Box
                    drawingObject.Position = startPos
                    drawingObject.LineColor = LineColor
                    drawingObject.FillColor = FillColor
                Case _Const.SelectedTool.Circle
                    drawingObject = New Circle
                    drawingObject.Position = startPos
                    drawingObject.LineColor = LineColor
                    drawingObject.FillColor = FillColor
                Case _Const.SelectedTool.Text
                    ' The font and content of a text shape are filled in from the dialog in
                    ' MouseUp.
                    drawingObject = New TextObject
                    drawingObject.Position = startPos
                    drawingObject.FillColor = FillColor
                Case _Const.SelectedTool.Bitmap
                    drawingObject = New BitmapObject
                    drawingObject.Position = startPos
            End Select
            ' Set for every tool, including a press that selects nothing.
            isDrag = True
            DrawPanel.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' A single dialog instance is reused for both creating and editing text;
    ''' GraphicsPanel_FontChanged refreshes its font list.
    ''' </summary>
    Private TextForm1 As Global.GraphicsSample.TextForm = New TextForm
    ''' <summary>
    ''' While drawing, Size is the pointer offset from the press point and goes negative when the
    ''' drag runs up or left. Example: a press at (30, 40) mm with the pointer now at (25, 50) gives
    ''' Size (-5, 10).
    ''' </summary>
    Private Sub DrawPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawPanel.MouseMove
        If isDrag Then
            Dim coord As PointF
            If Not IsNothing(drawingObject) Then
                coord = pix2mm(New Point(e.X, e.Y))
                drawingObject.Size = New SizeF(coord.X - startPos.X, coord.Y - startPos.Y)
                DrawPanel.Invalidate()

            End If
            ' New Position is originalPos plus the pointer's travel since the press. Example: a
            ' shape at (10, 10) pressed at (12, 15) with the pointer at (20, 18) moves to (18,
            ' 13).
            If Not IsNothing(hitObject) And isMove Then
                coord = pix2mm(New Point(e.X, e.Y))
                hitObject.Position = New PointF(originalPos.X + coord.X - startPos.X, originalPos.Y + coord.Y - startPos.Y)
                DrawPanel.Invalidate()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Commits the shape in progress. Text and Bitmap shapes first get their content through a
    ''' dialog, and a cancelled dialog or an unreadable file discards the shape through
    ''' CancelDrawing. A committed shape goes to the end of gobjects, so it draws on top, and the
    ''' tool returns to None.
    ''' </summary>
    Private Sub DrawPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawPanel.MouseUp
        If isDrag Then
            If Not IsNothing(drawingObject) Then
                isDrag = False
                If Tool = _Const.SelectedTool.Text Then
                    ' Cleared so a new text does not open with the previous entry.
                    TextForm1.FontText = ""
                    If Not TextForm1.ShowDialog = DialogResult.OK Then
                        CancelDrawing()
                        Exit Sub
                    Else
                        ' This cast relies on MouseDown having created a TextObject for the Text
                        ' tool.
                        With CType(drawingObject, TextObject)
                            .FontName = TextForm1.FontName
                            .FontPt = TextForm1.FontPt
                            .FontText = TextForm1.FontText
                        End With
                    End If
                End If
                If Tool = _Const.SelectedTool.Bitmap Then
                    If Not OpenFileDialog1.ShowDialog = DialogResult.OK Then
                        CancelDrawing()
                        Exit Sub
                    Else
                        Try
                            ' Image.FromFile throws on a file it cannot load; the catch shows a
                            ' message and discards the shape rather than committing one without an
                            ' image.
                            Dim Img As Image = Image.FromFile(OpenFileDialog1.FileName)
                            With CType(drawingObject, BitmapObject)
                                .Image = Img
                            End With
                        Catch ex As Exception
                            MsgBox("画像ファイルが読めませんでした")
                            CancelDrawing()
                            Exit Sub
                        End Try
                    End If
                End If
                gobjects.AddObject(drawingObject)
                drawingObject = Nothing
                Tool = _Const.SelectedTool.None
                RaiseEvent ResetTool()
            End If
            ' Ends any move; the shape keeps the Position that MouseMove last gave it.
            isMove = False
            DrawPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Paint order gives the layering: committed shapes, then the shape in progress in preview
    ''' mode, then the selection outline on top.
    ''' </summary>
    Private Sub DrawPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DrawPanel.Paint
        Dim g As Graphics = e.Graphics

        g.PageUnit = GraphicsUnit.Millimeter
        g.TranslateTransform(-scrolloffset.X, -scrolloffset.Y)

        ' Objects may not be assigned yet, so an empty panel still paints.
        If Not IsNothing(gobjects) Then
            gobjects.Draw(g)
        End If

        If Not IsNothing(drawingObject) Then
            drawingObject.Draw(g, True)
        End If

        If Not IsNothing(hitObject) Then
            hitObject.DrawOutline(g)
        End If

    End Sub
#End Region
    ''' <summary>
    ''' True while a shape is selected; Delete, MovePrevious and MoveBehind do nothing otherwise.
    ''' </summary>
    Public Function isSelected() As Boolean
        Return (Not IsNothing(hitObject))
    End Function
    ''' <summary>
    ''' Removes the selected shape from gobjects and clears the selection; this method does not
    ''' dispose the shape.
    ''' </summary>
    Public Sub Delete()
        If Not IsNothing(hitObject) Then
            gobjects.DeleteObject(hitObject)
            hitObject = Nothing
            DrawPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Brings the selection one step toward the front, so it is drawn after the neighbour it swaps
    ''' with.
    ''' </summary>
    Public Sub MovePrevious()
        If Not IsNothing(hitObject) Then
            gobjects.PreviousObject(hitObject)
            DrawPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Sends the selection one step toward the back; a shape that is already rearmost stays put.
    ''' </summary>
    Public Sub MoveBehind()
        If Not IsNothing(hitObject) Then
            gobjects.BehindObject(hitObject)
            DrawPanel.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the text dialog's font list whenever the panel's font changes.
    ''' </summary>
    Private Sub GraphicsPanel_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
        TextForm1.InitFontList()
    End Sub

    ''' <summary>
    ''' The scroll value is used directly as the offset, so each unit on either scroll bar is one
    ''' millimetre; the repaint applies the new offset.
    ''' </summary>
    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        scrolloffset.X = CType(sender, System.Windows.Forms.HScrollBar).Value
        DrawPanel.Invalidate()
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        scrolloffset.Y = CType(sender, System.Windows.Forms.VScrollBar).Value
        DrawPanel.Invalidate()
    End Sub

    ''' <summary>
    ''' Edits the selected text shape in place. The press before the double-click has already
    ''' selected the shape under the pointer. The dialog opens pre-filled with the shape's font and
    ''' text, and the values are written back only on OK.
    ''' </summary>
    Private Sub DrawPanel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawPanel.DoubleClick
        If TypeOf hitObject Is TextObject Then
            With CType(hitObject, TextObject)
                TextForm1.FontName = .FontName
                TextForm1.FontPt = .FontPt
                TextForm1.FontText = .FontText
                If TextForm1.ShowDialog = DialogResult.OK Then
                    .FontName = TextForm1.FontName
                    .FontPt = TextForm1.FontPt
                    .FontText = TextForm1.FontText
                End If
            End With
        End If
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

    End Sub


    Private Sub GraphicsPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
