Partial Public Class GraphicsPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント クラスの一覧をクリーンアップするために Dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '
    ' Windows フォーム デザイナで必要です。
    '
    Private components As System.ComponentModel.IContainer

    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DrawPanel As GraphicsSample.DoubleBufferedPanel
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.DrawPanel = New GraphicsSample.DoubleBufferedPanel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollBar1.Location = New System.Drawing.Point(511, 0)
        Me.VScrollBar1.Maximum = 297
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 480)
        Me.VScrollBar1.SmallChange = 10
        Me.VScrollBar1.TabIndex = 0
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 463)
        Me.HScrollBar1.Maximum = 210
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(511, 17)
        Me.HScrollBar1.SmallChange = 10
        Me.HScrollBar1.TabIndex = 1
        '
        'DrawPanel
        '
        Me.DrawPanel.BackColor = System.Drawing.SystemColors.Window
        Me.DrawPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrawPanel.Location = New System.Drawing.Point(0, 0)
        Me.DrawPanel.Name = "DrawPanel"
        Me.DrawPanel.Size = New System.Drawing.Size(511, 463)
        Me.DrawPanel.TabIndex = 2
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ファイル|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.wmf|すべてのファイル|*.*"
        Me.OpenFileDialog1.Title = "画像の選択"
        '
        'GraphicsPanel
        '
        Me.Controls.Add(Me.DrawPanel)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Name = "GraphicsPanel"
        Me.Size = New System.Drawing.Size(528, 480)
        Me.ResumeLayout(False)

    End Sub

End Class
