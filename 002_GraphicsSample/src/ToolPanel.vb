' A tool panel lets the user pick a drawing tool from a toolbar and set line and fill colours
' through swatches and "none" checkboxes, and reports each choice through its three events.
' Toolbar clicks keep at most one button pushed and raise ToolChanged. The LineCol and FillCol
' setters and the checkbox handlers drive each other, so a colour change from either side keeps
' the swatch, checkbox and event in step.
Imports GraphicsSample._Const

Public Class ToolPanel

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化で InitializeComponent() 呼び出しの後に初期化処理を追加します。

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Pushing a button releases all the others so they act as one radio group, and its Tag is
        ' sent as the tool. Releasing the pushed button reports SelectedTool.None.
        If e.Button.Pushed Then
            Dim b As ToolBarButton
            For Each b In ToolBar1.Buttons
                If b Is e.Button Then Continue For
                b.Pushed = False
            Next

            RaiseEvent ToolChanged(e.Button.Tag)
        Else
            RaiseEvent ToolChanged(SelectedTool.None)
        End If
    End Sub

    ''' <summary>
    ''' Clears every button without raising ToolChanged.
    ''' </summary>
    Public Sub ToolButtonReset()
        Dim b As ToolBarButton
        For Each b In ToolBar1.Buttons
            b.Pushed = False
        Next
    End Sub

    Private Sub LineColor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LineColor.Paint
    End Sub

    Private _LineCol As Color
    Public Property LineCol() As Color
        Get
            Return _LineCol
        End Get
        Set(ByVal Value As Color)
            ' The field is stored before the checkbox changes, because the CheckedChanged handler
            ' reads LineCol. Setting Color.Empty checks the box, and the handler sets Empty again.
            ' The box is already checked then, so the calls stop.
            _LineCol = Value
            LineColor.BackColor = _LineCol

            If _LineCol.IsEmpty Then
                LineColNone.Checked = True
            Else
                LineColNone.Checked = False
            End If

            ' Raised on every set, even when the value is the same.
            RaiseEvent LineColorChanged(_LineCol)
        End Set
    End Property

    Private _FillCol As Color
    Public Property FillCol() As Color
        Get
            Return _FillCol
        End Get
        Set(ByVal Value As Color)
            _FillCol = Value
            FillColor.BackColor = _FillCol

            If _FillCol.IsEmpty Then
                FillColNone.Checked = True
            Else
                FillColNone.Checked = False
            End If

            RaiseEvent FillColorChanged(_FillCol)
        End Set
    End Property

    Private Sub LineColor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineColor.DoubleClick
        ' The dialog opens on the current colour. Cancelling leaves the colour as it was.
        ColorDialog1.Color = LineCol
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            LineCol = ColorDialog1.Color
        End If
    End Sub

    Private Sub FillColor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FillColor.DoubleClick
        ColorDialog1.Color = FillCol
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            FillCol = ColorDialog1.Color
        End If
    End Sub

    Private Sub LineColNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineColNone.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            LineCol = Color.Empty
        Else
            ' Unchecking only puts back a colour when none is set: black for lines, white for
            ' fills.
            If LineCol.IsEmpty Then LineCol = Color.Black
        End If
    End Sub

    Private Sub FillColNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FillColNone.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            FillCol = Color.Empty
        Else
            If FillCol.IsEmpty Then FillCol = Color.White
        End If
    End Sub

    Public Event ToolChanged(ByVal NewTool As SelectedTool)
    Public Event FillColorChanged(ByVal NewColor As Color)
    Public Event LineColorChanged(ByVal NewColor As Color)
End Class
