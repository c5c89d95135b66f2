<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersonHTML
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cmbOutFormat = New System.Windows.Forms.ComboBox
        Me.lblPersonID = New System.Windows.Forms.Label
        Me.lblExp = New System.Windows.Forms.Label
        Me.lblOutFormat = New System.Windows.Forms.Label
        Me.clstPersonID = New System.Windows.Forms.CheckedListBox
        Me.lblOutFormatExp = New System.Windows.Forms.Label
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdSelectNothing = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(117, 339)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'cmbOutFormat
        '
        Me.cmbOutFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutFormat.FormattingEnabled = True
        Me.cmbOutFormat.Location = New System.Drawing.Point(15, 284)
        Me.cmbOutFormat.Name = "cmbOutFormat"
        Me.cmbOutFormat.Size = New System.Drawing.Size(248, 20)
        Me.cmbOutFormat.TabIndex = 8
        '
        'lblPersonID
        '
        Me.lblPersonID.AutoSize = True
        Me.lblPersonID.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonID.Location = New System.Drawing.Point(11, 31)
        Me.lblPersonID.Name = "lblPersonID"
        Me.lblPersonID.Size = New System.Drawing.Size(55, 15)
        Me.lblPersonID.TabIndex = 7
        Me.lblPersonID.Text = "個人ID"
        '
        'lblExp
        '
        Me.lblExp.AutoSize = True
        Me.lblExp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExp.ForeColor = System.Drawing.Color.Red
        Me.lblExp.Location = New System.Drawing.Point(12, 9)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(201, 12)
        Me.lblExp.TabIndex = 6
        Me.lblExp.Text = "出力したい情報を選択してください。"
        '
        'lblOutFormat
        '
        Me.lblOutFormat.AutoSize = True
        Me.lblOutFormat.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutFormat.Location = New System.Drawing.Point(12, 266)
        Me.lblOutFormat.Name = "lblOutFormat"
        Me.lblOutFormat.Size = New System.Drawing.Size(117, 15)
        Me.lblOutFormat.TabIndex = 9
        Me.lblOutFormat.Text = "出力フォーマット"
        '
        'clstPersonID
        '
        Me.clstPersonID.CheckOnClick = True
        Me.clstPersonID.FormattingEnabled = True
        Me.clstPersonID.Location = New System.Drawing.Point(12, 56)
        Me.clstPersonID.Name = "clstPersonID"
        Me.clstPersonID.Size = New System.Drawing.Size(248, 200)
        Me.clstPersonID.TabIndex = 10
        '
        'lblOutFormatExp
        '
        Me.lblOutFormatExp.AutoSize = True
        Me.lblOutFormatExp.Location = New System.Drawing.Point(31, 307)
        Me.lblOutFormatExp.Name = "lblOutFormatExp"
        Me.lblOutFormatExp.Size = New System.Drawing.Size(35, 12)
        Me.lblOutFormatExp.TabIndex = 11
        Me.lblOutFormatExp.Text = "説明："
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(110, 31)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 24)
        Me.cmdSelectAll.TabIndex = 12
        Me.cmdSelectAll.Text = "全選択"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'cmdSelectNothing
        '
        Me.cmdSelectNothing.Location = New System.Drawing.Point(186, 32)
        Me.cmdSelectNothing.Name = "cmdSelectNothing"
        Me.cmdSelectNothing.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectNothing.TabIndex = 13
        Me.cmdSelectNothing.Text = "全解除"
        Me.cmdSelectNothing.UseVisualStyleBackColor = True
        '
        'PersonHTML
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(272, 369)
        Me.Controls.Add(Me.cmdSelectNothing)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.lblOutFormatExp)
        Me.Controls.Add(Me.clstPersonID)
        Me.Controls.Add(Me.lblOutFormat)
        Me.Controls.Add(Me.cmbOutFormat)
        Me.Controls.Add(Me.lblPersonID)
        Me.Controls.Add(Me.lblExp)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PersonHTML"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "個人一覧のブラウザ出力"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbOutFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblPersonID As System.Windows.Forms.Label
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents lblOutFormat As System.Windows.Forms.Label
    Friend WithEvents clstPersonID As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblOutFormatExp As System.Windows.Forms.Label
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdSelectNothing As System.Windows.Forms.Button
End Class
