<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class License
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.lblExp = New System.Windows.Forms.Label
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.lnklblLicense = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(146, 58)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        '
        'lblExp
        '
        Me.lblExp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExp.Location = New System.Drawing.Point(12, 13)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(201, 19)
        Me.lblExp.TabIndex = 0
        Me.lblExp.Text = "ライセンスを入力してください。"
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(12, 35)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(201, 19)
        Me.txtLicense.TabIndex = 1
        '
        'lnklblLicense
        '
        Me.lnklblLicense.AutoSize = True
        Me.lnklblLicense.Location = New System.Drawing.Point(10, 62)
        Me.lnklblLicense.Name = "lnklblLicense"
        Me.lnklblLicense.Size = New System.Drawing.Size(101, 12)
        Me.lnklblLicense.TabIndex = 3
        Me.lnklblLicense.TabStop = True
        Me.lnklblLicense.Text = "ライセンスの取得"
        '
        'License
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(225, 82)
        Me.Controls.Add(Me.lnklblLicense)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.lblExp)
        Me.Controls.Add(Me.OK_Button)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "License"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ライセンス入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents lnklblLicense As System.Windows.Forms.LinkLabel
End Class
