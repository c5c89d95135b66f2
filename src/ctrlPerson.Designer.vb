<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlPerson
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために Dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlPerson))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.picMove = New System.Windows.Forms.PictureBox
        Me.lblMemo = New System.Windows.Forms.Label
        Me.picFace = New System.Windows.Forms.PictureBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblAge = New System.Windows.Forms.Label
        Me.lblRelation = New System.Windows.Forms.Label
        Me.lblDeath = New System.Windows.Forms.Label
        Me.pnlMain.SuspendLayout()
        CType(Me.picMove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.picMove)
        Me.pnlMain.Controls.Add(Me.lblMemo)
        Me.pnlMain.Controls.Add(Me.picFace)
        Me.pnlMain.Controls.Add(Me.lblName)
        Me.pnlMain.Controls.Add(Me.lblAge)
        Me.pnlMain.Controls.Add(Me.lblRelation)
        Me.pnlMain.Controls.Add(Me.lblDeath)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(101, 168)
        Me.pnlMain.TabIndex = 8
        '
        'picMove
        '
        Me.picMove.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMove.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.picMove.Image = CType(resources.GetObject("picMove.Image"), System.Drawing.Image)
        Me.picMove.Location = New System.Drawing.Point(83, 4)
        Me.picMove.Name = "picMove"
        Me.picMove.Size = New System.Drawing.Size(15, 14)
        Me.picMove.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMove.TabIndex = 14
        Me.picMove.TabStop = False
        Me.picMove.Visible = False
        '
        'lblMemo
        '
        Me.lblMemo.BackColor = System.Drawing.Color.White
        Me.lblMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMemo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo.Location = New System.Drawing.Point(3, 115)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(93, 52)
        Me.lblMemo.TabIndex = 12
        Me.lblMemo.Text = "生年月日：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　9999/99/99" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "年齢：999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "備考：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　なんとかかんとか"
        '
        'picFace
        '
        Me.picFace.BackColor = System.Drawing.Color.Transparent
        Me.picFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFace.Location = New System.Drawing.Point(24, 37)
        Me.picFace.Name = "picFace"
        Me.picFace.Size = New System.Drawing.Size(70, 75)
        Me.picFace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFace.TabIndex = 8
        Me.picFace.TabStop = False
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.SkyBlue
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(-1, 1)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(19, 111)
        Me.lblName.TabIndex = 9
        Me.lblName.Text = "山田　太郎１２３４"
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.BackColor = System.Drawing.Color.Transparent
        Me.lblAge.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAge.Location = New System.Drawing.Point(22, 22)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(23, 12)
        Me.lblAge.TabIndex = 13
        Me.lblAge.Text = "1才"
        '
        'lblRelation
        '
        Me.lblRelation.AutoSize = True
        Me.lblRelation.BackColor = System.Drawing.Color.Transparent
        Me.lblRelation.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelation.Location = New System.Drawing.Point(22, 4)
        Me.lblRelation.Name = "lblRelation"
        Me.lblRelation.Size = New System.Drawing.Size(29, 12)
        Me.lblRelation.TabIndex = 10
        Me.lblRelation.Text = "本人"
        '
        'lblDeath
        '
        Me.lblDeath.AutoSize = True
        Me.lblDeath.BackColor = System.Drawing.Color.Transparent
        Me.lblDeath.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeath.ForeColor = System.Drawing.Color.Gray
        Me.lblDeath.Location = New System.Drawing.Point(85, 24)
        Me.lblDeath.Name = "lblDeath"
        Me.lblDeath.Size = New System.Drawing.Size(17, 11)
        Me.lblDeath.TabIndex = 11
        Me.lblDeath.Text = "故"
        '
        'ctrlPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.pnlMain)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "ctrlPerson"
        Me.Size = New System.Drawing.Size(101, 168)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.picMove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents picMove As System.Windows.Forms.PictureBox
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblDeath As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents picFace As System.Windows.Forms.PictureBox
    Friend WithEvents lblRelation As System.Windows.Forms.Label

End Class
