<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PublicUpdate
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
        Me.webUpdate = New System.Windows.Forms.WebBrowser
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.lblExp1 = New System.Windows.Forms.Label
        Me.lblExp2 = New System.Windows.Forms.Label
        Me.btnPublicImage = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'webUpdate
        '
        Me.webUpdate.Location = New System.Drawing.Point(2, 81)
        Me.webUpdate.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webUpdate.Name = "webUpdate"
        Me.webUpdate.Size = New System.Drawing.Size(766, 482)
        Me.webUpdate.TabIndex = 3
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(2, 31)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(671, 19)
        Me.txtFilePath.TabIndex = 4
        Me.txtFilePath.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3"
        '
        'lblExp1
        '
        Me.lblExp1.AutoSize = True
        Me.lblExp1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblExp1.Location = New System.Drawing.Point(3, 12)
        Me.lblExp1.Name = "lblExp1"
        Me.lblExp1.Size = New System.Drawing.Size(302, 16)
        Me.lblExp1.TabIndex = 20
        Me.lblExp1.Text = "次のフォルダに公開ファイルが生成されました"
        '
        'lblExp2
        '
        Me.lblExp2.AutoSize = True
        Me.lblExp2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblExp2.Location = New System.Drawing.Point(3, 62)
        Me.lblExp2.Name = "lblExp2"
        Me.lblExp2.Size = New System.Drawing.Size(229, 16)
        Me.lblExp2.TabIndex = 21
        Me.lblExp2.Text = "家系図の公開内容を登録します"
        '
        'btnPublicImage
        '
        Me.btnPublicImage.Location = New System.Drawing.Point(679, 29)
        Me.btnPublicImage.Name = "btnPublicImage"
        Me.btnPublicImage.Size = New System.Drawing.Size(89, 23)
        Me.btnPublicImage.TabIndex = 22
        Me.btnPublicImage.Text = "イメージの確認"
        Me.btnPublicImage.UseVisualStyleBackColor = True
        '
        'PublicUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 566)
        Me.Controls.Add(Me.btnPublicImage)
        Me.Controls.Add(Me.lblExp2)
        Me.Controls.Add(Me.lblExp1)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.webUpdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "PublicUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "公開家系図のアップロード"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents webUpdate As System.Windows.Forms.WebBrowser
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblExp1 As System.Windows.Forms.Label
    Friend WithEvents lblExp2 As System.Windows.Forms.Label
    Friend WithEvents btnPublicImage As System.Windows.Forms.Button

End Class
