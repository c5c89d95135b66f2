<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrePrint
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pnlFamilyTree = New System.Windows.Forms.Panel()
        Me.chkPicRelation = New System.Windows.Forms.CheckBox()
        Me.chkPicFamily = New System.Windows.Forms.CheckBox()
        Me.chkPicPerson = New System.Windows.Forms.CheckBox()
        Me.lblExp = New System.Windows.Forms.Label()
        Me.lblFamilyTree = New System.Windows.Forms.Label()
        Me.chkPrintFamily = New System.Windows.Forms.CheckBox()
        Me.cmbPrintFamily = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlFamilyTree.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(126, 231)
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
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "ｷｬﾝｾﾙ"
        '
        'pnlFamilyTree
        '
        Me.pnlFamilyTree.Controls.Add(Me.chkPicRelation)
        Me.pnlFamilyTree.Controls.Add(Me.chkPicFamily)
        Me.pnlFamilyTree.Controls.Add(Me.chkPicPerson)
        Me.pnlFamilyTree.Location = New System.Drawing.Point(31, 60)
        Me.pnlFamilyTree.Name = "pnlFamilyTree"
        Me.pnlFamilyTree.Size = New System.Drawing.Size(241, 68)
        Me.pnlFamilyTree.TabIndex = 2
        '
        'chkPicRelation
        '
        Me.chkPicRelation.AutoSize = True
        Me.chkPicRelation.Location = New System.Drawing.Point(3, 47)
        Me.chkPicRelation.Name = "chkPicRelation"
        Me.chkPicRelation.Size = New System.Drawing.Size(72, 16)
        Me.chkPicRelation.TabIndex = 5
        Me.chkPicRelation.Text = "関係情報"
        Me.chkPicRelation.UseVisualStyleBackColor = True
        '
        'chkPicFamily
        '
        Me.chkPicFamily.AutoSize = True
        Me.chkPicFamily.Location = New System.Drawing.Point(3, 25)
        Me.chkPicFamily.Name = "chkPicFamily"
        Me.chkPicFamily.Size = New System.Drawing.Size(72, 16)
        Me.chkPicFamily.TabIndex = 4
        Me.chkPicFamily.Text = "家族情報"
        Me.chkPicFamily.UseVisualStyleBackColor = True
        '
        'chkPicPerson
        '
        Me.chkPicPerson.AutoSize = True
        Me.chkPicPerson.Location = New System.Drawing.Point(3, 3)
        Me.chkPicPerson.Name = "chkPicPerson"
        Me.chkPicPerson.Size = New System.Drawing.Size(72, 16)
        Me.chkPicPerson.TabIndex = 3
        Me.chkPicPerson.Text = "個人情報"
        Me.chkPicPerson.UseVisualStyleBackColor = True
        '
        'lblExp
        '
        Me.lblExp.AutoSize = True
        Me.lblExp.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExp.ForeColor = System.Drawing.Color.Red
        Me.lblExp.Location = New System.Drawing.Point(10, 9)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(201, 12)
        Me.lblExp.TabIndex = 0
        Me.lblExp.Text = "印刷したい情報を選択してください。"
        '
        'lblFamilyTree
        '
        Me.lblFamilyTree.AutoSize = True
        Me.lblFamilyTree.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFamilyTree.Location = New System.Drawing.Point(9, 33)
        Me.lblFamilyTree.Name = "lblFamilyTree"
        Me.lblFamilyTree.Size = New System.Drawing.Size(100, 15)
        Me.lblFamilyTree.TabIndex = 1
        Me.lblFamilyTree.Text = "家系図を印刷"
        '
        'chkPrintFamily
        '
        Me.chkPrintFamily.AutoSize = True
        Me.chkPrintFamily.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPrintFamily.Location = New System.Drawing.Point(12, 156)
        Me.chkPrintFamily.Name = "chkPrintFamily"
        Me.chkPrintFamily.Size = New System.Drawing.Size(193, 19)
        Me.chkPrintFamily.TabIndex = 4
        Me.chkPrintFamily.Text = "出力する家族を限定する"
        Me.chkPrintFamily.UseVisualStyleBackColor = True
        '
        'cmbPrintFamily
        '
        Me.cmbPrintFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrintFamily.FormattingEnabled = True
        Me.cmbPrintFamily.Location = New System.Drawing.Point(34, 181)
        Me.cmbPrintFamily.Name = "cmbPrintFamily"
        Me.cmbPrintFamily.Size = New System.Drawing.Size(238, 20)
        Me.cmbPrintFamily.TabIndex = 5
        '
        'PrePrint
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(284, 269)
        Me.Controls.Add(Me.cmbPrintFamily)
        Me.Controls.Add(Me.chkPrintFamily)
        Me.Controls.Add(Me.lblFamilyTree)
        Me.Controls.Add(Me.lblExp)
        Me.Controls.Add(Me.pnlFamilyTree)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrePrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "家系図のプリントアウト"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlFamilyTree.ResumeLayout(False)
        Me.pnlFamilyTree.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlFamilyTree As System.Windows.Forms.Panel
    Friend WithEvents chkPicRelation As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicFamily As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicPerson As System.Windows.Forms.CheckBox
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents lblFamilyTree As System.Windows.Forms.Label
    Friend WithEvents chkPrintFamily As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPrintFamily As System.Windows.Forms.ComboBox

End Class
