<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PublicMakeFile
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblFile1 = New System.Windows.Forms.Label()
        Me.lblFile2 = New System.Windows.Forms.Label()
        Me.lblFile4 = New System.Windows.Forms.Label()
        Me.grpFile2 = New System.Windows.Forms.GroupBox()
        Me.chkFile2_Event = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Memo = New System.Windows.Forms.CheckBox()
        Me.chkFile2_CellphoneNumber = New System.Windows.Forms.CheckBox()
        Me.chkFile2_TelNumber = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Address = New System.Windows.Forms.CheckBox()
        Me.chkFile2_ZipCode = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Mam = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Dad = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Spouse = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Sex = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Blood = New System.Windows.Forms.CheckBox()
        Me.chkFile2_DeathDay = New System.Windows.Forms.CheckBox()
        Me.chkFile2_BirthDay = New System.Windows.Forms.CheckBox()
        Me.chkFile2_PhotoPath = New System.Windows.Forms.CheckBox()
        Me.chkFile2_NickName = New System.Windows.Forms.CheckBox()
        Me.chkFile2_KanaName = New System.Windows.Forms.CheckBox()
        Me.chkFile2_Name = New System.Windows.Forms.CheckBox()
        Me.grpFile3 = New System.Windows.Forms.GroupBox()
        Me.chkFile3_PicPath = New System.Windows.Forms.CheckBox()
        Me.chkFile3_Memo = New System.Windows.Forms.CheckBox()
        Me.chkFile3_Name = New System.Windows.Forms.CheckBox()
        Me.lblFile3 = New System.Windows.Forms.Label()
        Me.grpFile4 = New System.Windows.Forms.GroupBox()
        Me.chkFile4_DBClick = New System.Windows.Forms.CheckBox()
        Me.chkFile4_PicPath = New System.Windows.Forms.CheckBox()
        Me.chkFile4_Memo = New System.Windows.Forms.CheckBox()
        Me.chkFile4_Name = New System.Windows.Forms.CheckBox()
        Me.lblExp1 = New System.Windows.Forms.Label()
        Me.lblExp = New System.Windows.Forms.Label()
        Me.grpEnd = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpFile2.SuspendLayout()
        Me.grpFile3.SuspendLayout()
        Me.grpFile4.SuspendLayout()
        Me.grpEnd.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(354, 538)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(204, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "アップロード用ファイルを生成し、次へ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(564, 538)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(204, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblFile1
        '
        Me.lblFile1.AutoSize = True
        Me.lblFile1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFile1.Location = New System.Drawing.Point(6, 100)
        Me.lblFile1.Name = "lblFile1"
        Me.lblFile1.Size = New System.Drawing.Size(186, 13)
        Me.lblFile1.TabIndex = 9
        Me.lblFile1.Text = "①家系図イメージファイル（png）"
        '
        'lblFile2
        '
        Me.lblFile2.AutoSize = True
        Me.lblFile2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFile2.Location = New System.Drawing.Point(6, 128)
        Me.lblFile2.Name = "lblFile2"
        Me.lblFile2.Size = New System.Drawing.Size(155, 13)
        Me.lblFile2.TabIndex = 10
        Me.lblFile2.Text = "②個人情報ファイル（kkz）"
        '
        'lblFile4
        '
        Me.lblFile4.AutoSize = True
        Me.lblFile4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFile4.Location = New System.Drawing.Point(6, 389)
        Me.lblFile4.Name = "lblFile4"
        Me.lblFile4.Size = New System.Drawing.Size(161, 13)
        Me.lblFile4.TabIndex = 12
        Me.lblFile4.Text = "④関係情報ファイル（kkzr）"
        '
        'grpFile2
        '
        Me.grpFile2.Controls.Add(Me.chkFile2_Event)
        Me.grpFile2.Controls.Add(Me.chkFile2_Memo)
        Me.grpFile2.Controls.Add(Me.chkFile2_CellphoneNumber)
        Me.grpFile2.Controls.Add(Me.chkFile2_TelNumber)
        Me.grpFile2.Controls.Add(Me.chkFile2_Address)
        Me.grpFile2.Controls.Add(Me.chkFile2_ZipCode)
        Me.grpFile2.Controls.Add(Me.chkFile2_Mam)
        Me.grpFile2.Controls.Add(Me.chkFile2_Dad)
        Me.grpFile2.Controls.Add(Me.chkFile2_Spouse)
        Me.grpFile2.Controls.Add(Me.chkFile2_Sex)
        Me.grpFile2.Controls.Add(Me.chkFile2_Blood)
        Me.grpFile2.Controls.Add(Me.chkFile2_DeathDay)
        Me.grpFile2.Controls.Add(Me.chkFile2_BirthDay)
        Me.grpFile2.Controls.Add(Me.chkFile2_PhotoPath)
        Me.grpFile2.Controls.Add(Me.chkFile2_NickName)
        Me.grpFile2.Controls.Add(Me.chkFile2_KanaName)
        Me.grpFile2.Controls.Add(Me.chkFile2_Name)
        Me.grpFile2.Location = New System.Drawing.Point(28, 128)
        Me.grpFile2.Name = "grpFile2"
        Me.grpFile2.Size = New System.Drawing.Size(730, 181)
        Me.grpFile2.TabIndex = 13
        Me.grpFile2.TabStop = False
        Me.grpFile2.Text = "GroupBox1"
        '
        'chkFile2_Event
        '
        Me.chkFile2_Event.AutoSize = True
        Me.chkFile2_Event.Enabled = False
        Me.chkFile2_Event.Location = New System.Drawing.Point(167, 148)
        Me.chkFile2_Event.Name = "chkFile2_Event"
        Me.chkFile2_Event.Size = New System.Drawing.Size(60, 16)
        Me.chkFile2_Event.TabIndex = 20
        Me.chkFile2_Event.Text = "イベント"
        Me.chkFile2_Event.UseVisualStyleBackColor = True
        '
        'chkFile2_Memo
        '
        Me.chkFile2_Memo.AutoSize = True
        Me.chkFile2_Memo.Location = New System.Drawing.Point(20, 148)
        Me.chkFile2_Memo.Name = "chkFile2_Memo"
        Me.chkFile2_Memo.Size = New System.Drawing.Size(41, 16)
        Me.chkFile2_Memo.TabIndex = 19
        Me.chkFile2_Memo.Text = "メモ"
        Me.chkFile2_Memo.UseVisualStyleBackColor = True
        '
        'chkFile2_CellphoneNumber
        '
        Me.chkFile2_CellphoneNumber.AutoSize = True
        Me.chkFile2_CellphoneNumber.Location = New System.Drawing.Point(467, 117)
        Me.chkFile2_CellphoneNumber.Name = "chkFile2_CellphoneNumber"
        Me.chkFile2_CellphoneNumber.Size = New System.Drawing.Size(72, 16)
        Me.chkFile2_CellphoneNumber.TabIndex = 18
        Me.chkFile2_CellphoneNumber.Text = "携帯番号"
        Me.chkFile2_CellphoneNumber.UseVisualStyleBackColor = True
        '
        'chkFile2_TelNumber
        '
        Me.chkFile2_TelNumber.AutoSize = True
        Me.chkFile2_TelNumber.Location = New System.Drawing.Point(317, 117)
        Me.chkFile2_TelNumber.Name = "chkFile2_TelNumber"
        Me.chkFile2_TelNumber.Size = New System.Drawing.Size(72, 16)
        Me.chkFile2_TelNumber.TabIndex = 17
        Me.chkFile2_TelNumber.Text = "電話番号"
        Me.chkFile2_TelNumber.UseVisualStyleBackColor = True
        '
        'chkFile2_Address
        '
        Me.chkFile2_Address.AutoSize = True
        Me.chkFile2_Address.Location = New System.Drawing.Point(167, 117)
        Me.chkFile2_Address.Name = "chkFile2_Address"
        Me.chkFile2_Address.Size = New System.Drawing.Size(48, 16)
        Me.chkFile2_Address.TabIndex = 16
        Me.chkFile2_Address.Text = "住所"
        Me.chkFile2_Address.UseVisualStyleBackColor = True
        '
        'chkFile2_ZipCode
        '
        Me.chkFile2_ZipCode.AutoSize = True
        Me.chkFile2_ZipCode.Location = New System.Drawing.Point(20, 117)
        Me.chkFile2_ZipCode.Name = "chkFile2_ZipCode"
        Me.chkFile2_ZipCode.Size = New System.Drawing.Size(72, 16)
        Me.chkFile2_ZipCode.TabIndex = 15
        Me.chkFile2_ZipCode.Text = "郵便番号"
        Me.chkFile2_ZipCode.UseVisualStyleBackColor = True
        '
        'chkFile2_Mam
        '
        Me.chkFile2_Mam.AutoSize = True
        Me.chkFile2_Mam.Location = New System.Drawing.Point(317, 86)
        Me.chkFile2_Mam.Name = "chkFile2_Mam"
        Me.chkFile2_Mam.Size = New System.Drawing.Size(48, 16)
        Me.chkFile2_Mam.TabIndex = 14
        Me.chkFile2_Mam.Text = "母親"
        Me.chkFile2_Mam.UseVisualStyleBackColor = True
        '
        'chkFile2_Dad
        '
        Me.chkFile2_Dad.AutoSize = True
        Me.chkFile2_Dad.Location = New System.Drawing.Point(167, 86)
        Me.chkFile2_Dad.Name = "chkFile2_Dad"
        Me.chkFile2_Dad.Size = New System.Drawing.Size(48, 16)
        Me.chkFile2_Dad.TabIndex = 13
        Me.chkFile2_Dad.Text = "父親"
        Me.chkFile2_Dad.UseVisualStyleBackColor = True
        '
        'chkFile2_Spouse
        '
        Me.chkFile2_Spouse.AutoSize = True
        Me.chkFile2_Spouse.Location = New System.Drawing.Point(20, 86)
        Me.chkFile2_Spouse.Name = "chkFile2_Spouse"
        Me.chkFile2_Spouse.Size = New System.Drawing.Size(60, 16)
        Me.chkFile2_Spouse.TabIndex = 12
        Me.chkFile2_Spouse.Text = "配偶者"
        Me.chkFile2_Spouse.UseVisualStyleBackColor = True
        '
        'chkFile2_Sex
        '
        Me.chkFile2_Sex.AutoSize = True
        Me.chkFile2_Sex.Location = New System.Drawing.Point(467, 55)
        Me.chkFile2_Sex.Name = "chkFile2_Sex"
        Me.chkFile2_Sex.Size = New System.Drawing.Size(48, 16)
        Me.chkFile2_Sex.TabIndex = 11
        Me.chkFile2_Sex.Text = "性別"
        Me.chkFile2_Sex.UseVisualStyleBackColor = True
        '
        'chkFile2_Blood
        '
        Me.chkFile2_Blood.AutoSize = True
        Me.chkFile2_Blood.Location = New System.Drawing.Point(317, 55)
        Me.chkFile2_Blood.Name = "chkFile2_Blood"
        Me.chkFile2_Blood.Size = New System.Drawing.Size(60, 16)
        Me.chkFile2_Blood.TabIndex = 10
        Me.chkFile2_Blood.Text = "血液型"
        Me.chkFile2_Blood.UseVisualStyleBackColor = True
        '
        'chkFile2_DeathDay
        '
        Me.chkFile2_DeathDay.AutoSize = True
        Me.chkFile2_DeathDay.Location = New System.Drawing.Point(167, 55)
        Me.chkFile2_DeathDay.Name = "chkFile2_DeathDay"
        Me.chkFile2_DeathDay.Size = New System.Drawing.Size(60, 16)
        Me.chkFile2_DeathDay.TabIndex = 9
        Me.chkFile2_DeathDay.Text = "死亡日"
        Me.chkFile2_DeathDay.UseVisualStyleBackColor = True
        '
        'chkFile2_BirthDay
        '
        Me.chkFile2_BirthDay.AutoSize = True
        Me.chkFile2_BirthDay.Location = New System.Drawing.Point(20, 55)
        Me.chkFile2_BirthDay.Name = "chkFile2_BirthDay"
        Me.chkFile2_BirthDay.Size = New System.Drawing.Size(72, 16)
        Me.chkFile2_BirthDay.TabIndex = 8
        Me.chkFile2_BirthDay.Text = "生年月日"
        Me.chkFile2_BirthDay.UseVisualStyleBackColor = True
        '
        'chkFile2_PhotoPath
        '
        Me.chkFile2_PhotoPath.AutoSize = True
        Me.chkFile2_PhotoPath.Enabled = False
        Me.chkFile2_PhotoPath.Location = New System.Drawing.Point(467, 24)
        Me.chkFile2_PhotoPath.Name = "chkFile2_PhotoPath"
        Me.chkFile2_PhotoPath.Size = New System.Drawing.Size(79, 16)
        Me.chkFile2_PhotoPath.TabIndex = 7
        Me.chkFile2_PhotoPath.Text = "顔写真パス"
        Me.chkFile2_PhotoPath.UseVisualStyleBackColor = True
        '
        'chkFile2_NickName
        '
        Me.chkFile2_NickName.AutoSize = True
        Me.chkFile2_NickName.Location = New System.Drawing.Point(317, 24)
        Me.chkFile2_NickName.Name = "chkFile2_NickName"
        Me.chkFile2_NickName.Size = New System.Drawing.Size(67, 16)
        Me.chkFile2_NickName.TabIndex = 6
        Me.chkFile2_NickName.Text = "ﾆｯｸﾈｰﾑ"
        Me.chkFile2_NickName.UseVisualStyleBackColor = True
        '
        'chkFile2_KanaName
        '
        Me.chkFile2_KanaName.AutoSize = True
        Me.chkFile2_KanaName.Location = New System.Drawing.Point(167, 24)
        Me.chkFile2_KanaName.Name = "chkFile2_KanaName"
        Me.chkFile2_KanaName.Size = New System.Drawing.Size(44, 16)
        Me.chkFile2_KanaName.TabIndex = 5
        Me.chkFile2_KanaName.Text = "かな"
        Me.chkFile2_KanaName.UseVisualStyleBackColor = True
        '
        'chkFile2_Name
        '
        Me.chkFile2_Name.AutoSize = True
        Me.chkFile2_Name.Checked = True
        Me.chkFile2_Name.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFile2_Name.Enabled = False
        Me.chkFile2_Name.Location = New System.Drawing.Point(20, 24)
        Me.chkFile2_Name.Name = "chkFile2_Name"
        Me.chkFile2_Name.Size = New System.Drawing.Size(48, 16)
        Me.chkFile2_Name.TabIndex = 4
        Me.chkFile2_Name.Text = "名前"
        Me.chkFile2_Name.UseVisualStyleBackColor = True
        '
        'grpFile3
        '
        Me.grpFile3.Controls.Add(Me.chkFile3_PicPath)
        Me.grpFile3.Controls.Add(Me.chkFile3_Memo)
        Me.grpFile3.Controls.Add(Me.chkFile3_Name)
        Me.grpFile3.Location = New System.Drawing.Point(28, 322)
        Me.grpFile3.Name = "grpFile3"
        Me.grpFile3.Size = New System.Drawing.Size(730, 54)
        Me.grpFile3.TabIndex = 14
        Me.grpFile3.TabStop = False
        Me.grpFile3.Text = "GroupBox2"
        '
        'chkFile3_PicPath
        '
        Me.chkFile3_PicPath.AutoSize = True
        Me.chkFile3_PicPath.Enabled = False
        Me.chkFile3_PicPath.Location = New System.Drawing.Point(320, 24)
        Me.chkFile3_PicPath.Name = "chkFile3_PicPath"
        Me.chkFile3_PicPath.Size = New System.Drawing.Size(67, 16)
        Me.chkFile3_PicPath.TabIndex = 5
        Me.chkFile3_PicPath.Text = "写真パス"
        Me.chkFile3_PicPath.UseVisualStyleBackColor = True
        '
        'chkFile3_Memo
        '
        Me.chkFile3_Memo.AutoSize = True
        Me.chkFile3_Memo.Location = New System.Drawing.Point(170, 24)
        Me.chkFile3_Memo.Name = "chkFile3_Memo"
        Me.chkFile3_Memo.Size = New System.Drawing.Size(41, 16)
        Me.chkFile3_Memo.TabIndex = 4
        Me.chkFile3_Memo.Text = "メモ"
        Me.chkFile3_Memo.UseVisualStyleBackColor = True
        '
        'chkFile3_Name
        '
        Me.chkFile3_Name.AutoSize = True
        Me.chkFile3_Name.Checked = True
        Me.chkFile3_Name.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFile3_Name.Enabled = False
        Me.chkFile3_Name.Location = New System.Drawing.Point(20, 24)
        Me.chkFile3_Name.Name = "chkFile3_Name"
        Me.chkFile3_Name.Size = New System.Drawing.Size(60, 16)
        Me.chkFile3_Name.TabIndex = 3
        Me.chkFile3_Name.Text = "家族名"
        Me.chkFile3_Name.UseVisualStyleBackColor = True
        '
        'lblFile3
        '
        Me.lblFile3.AutoSize = True
        Me.lblFile3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFile3.Location = New System.Drawing.Point(6, 322)
        Me.lblFile3.Name = "lblFile3"
        Me.lblFile3.Size = New System.Drawing.Size(160, 13)
        Me.lblFile3.TabIndex = 16
        Me.lblFile3.Text = "③家族情報ファイル（kkzf）"
        '
        'grpFile4
        '
        Me.grpFile4.Controls.Add(Me.chkFile4_DBClick)
        Me.grpFile4.Controls.Add(Me.chkFile4_PicPath)
        Me.grpFile4.Controls.Add(Me.chkFile4_Memo)
        Me.grpFile4.Controls.Add(Me.chkFile4_Name)
        Me.grpFile4.Location = New System.Drawing.Point(28, 389)
        Me.grpFile4.Name = "grpFile4"
        Me.grpFile4.Size = New System.Drawing.Size(730, 54)
        Me.grpFile4.TabIndex = 17
        Me.grpFile4.TabStop = False
        Me.grpFile4.Text = "GroupBox3"
        '
        'chkFile4_DBClick
        '
        Me.chkFile4_DBClick.AutoSize = True
        Me.chkFile4_DBClick.Enabled = False
        Me.chkFile4_DBClick.Location = New System.Drawing.Point(470, 24)
        Me.chkFile4_DBClick.Name = "chkFile4_DBClick"
        Me.chkFile4_DBClick.Size = New System.Drawing.Size(101, 16)
        Me.chkFile4_DBClick.TabIndex = 4
        Me.chkFile4_DBClick.Text = "ダブルクリックパス"
        Me.chkFile4_DBClick.UseVisualStyleBackColor = True
        '
        'chkFile4_PicPath
        '
        Me.chkFile4_PicPath.AutoSize = True
        Me.chkFile4_PicPath.Enabled = False
        Me.chkFile4_PicPath.Location = New System.Drawing.Point(320, 24)
        Me.chkFile4_PicPath.Name = "chkFile4_PicPath"
        Me.chkFile4_PicPath.Size = New System.Drawing.Size(67, 16)
        Me.chkFile4_PicPath.TabIndex = 3
        Me.chkFile4_PicPath.Text = "写真パス"
        Me.chkFile4_PicPath.UseVisualStyleBackColor = True
        '
        'chkFile4_Memo
        '
        Me.chkFile4_Memo.AutoSize = True
        Me.chkFile4_Memo.Location = New System.Drawing.Point(170, 24)
        Me.chkFile4_Memo.Name = "chkFile4_Memo"
        Me.chkFile4_Memo.Size = New System.Drawing.Size(41, 16)
        Me.chkFile4_Memo.TabIndex = 2
        Me.chkFile4_Memo.Text = "メモ"
        Me.chkFile4_Memo.UseVisualStyleBackColor = True
        '
        'chkFile4_Name
        '
        Me.chkFile4_Name.AutoSize = True
        Me.chkFile4_Name.Checked = True
        Me.chkFile4_Name.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFile4_Name.Enabled = False
        Me.chkFile4_Name.Location = New System.Drawing.Point(20, 24)
        Me.chkFile4_Name.Name = "chkFile4_Name"
        Me.chkFile4_Name.Size = New System.Drawing.Size(60, 16)
        Me.chkFile4_Name.TabIndex = 1
        Me.chkFile4_Name.Text = "関係名"
        Me.chkFile4_Name.UseVisualStyleBackColor = True
        '
        'lblExp1
        '
        Me.lblExp1.AutoSize = True
        Me.lblExp1.Location = New System.Drawing.Point(12, 33)
        Me.lblExp1.Name = "lblExp1"
        Me.lblExp1.Size = New System.Drawing.Size(400, 36)
        Me.lblExp1.TabIndex = 18
        Me.lblExp1.Text = "このステップでは公開用のファイルを生成します。（①②③④）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ファイルを生成するだけですの" & _
    "で、この段階ではまだファイルはアップロードされません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェックをはずした項目はファイルとして生成され" & _
    "ないため、公開されることはありません。"
        '
        'lblExp
        '
        Me.lblExp.AutoSize = True
        Me.lblExp.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblExp.Location = New System.Drawing.Point(6, 9)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Size = New System.Drawing.Size(249, 16)
        Me.lblExp.TabIndex = 19
        Me.lblExp.Text = "公開するためのファイルを生成します"
        '
        'grpEnd
        '
        Me.grpEnd.Controls.Add(Me.Label2)
        Me.grpEnd.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpEnd.Location = New System.Drawing.Point(9, 466)
        Me.grpEnd.Name = "grpEnd"
        Me.grpEnd.Size = New System.Drawing.Size(749, 66)
        Me.grpEnd.TabIndex = 20
        Me.grpEnd.TabStop = False
        Me.grpEnd.Text = "最後に･･･"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(435, 36)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "公開したくない情報はチェックをはずして、ファイルとして生成されないことをお勧めします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "扱う情報に関して、万全を" & _
    "期しておりますが、万一のことがあった場合、責任を負いかねます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "最後にもう一度よく確認してください。"
        '
        'PublicMakeFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 566)
        Me.Controls.Add(Me.lblFile3)
        Me.Controls.Add(Me.lblFile4)
        Me.Controls.Add(Me.lblFile2)
        Me.Controls.Add(Me.lblFile1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpFile2)
        Me.Controls.Add(Me.grpFile3)
        Me.Controls.Add(Me.grpFile4)
        Me.Controls.Add(Me.lblExp1)
        Me.Controls.Add(Me.lblExp)
        Me.Controls.Add(Me.grpEnd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PublicMakeFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "公開用の家系図ファイルを生成"
        Me.grpFile2.ResumeLayout(False)
        Me.grpFile2.PerformLayout()
        Me.grpFile3.ResumeLayout(False)
        Me.grpFile3.PerformLayout()
        Me.grpFile4.ResumeLayout(False)
        Me.grpFile4.PerformLayout()
        Me.grpEnd.ResumeLayout(False)
        Me.grpEnd.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblFile1 As System.Windows.Forms.Label
    Friend WithEvents lblFile2 As System.Windows.Forms.Label
    Friend WithEvents lblFile4 As System.Windows.Forms.Label
    Friend WithEvents grpFile2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpFile3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFile3 As System.Windows.Forms.Label
    Friend WithEvents grpFile4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFile4_Name As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile3_Memo As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile3_Name As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile4_Memo As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile4_PicPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile3_PicPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile4_DBClick As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Name As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_NickName As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_KanaName As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_PhotoPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_BirthDay As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_DeathDay As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Sex As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Blood As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Mam As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Dad As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Spouse As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Address As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_ZipCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_CellphoneNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_TelNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Event As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile2_Memo As System.Windows.Forms.CheckBox
    Friend WithEvents lblExp1 As System.Windows.Forms.Label
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents grpEnd As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
