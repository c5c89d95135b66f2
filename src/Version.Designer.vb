<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Version
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Version))
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblLife = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.lblPR = New System.Windows.Forms.Label
        Me.picPR = New System.Windows.Forms.PictureBox
        CType(Me.picPR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(78, 115)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(95, 22)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblLife
        '
        Me.lblLife.AutoSize = True
        Me.lblLife.Font = New System.Drawing.Font("HG創英角ﾎﾟｯﾌﾟ体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLife.ForeColor = System.Drawing.Color.Red
        Me.lblLife.Location = New System.Drawing.Point(44, 21)
        Me.lblLife.Name = "lblLife"
        Me.lblLife.Size = New System.Drawing.Size(171, 21)
        Me.lblLife.TabIndex = 1
        Me.lblLife.Text = "家系図ツールズ"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(117, 56)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(40, 12)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "2.1.4"
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVer.Location = New System.Drawing.Point(76, 56)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(33, 12)
        Me.lblVer.TabIndex = 2
        Me.lblVer.Text = "Ver."
        '
        'lblPR
        '
        Me.lblPR.AutoSize = True
        Me.lblPR.Location = New System.Drawing.Point(52, 86)
        Me.lblPR.Name = "lblPR"
        Me.lblPR.Size = New System.Drawing.Size(71, 12)
        Me.lblPR.TabIndex = 4
        Me.lblPR.Text = "Produced by"
        '
        'picPR
        '
        Me.picPR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPR.Image = CType(resources.GetObject("picPR.Image"), System.Drawing.Image)
        Me.picPR.Location = New System.Drawing.Point(129, 75)
        Me.picPR.Name = "picPR"
        Me.picPR.Size = New System.Drawing.Size(86, 34)
        Me.picPR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPR.TabIndex = 92
        Me.picPR.TabStop = False
        '
        'Version
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 150)
        Me.Controls.Add(Me.lblPR)
        Me.Controls.Add(Me.picPR)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblLife)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Version"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        CType(Me.picPR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblLife As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblPR As System.Windows.Forms.Label
    Friend WithEvents picPR As System.Windows.Forms.PictureBox
End Class
