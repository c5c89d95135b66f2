<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChronologicalTable
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChronologicalTable))
        Me.tool = New System.Windows.Forms.ToolStrip
        Me.toolExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolPrint = New System.Windows.Forms.ToolStripButton
        Me.toolPrintPreview = New System.Windows.Forms.ToolStripButton
        Me.toolPrintSetup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.toolPersonHTML = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.toolDispEvent = New System.Windows.Forms.ToolStripButton
        Me.spliterMain = New System.Windows.Forms.SplitContainer
        Me.lstView = New System.Windows.Forms.ListBox
        Me.spliterSub = New System.Windows.Forms.SplitContainer
        Me.picCT = New System.Windows.Forms.PictureBox
        Me.webView = New System.Windows.Forms.WebBrowser
        Me.timerDraw = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tool.SuspendLayout()
        Me.spliterMain.Panel1.SuspendLayout()
        Me.spliterMain.Panel2.SuspendLayout()
        Me.spliterMain.SuspendLayout()
        Me.spliterSub.Panel1.SuspendLayout()
        Me.spliterSub.Panel2.SuspendLayout()
        Me.spliterSub.SuspendLayout()
        CType(Me.picCT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tool
        '
        Me.tool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolExit, Me.ToolStripSeparator1, Me.toolPrint, Me.toolPrintPreview, Me.toolPrintSetup, Me.ToolStripSeparator2, Me.toolPersonHTML, Me.ToolStripSeparator3, Me.toolDispEvent})
        Me.tool.Location = New System.Drawing.Point(0, 0)
        Me.tool.Name = "tool"
        Me.tool.Size = New System.Drawing.Size(741, 25)
        Me.tool.TabIndex = 0
        Me.tool.Text = "ToolStrip1"
        '
        'toolExit
        '
        Me.toolExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolExit.Image = CType(resources.GetObject("toolExit.Image"), System.Drawing.Image)
        Me.toolExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolExit.Name = "toolExit"
        Me.toolExit.Size = New System.Drawing.Size(48, 22)
        Me.toolExit.Text = "閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolPrint
        '
        Me.toolPrint.Image = CType(resources.GetObject("toolPrint.Image"), System.Drawing.Image)
        Me.toolPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPrint.Name = "toolPrint"
        Me.toolPrint.Size = New System.Drawing.Size(76, 22)
        Me.toolPrint.Text = "年表印刷"
        '
        'toolPrintPreview
        '
        Me.toolPrintPreview.Image = CType(resources.GetObject("toolPrintPreview.Image"), System.Drawing.Image)
        Me.toolPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPrintPreview.Name = "toolPrintPreview"
        Me.toolPrintPreview.Size = New System.Drawing.Size(88, 22)
        Me.toolPrintPreview.Text = "プレビュー"
        '
        'toolPrintSetup
        '
        Me.toolPrintSetup.Image = CType(resources.GetObject("toolPrintSetup.Image"), System.Drawing.Image)
        Me.toolPrintSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPrintSetup.Name = "toolPrintSetup"
        Me.toolPrintSetup.Size = New System.Drawing.Size(52, 22)
        Me.toolPrintSetup.Text = "設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'toolPersonHTML
        '
        Me.toolPersonHTML.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolPersonHTML.Image = CType(resources.GetObject("toolPersonHTML.Image"), System.Drawing.Image)
        Me.toolPersonHTML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolPersonHTML.Name = "toolPersonHTML"
        Me.toolPersonHTML.Size = New System.Drawing.Size(144, 22)
        Me.toolPersonHTML.Text = "個人情報をブラウザ表示"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'toolDispEvent
        '
        Me.toolDispEvent.Checked = True
        Me.toolDispEvent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.toolDispEvent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolDispEvent.Image = CType(resources.GetObject("toolDispEvent.Image"), System.Drawing.Image)
        Me.toolDispEvent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDispEvent.Name = "toolDispEvent"
        Me.toolDispEvent.Size = New System.Drawing.Size(96, 22)
        Me.toolDispEvent.Text = "イベントを表示"
        '
        'spliterMain
        '
        Me.spliterMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spliterMain.Location = New System.Drawing.Point(0, 25)
        Me.spliterMain.Name = "spliterMain"
        '
        'spliterMain.Panel1
        '
        Me.spliterMain.Panel1.Controls.Add(Me.lstView)
        Me.spliterMain.Panel1MinSize = 0
        '
        'spliterMain.Panel2
        '
        Me.spliterMain.Panel2.Controls.Add(Me.spliterSub)
        Me.spliterMain.Panel2MinSize = 0
        Me.spliterMain.Size = New System.Drawing.Size(741, 433)
        Me.spliterMain.SplitterDistance = 112
        Me.spliterMain.TabIndex = 1
        '
        'lstView
        '
        Me.lstView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstView.FormattingEnabled = True
        Me.lstView.Location = New System.Drawing.Point(0, 0)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(112, 424)
        Me.lstView.TabIndex = 1
        '
        'spliterSub
        '
        Me.spliterSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spliterSub.Location = New System.Drawing.Point(0, 0)
        Me.spliterSub.Name = "spliterSub"
        Me.spliterSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spliterSub.Panel1
        '
        Me.spliterSub.Panel1.AutoScroll = True
        Me.spliterSub.Panel1.Controls.Add(Me.picCT)
        Me.spliterSub.Panel1MinSize = 0
        '
        'spliterSub.Panel2
        '
        Me.spliterSub.Panel2.Controls.Add(Me.webView)
        Me.spliterSub.Panel2MinSize = 0
        Me.spliterSub.Size = New System.Drawing.Size(625, 433)
        Me.spliterSub.SplitterDistance = 82
        Me.spliterSub.TabIndex = 0
        '
        'picCT
        '
        Me.picCT.BackColor = System.Drawing.Color.White
        Me.picCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picCT.Location = New System.Drawing.Point(0, 0)
        Me.picCT.Name = "picCT"
        Me.picCT.Size = New System.Drawing.Size(625, 82)
        Me.picCT.TabIndex = 1
        Me.picCT.TabStop = False
        '
        'webView
        '
        Me.webView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webView.Location = New System.Drawing.Point(0, 0)
        Me.webView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webView.Name = "webView"
        Me.webView.Size = New System.Drawing.Size(625, 347)
        Me.webView.TabIndex = 0
        '
        'timerDraw
        '
        Me.timerDraw.Enabled = True
        Me.timerDraw.Interval = 500
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        Me.PrintPreviewDialog.ShowIcon = False
        Me.PrintPreviewDialog.Visible = False
        '
        'PrintDocument
        '
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 0
        Me.ToolTip.AutoPopDelay = 500000
        Me.ToolTip.InitialDelay = 0
        Me.ToolTip.ReshowDelay = 0
        Me.ToolTip.ShowAlways = True
        '
        'ChronologicalTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 458)
        Me.Controls.Add(Me.spliterMain)
        Me.Controls.Add(Me.tool)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChronologicalTable"
        Me.Text = "年表　－　新規家系図.kkz"
        Me.tool.ResumeLayout(False)
        Me.tool.PerformLayout()
        Me.spliterMain.Panel1.ResumeLayout(False)
        Me.spliterMain.Panel2.ResumeLayout(False)
        Me.spliterMain.ResumeLayout(False)
        Me.spliterSub.Panel1.ResumeLayout(False)
        Me.spliterSub.Panel2.ResumeLayout(False)
        Me.spliterSub.ResumeLayout(False)
        CType(Me.picCT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tool As System.Windows.Forms.ToolStrip
    Friend WithEvents spliterMain As System.Windows.Forms.SplitContainer
    Friend WithEvents spliterSub As System.Windows.Forms.SplitContainer
    Friend WithEvents toolExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents webView As System.Windows.Forms.WebBrowser
    Friend WithEvents lstView As System.Windows.Forms.ListBox
    Friend WithEvents picCT As System.Windows.Forms.PictureBox
    Friend WithEvents timerDraw As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolPrintSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolPersonHTML As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolDispEvent As System.Windows.Forms.ToolStripButton
End Class
