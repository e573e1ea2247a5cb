Partial Public Class MainForm

#Region " Windows フォーム デザイナで生成されたコード "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.ToolPanel1 = New ToolPanel
        Me.GraphicsPanel1 = New GraphicsPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.NewMenu = New System.Windows.Forms.MenuItem
        Me.OpenMenu = New System.Windows.Forms.MenuItem
        Me.SaveMenu = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.PageSetMenu = New System.Windows.Forms.MenuItem
        Me.PrintMenu = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.ExitMenu = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.DeleteMenu = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.PreviousMenu = New System.Windows.Forms.MenuItem
        Me.BehindMenu = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.SuspendLayout()
        '
        'ToolPanel1
        '
        Me.ToolPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolPanel1.FillCol = System.Drawing.Color.Empty
        Me.ToolPanel1.LineCol = System.Drawing.Color.Empty
        Me.ToolPanel1.Location = New System.Drawing.Point(480, 0)
        Me.ToolPanel1.Name = "ToolPanel1"
        Me.ToolPanel1.Size = New System.Drawing.Size(144, 462)
        Me.ToolPanel1.TabIndex = 0
        '
        'GraphicsPanel1
        '
        Me.GraphicsPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphicsPanel1.FillColor = System.Drawing.Color.Empty
        Me.GraphicsPanel1.LineColor = System.Drawing.Color.Empty
        Me.GraphicsPanel1.Location = New System.Drawing.Point(0, 0)
        Me.GraphicsPanel1.Name = "GraphicsPanel1"
        Me.GraphicsPanel1.Size = New System.Drawing.Size(480, 462)
        Me.GraphicsPanel1.TabIndex = 1
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem9})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.NewMenu, Me.OpenMenu, Me.SaveMenu, Me.MenuItem5, Me.PageSetMenu, Me.PrintMenu, Me.MenuItem7, Me.ExitMenu})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'NewMenu
        '
        Me.NewMenu.Index = 0
        Me.NewMenu.Text = "新規作成（&N)"
        '
        'OpenMenu
        '
        Me.OpenMenu.Index = 1
        Me.OpenMenu.Text = "開く(&O)..."
        '
        'SaveMenu
        '
        Me.SaveMenu.Index = 2
        Me.SaveMenu.Text = "保存(&S)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'PageSetMenu
        '
        Me.PageSetMenu.Index = 4
        Me.PageSetMenu.Text = "ページ設定(&U)"
        '
        'PrintMenu
        '
        Me.PrintMenu.Index = 5
        Me.PrintMenu.Text = "印刷(&P)..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'ExitMenu
        '
        Me.ExitMenu.Index = 7
        Me.ExitMenu.Text = "終了(&X)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.DeleteMenu, Me.MenuItem11, Me.PreviousMenu, Me.BehindMenu})
        Me.MenuItem9.Text = "編集(&E)"
        '
        'DeleteMenu
        '
        Me.DeleteMenu.Index = 0
        Me.DeleteMenu.Text = "削除(&D)"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'PreviousMenu
        '
        Me.PreviousMenu.Index = 2
        Me.PreviousMenu.Text = "前に出す（&P)"
        '
        'BehindMenu
        '
        Me.BehindMenu.Index = 3
        Me.BehindMenu.Text = "後ろに送る(&B)"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "XML形式ファイル|*.xml|すべてのファイル|*.*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "XML形式ファイル|*.xml|すべてのファイル|*.*"
        Me.OpenFileDialog1.Title = "ファイルの保存"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(182, 84)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(624, 462)
        Me.Controls.Add(Me.GraphicsPanel1)
        Me.Controls.Add(Me.ToolPanel1)
        Me.Menu = Me.MainMenu1
        Me.Name = "MainForm"
        Me.Text = "お絵かきサンプル"
        Me.ResumeLayout(False)

    End Sub

#End Region
    Friend WithEvents ToolPanel1 As ToolPanel
    Friend WithEvents GraphicsPanel1 As GraphicsPanel
#Region "メニュー"
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents DeleteMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents PreviousMenu As System.Windows.Forms.MenuItem
    Friend WithEvents BehindMenu As System.Windows.Forms.MenuItem
    Friend WithEvents NewMenu As System.Windows.Forms.MenuItem
    Friend WithEvents OpenMenu As System.Windows.Forms.MenuItem
    Friend WithEvents SaveMenu As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintMenu As System.Windows.Forms.MenuItem
    Friend WithEvents ExitMenu As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetMenu As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog

#End Region

End Class
