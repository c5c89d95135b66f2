<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListEditDialog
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.tlpOkCancel = New System.Windows.Forms.TableLayoutPanel()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.lstObject = New System.Windows.Forms.ListBox()
		Me.btnDown = New System.Windows.Forms.Button()
		Me.btnUp = New System.Windows.Forms.Button()
		Me.tlpUpDown = New System.Windows.Forms.TableLayoutPanel()
		Me.lblExp = New System.Windows.Forms.Label()
		Me.tlpOkCancel.SuspendLayout()
		Me.tlpUpDown.SuspendLayout()
		Me.SuspendLayout()
		'
		'tlpOkCancel
		'
		Me.tlpOkCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tlpOkCancel.ColumnCount = 1
		Me.tlpOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpOkCancel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpOkCancel.Controls.Add(Me.OK_Button, 0, 0)
		Me.tlpOkCancel.Controls.Add(Me.Cancel_Button, 0, 1)
		Me.tlpOkCancel.Location = New System.Drawing.Point(217, 330)
		Me.tlpOkCancel.Name = "tlpOkCancel"
		Me.tlpOkCancel.RowCount = 2
		Me.tlpOkCancel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpOkCancel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.tlpOkCancel.Size = New System.Drawing.Size(73, 58)
		Me.tlpOkCancel.TabIndex = 0
		'
		'OK_Button
		'
		Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.OK_Button.Location = New System.Drawing.Point(3, 3)
		Me.OK_Button.Name = "OK_Button"
		Me.OK_Button.Size = New System.Drawing.Size(67, 21)
		Me.OK_Button.TabIndex = 3
		Me.OK_Button.Text = "OK"
		'
		'Cancel_Button
		'
		Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel_Button.Location = New System.Drawing.Point(3, 32)
		Me.Cancel_Button.Name = "Cancel_Button"
		Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
		Me.Cancel_Button.TabIndex = 4
		Me.Cancel_Button.Text = "ｷｬﾝｾﾙ"
		'
		'lstObject
		'
		Me.lstObject.FormattingEnabled = True
		Me.lstObject.Location = New System.Drawing.Point(2, 3)
		Me.lstObject.Name = "lstObject"
		Me.lstObject.Size = New System.Drawing.Size(212, 364)
		Me.lstObject.TabIndex = 0
		'
		'btnDown
		'
		Me.btnDown.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnDown.Location = New System.Drawing.Point(3, 32)
		Me.btnDown.Name = "btnDown"
		Me.btnDown.Size = New System.Drawing.Size(67, 21)
		Me.btnDown.TabIndex = 2
		Me.btnDown.Text = "下へ↓"
		'
		'btnUp
		'
		Me.btnUp.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnUp.Location = New System.Drawing.Point(3, 3)
		Me.btnUp.Name = "btnUp"
		Me.btnUp.Size = New System.Drawing.Size(67, 21)
		Me.btnUp.TabIndex = 1
		Me.btnUp.Text = "上へ↑"
		'
		'tlpUpDown
		'
		Me.tlpUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tlpUpDown.ColumnCount = 1
		Me.tlpUpDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpUpDown.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpUpDown.Controls.Add(Me.btnUp, 0, 0)
		Me.tlpUpDown.Controls.Add(Me.btnDown, 0, 1)
		Me.tlpUpDown.Location = New System.Drawing.Point(217, 46)
		Me.tlpUpDown.Name = "tlpUpDown"
		Me.tlpUpDown.RowCount = 2
		Me.tlpUpDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tlpUpDown.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.tlpUpDown.Size = New System.Drawing.Size(73, 58)
		Me.tlpUpDown.TabIndex = 2
		'
		'lblExp
		'
		Me.lblExp.AutoSize = True
		Me.lblExp.Location = New System.Drawing.Point(0, 371)
		Me.lblExp.Name = "lblExp"
		Me.lblExp.Size = New System.Drawing.Size(191, 12)
		Me.lblExp.TabIndex = 3
		Me.lblExp.Text = "※リストは「元のID:名称」で表示"
		'
		'ListEditDialog
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(291, 391)
		Me.Controls.Add(Me.lblExp)
		Me.Controls.Add(Me.tlpUpDown)
		Me.Controls.Add(Me.lstObject)
		Me.Controls.Add(Me.tlpOkCancel)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ListEditDialog"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "IDの整理"
		Me.tlpOkCancel.ResumeLayout(False)
		Me.tlpUpDown.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout

End Sub
	Friend WithEvents tlpOkCancel As TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As Button
	Friend WithEvents lstObject As ListBox
	Friend WithEvents btnDown As Button
	Friend WithEvents btnUp As Button
	Friend WithEvents tlpUpDown As TableLayoutPanel
	Friend WithEvents lblExp As Label
End Class
