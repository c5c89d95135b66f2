<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventEdit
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstEvent = New System.Windows.Forms.ListBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblDay = New System.Windows.Forms.Label()
        Me.dtpDay = New System.Windows.Forms.DateTimePicker()
        Me.lblPhotoPath = New System.Windows.Forms.Label()
        Me.txtPhotoPath = New System.Windows.Forms.TextBox()
        Me.btnPhotoPath = New System.Windows.Forms.Button()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstEvent
        '
        Me.lstEvent.Location = New System.Drawing.Point(12, 12)
        Me.lstEvent.Name = "lstEvent"
        Me.lstEvent.Size = New System.Drawing.Size(280, 160)
        Me.lstEvent.TabIndex = 0
        Me.lstEvent.IntegralHeight = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 184)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(60, 12)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "イベント"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(80, 181)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(212, 19)
        Me.txtName.TabIndex = 2
        '
        'lblDay
        '
        Me.lblDay.AutoSize = True
        Me.lblDay.Location = New System.Drawing.Point(12, 209)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(60, 12)
        Me.lblDay.TabIndex = 3
        Me.lblDay.Text = "日付"
        '
        'dtpDay
        '
        Me.dtpDay.Location = New System.Drawing.Point(80, 206)
        Me.dtpDay.Name = "dtpDay"
        Me.dtpDay.Size = New System.Drawing.Size(140, 19)
        Me.dtpDay.TabIndex = 4
        Me.dtpDay.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblPhotoPath
        '
        Me.lblPhotoPath.AutoSize = True
        Me.lblPhotoPath.Location = New System.Drawing.Point(12, 234)
        Me.lblPhotoPath.Name = "lblPhotoPath"
        Me.lblPhotoPath.Size = New System.Drawing.Size(60, 12)
        Me.lblPhotoPath.TabIndex = 5
        Me.lblPhotoPath.Text = "写真パス"
        '
        'txtPhotoPath
        '
        Me.txtPhotoPath.Location = New System.Drawing.Point(80, 231)
        Me.txtPhotoPath.Name = "txtPhotoPath"
        Me.txtPhotoPath.Size = New System.Drawing.Size(170, 19)
        Me.txtPhotoPath.TabIndex = 6
        '
        'btnPhotoPath
        '
        Me.btnPhotoPath.Location = New System.Drawing.Point(256, 229)
        Me.btnPhotoPath.Name = "btnPhotoPath"
        Me.btnPhotoPath.Size = New System.Drawing.Size(36, 23)
        Me.btnPhotoPath.TabIndex = 7
        Me.btnPhotoPath.Text = "..."
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Location = New System.Drawing.Point(12, 259)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(60, 12)
        Me.lblMemo.TabIndex = 8
        Me.lblMemo.Text = "メモ"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(80, 256)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(212, 60)
        Me.txtMemo.TabIndex = 9
        Me.txtMemo.Multiline = True
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(304, 12)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "追加"
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(304, 41)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(75, 23)
        Me.btnChange.TabIndex = 11
        Me.btnChange.Text = "変更"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(304, 70)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "削除"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(304, 264)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 13
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(304, 293)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 14
        Me.Cancel_Button.Text = "キャンセル"
        '
        'EventEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(391, 328)
        Me.Controls.Add(Me.lstEvent)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblDay)
        Me.Controls.Add(Me.dtpDay)
        Me.Controls.Add(Me.lblPhotoPath)
        Me.Controls.Add(Me.txtPhotoPath)
        Me.Controls.Add(Me.btnPhotoPath)
        Me.Controls.Add(Me.lblMemo)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EventEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "イベントの編集"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstEvent As System.Windows.Forms.ListBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents dtpDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPhotoPath As System.Windows.Forms.Label
    Friend WithEvents txtPhotoPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPhotoPath As System.Windows.Forms.Button
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
