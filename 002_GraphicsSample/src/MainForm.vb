Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The drawing being edited. GraphicsPanel1 holds this same instance, and Init and
    ''' OpenMenu_Click replace it and hand the new one to the panel.
    ''' </summary>
    Private objects As GraphicsObjects

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MainForm())
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Mono's print preview leaves its print button (the first on its ToolBar) unimplemented,
        ' so that button prints the document here.
        For Each bar As ToolBar In PrintPreviewDialog1.Controls.OfType(Of ToolBar)()
            AddHandler bar.ButtonClick, AddressOf PreviewToolBar_ButtonClick
        Next
    End Sub

    Private Sub PreviewToolBar_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        ' Only the first button is handled here. The other preview buttons keep their normal
        ' behaviour.
        If CType(sender, ToolBar).Buttons.IndexOf(e.Button) = 0 Then
            ' The preview leaves its own print controller on the document.
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
            ' Print raises PrintPage, which draws the same objects again with the standard
            ' controller.
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Init()
    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Private Sub Init()
        ' A new, empty collection is given to both the form and the panel, so shapes the panel
        ' adds are saved and printed from here. Black lines and an empty fill color, which leaves
        ' shapes unfilled, are the starting colors.
        objects = New GraphicsObjects
        GraphicsPanel1.Objects = objects
        ToolPanel1.LineCol = System.Drawing.Color.Black
        ToolPanel1.FillCol = System.Drawing.Color.Empty
    End Sub

    Private Sub GraphicsPanel1_ResetTool() Handles GraphicsPanel1.ResetTool
        ' When the panel asks for it, the tool panel's tool buttons are reset.
        ToolPanel1.ToolButtonReset()
    End Sub

    Private Sub ToolPanel1_ToolChanged(ByVal NewTool As _Const.SelectedTool) Handles ToolPanel1.ToolChanged
        GraphicsPanel1.Tool = NewTool
    End Sub

    Private Sub ToolPanel1_LineColorChanged(ByVal NewColor As System.Drawing.Color) Handles ToolPanel1.LineColorChanged
        GraphicsPanel1.LineColor = NewColor
    End Sub

    Private Sub ToolPanel1_FillColorChanged(ByVal NewColor As System.Drawing.Color) Handles ToolPanel1.FillColorChanged
        GraphicsPanel1.FillColor = NewColor
    End Sub

    Private Sub GraphicsPanel1_SelectedObjectChanged(ByVal NewObject As GraphicBase) Handles GraphicsPanel1.SelectedObjectChanged

        ' Delete and the two ordering menus act on the selection, so they are enabled only while
        ' an object is selected.
        If IsNothing(NewObject) Then
            '選択されていない
            DeleteMenu.Enabled = False
            PreviousMenu.Enabled = False
            BehindMenu.Enabled = False
        Else
            '選択されている
            DeleteMenu.Enabled = True
            PreviousMenu.Enabled = True
            BehindMenu.Enabled = True

            ' The tool panel shows the selected object's colors, so the next color change starts
            ' from them.
            ToolPanel1.LineCol = NewObject.LineColor
            ToolPanel1.FillCol = NewObject.FillColor
        End If

    End Sub

    Private Sub DeleteMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenu.Click
        GraphicsPanel1.Delete()
    End Sub

    Private Sub PreviousMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousMenu.Click
        GraphicsPanel1.MovePrevious()
    End Sub

    Private Sub BehindMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BehindMenu.Click
        GraphicsPanel1.MoveBehind()
    End Sub

    Private Sub NewMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewMenu.Click
        Call Init()
    End Sub

    Private Sub SaveMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveMenu.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' 保存する
                Dim st As Stream = SaveFileDialog1.OpenFile()
                ' シリアル化
                Dim formatter As New System.Runtime.Serialization.Formatters.Soap.SoapFormatter()
                ' The whole GraphicsObjects graph is written as SOAP XML, so every type it reaches
                ' must be serializable, as Box and Circle are.
                formatter.Serialize(st, objects)
                ' ストリームを閉じる
                st.Close()
            Catch ex As Exception
                ' Any failure, including opening the chosen file, only shows this message and
                ' leaves the drawing in memory unchanged.
                MsgBox("ファイルの保存に失敗しました")
            End Try
        End If

    End Sub

    Private Sub OpenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMenu.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim st As Stream = Nothing
            Try
                ' ロードする
                st = OpenFileDialog1.OpenFile()
                ' 逆シリアル化
                Dim formatter As New System.Runtime.Serialization.Formatters.Soap.SoapFormatter()
                ' Types named in the file are resolved through DrawingBinder during Deserialize.
                formatter.Binder = New DrawingBinder
                Dim obj As GraphicsObjects
                ' Mono's SoapFormatter reads for ever when the root holds no SOAP Body, so such a
                ' file fails here, like any other file that is no drawing.
                If New System.Xml.XPath.XPathDocument(OpenFileDialog1.FileName).CreateNavigator().SelectSingleNode("/*/*[local-name()='Body' and namespace-uri()='http://schemas.xmlsoap.org/soap/envelope/']") Is Nothing Then Throw New System.Xml.XmlException()
                obj = CType(formatter.Deserialize(st), GraphicsObjects)
                st.Close()
                ' Init runs only after a successful load, so a failed load keeps the current
                ' drawing. Its empty collection is then replaced by the loaded one, and the panel
                ' is pointed at it.
                Call Init()

                objects = obj
                GraphicsPanel1.Objects = objects
                ToolPanel1.LineCol = System.Drawing.Color.Black
                ToolPanel1.FillCol = System.Drawing.Color.Empty

            Catch ex As Exception
                ' st is still Nothing when OpenFile itself failed, so it is closed only if it was
                ' opened.
                If Not IsNothing(st) Then st.Close()
                MsgBox("ファイルの読み込みに失敗しました")
            End Try
        End If

    End Sub

    Private Sub ExitMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenu.Click
        Me.Close()
    End Sub

    Private Sub PrintMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMenu.Click
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        ' Each unit of the shapes' coordinates is printed as one millimetre, so a box at X = 10
        ' starts 10 mm from the origin of the page.
        g.PageUnit = GraphicsUnit.Millimeter
        objects.Draw(g)
        ' The whole drawing goes on a single page, and parts that fall outside it are not printed.
        e.HasMorePages = False
    End Sub

    Private Sub PageSetMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetMenu.Click
        PageSetupDialog1.ShowDialog()
    End Sub

End Class
