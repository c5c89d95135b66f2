<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingForm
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabBase = New System.Windows.Forms.TabPage()
        Me.chkBase_RelativePath = New System.Windows.Forms.CheckBox()
        Me.chkBase_DrawFloat = New System.Windows.Forms.CheckBox()
        Me.chkBase_AutoSpouse = New System.Windows.Forms.CheckBox()
        Me.chkBase_DispGrid = New System.Windows.Forms.CheckBox()
        Me.chkBase_SnapToGrid = New System.Windows.Forms.CheckBox()
        Me.lblBase_AutoSaveInterval2 = New System.Windows.Forms.Label()
        Me.nudBase_AutoSaveInterval = New System.Windows.Forms.NumericUpDown()
        Me.lblBase_AutoSaveInterval = New System.Windows.Forms.Label()
        Me.chkBase_LinePercent = New System.Windows.Forms.CheckBox()
        Me.lblBase_MainBackColor = New System.Windows.Forms.Label()
        Me.picBase_MainBackColor = New System.Windows.Forms.PictureBox()
        Me.btnBase_MainBackColor = New System.Windows.Forms.Button()
        Me.TabPerson = New System.Windows.Forms.TabPage()
        Me.cmbParson_Frame = New System.Windows.Forms.ComboBox()
        Me.lblParson_Frame = New System.Windows.Forms.Label()
        Me.cmbPerson_DisplayFontName = New System.Windows.Forms.ComboBox()
        Me.lblPerson_DisplayFontName = New System.Windows.Forms.Label()
        Me.chkPerson_PersonNonWaku = New System.Windows.Forms.CheckBox()
        Me.chkPerson_DisplayNonWaku = New System.Windows.Forms.CheckBox()
        Me.lblPerson_Font = New System.Windows.Forms.Label()
        Me.btnPerson_Font = New System.Windows.Forms.Button()
        Me.lblPerson_DisplayExp = New System.Windows.Forms.Label()
        Me.lblPerson_DisplayFontSize = New System.Windows.Forms.Label()
        Me.lblPerson_DisplayItem = New System.Windows.Forms.Label()
        Me.nudPerson_DisplayFontSize = New System.Windows.Forms.NumericUpDown()
        Me.lstPerson_DisplayItem = New System.Windows.Forms.ListBox()
        Me.lblPerson_Display = New System.Windows.Forms.Label()
        Me.cmbPerson_DadMamPenDashStyle = New System.Windows.Forms.ComboBox()
        Me.lblPerson_DadMamPenDashStyle = New System.Windows.Forms.Label()
        Me.nudPerson_DadMamPenBold = New System.Windows.Forms.NumericUpDown()
        Me.lblPerson_DadMamPenBold = New System.Windows.Forms.Label()
        Me.cmbPerson_SpousePenDashStyle = New System.Windows.Forms.ComboBox()
        Me.lblPerson_SpousePenDashStyle = New System.Windows.Forms.Label()
        Me.nudPerson_SpousePenBold = New System.Windows.Forms.NumericUpDown()
        Me.lblPerson_SpousePenBold = New System.Windows.Forms.Label()
        Me.lblPersonMam = New System.Windows.Forms.Label()
        Me.lblPersonDad = New System.Windows.Forms.Label()
        Me.lblPersonSpouse = New System.Windows.Forms.Label()
        Me.lblPersonMe = New System.Windows.Forms.Label()
        Me.cmbPerson_LineKind = New System.Windows.Forms.ComboBox()
        Me.lblPerson_LineKind = New System.Windows.Forms.Label()
        Me.lblPerson_DadMamPenColor = New System.Windows.Forms.Label()
        Me.btnPerson_DadMamPenColor = New System.Windows.Forms.Button()
        Me.lblPerson_SpousePenColor = New System.Windows.Forms.Label()
        Me.btnPerson_SpousePenColor = New System.Windows.Forms.Button()
        Me.lblPerson_BackColor = New System.Windows.Forms.Label()
        Me.picPerson = New System.Windows.Forms.PictureBox()
        Me.btnPerson_BackColor = New System.Windows.Forms.Button()
        Me.TabPerson2 = New System.Windows.Forms.TabPage()
        Me.lblDispSize = New System.Windows.Forms.Label()
        Me.cmbDispSize = New System.Windows.Forms.ComboBox()
        Me.lblDefoult = New System.Windows.Forms.Label()
        Me.btnOpenFileDialog = New System.Windows.Forms.Button()
        Me.txtPicPath = New System.Windows.Forms.TextBox()
        Me.lblPic = New System.Windows.Forms.Label()
        Me.picFace = New System.Windows.Forms.PictureBox()
        Me.TabCT = New System.Windows.Forms.TabPage()
        Me.lblCT_PersonFormatExp = New System.Windows.Forms.Label()
        Me.lblCT_PersonFormat = New System.Windows.Forms.Label()
        Me.cmbCT_PersonFormat = New System.Windows.Forms.ComboBox()
        Me.timerDraw = New System.Windows.Forms.Timer(Me.components)
        Me.chkBase_AdjustmentSpac = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TabBase.SuspendLayout()
        CType(Me.nudBase_AutoSaveInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBase_MainBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPerson.SuspendLayout()
        CType(Me.nudPerson_DisplayFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPerson_DadMamPenBold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPerson_SpousePenBold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPerson2.SuspendLayout()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCT.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel.ColumnCount = 2
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel.Location = New System.Drawing.Point(438, 438)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 1
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 500
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 501
        Me.Cancel_Button.Text = "ｷｬﾝｾﾙ"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabBase)
        Me.tabMain.Controls.Add(Me.TabPerson)
        Me.tabMain.Controls.Add(Me.TabPerson2)
        Me.tabMain.Controls.Add(Me.TabCT)
        Me.tabMain.Location = New System.Drawing.Point(2, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(583, 429)
        Me.tabMain.TabIndex = 0
        '
        'TabBase
        '
        Me.TabBase.Controls.Add(Me.chkBase_AdjustmentSpac)
        Me.TabBase.Controls.Add(Me.chkBase_RelativePath)
        Me.TabBase.Controls.Add(Me.chkBase_DrawFloat)
        Me.TabBase.Controls.Add(Me.chkBase_AutoSpouse)
        Me.TabBase.Controls.Add(Me.chkBase_DispGrid)
        Me.TabBase.Controls.Add(Me.chkBase_SnapToGrid)
        Me.TabBase.Controls.Add(Me.lblBase_AutoSaveInterval2)
        Me.TabBase.Controls.Add(Me.nudBase_AutoSaveInterval)
        Me.TabBase.Controls.Add(Me.lblBase_AutoSaveInterval)
        Me.TabBase.Controls.Add(Me.chkBase_LinePercent)
        Me.TabBase.Controls.Add(Me.lblBase_MainBackColor)
        Me.TabBase.Controls.Add(Me.picBase_MainBackColor)
        Me.TabBase.Controls.Add(Me.btnBase_MainBackColor)
        Me.TabBase.Location = New System.Drawing.Point(4, 22)
        Me.TabBase.Name = "TabBase"
        Me.TabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBase.Size = New System.Drawing.Size(575, 403)
        Me.TabBase.TabIndex = 0
        Me.TabBase.Text = "基本"
        Me.TabBase.UseVisualStyleBackColor = True
        '
        'chkBase_RelativePath
        '
        Me.chkBase_RelativePath.AutoSize = True
        Me.chkBase_RelativePath.Location = New System.Drawing.Point(8, 283)
        Me.chkBase_RelativePath.Name = "chkBase_RelativePath"
        Me.chkBase_RelativePath.Size = New System.Drawing.Size(240, 16)
        Me.chkBase_RelativePath.TabIndex = 11
        Me.chkBase_RelativePath.Text = "保存時に写真パスを相対パスに変換する"
        Me.chkBase_RelativePath.UseVisualStyleBackColor = True
        '
        'chkBase_DrawFloat
        '
        Me.chkBase_DrawFloat.AutoSize = True
        Me.chkBase_DrawFloat.Location = New System.Drawing.Point(8, 261)
        Me.chkBase_DrawFloat.Name = "chkBase_DrawFloat"
        Me.chkBase_DrawFloat.Size = New System.Drawing.Size(204, 16)
        Me.chkBase_DrawFloat.TabIndex = 10
        Me.chkBase_DrawFloat.Text = "オブジェクトを浮かして表示する"
        Me.chkBase_DrawFloat.UseVisualStyleBackColor = True
        '
        'chkBase_AutoSpouse
        '
        Me.chkBase_AutoSpouse.AutoSize = True
        Me.chkBase_AutoSpouse.Location = New System.Drawing.Point(8, 239)
        Me.chkBase_AutoSpouse.Name = "chkBase_AutoSpouse"
        Me.chkBase_AutoSpouse.Size = New System.Drawing.Size(276, 16)
        Me.chkBase_AutoSpouse.TabIndex = 9
        Me.chkBase_AutoSpouse.Text = "配偶者の決定時に相手の配偶者を自動決定する"
        Me.chkBase_AutoSpouse.UseVisualStyleBackColor = True
        '
        'chkBase_DispGrid
        '
        Me.chkBase_DispGrid.AutoSize = True
        Me.chkBase_DispGrid.Location = New System.Drawing.Point(8, 194)
        Me.chkBase_DispGrid.Name = "chkBase_DispGrid"
        Me.chkBase_DispGrid.Size = New System.Drawing.Size(180, 16)
        Me.chkBase_DispGrid.TabIndex = 7
        Me.chkBase_DispGrid.Text = "起動時にグリッドを表示する"
        Me.chkBase_DispGrid.UseVisualStyleBackColor = True
        '
        'chkBase_SnapToGrid
        '
        Me.chkBase_SnapToGrid.AutoSize = True
        Me.chkBase_SnapToGrid.Location = New System.Drawing.Point(8, 216)
        Me.chkBase_SnapToGrid.Name = "chkBase_SnapToGrid"
        Me.chkBase_SnapToGrid.Size = New System.Drawing.Size(288, 16)
        Me.chkBase_SnapToGrid.TabIndex = 8
        Me.chkBase_SnapToGrid.Text = "グリッドにスナップ<吸着>する(グリッド表示時)"
        Me.chkBase_SnapToGrid.UseVisualStyleBackColor = True
        '
        'lblBase_AutoSaveInterval2
        '
        Me.lblBase_AutoSaveInterval2.AutoSize = True
        Me.lblBase_AutoSaveInterval2.Location = New System.Drawing.Point(94, 158)
        Me.lblBase_AutoSaveInterval2.Name = "lblBase_AutoSaveInterval2"
        Me.lblBase_AutoSaveInterval2.Size = New System.Drawing.Size(17, 12)
        Me.lblBase_AutoSaveInterval2.TabIndex = 6
        Me.lblBase_AutoSaveInterval2.Text = "秒"
        '
        'nudBase_AutoSaveInterval
        '
        Me.nudBase_AutoSaveInterval.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudBase_AutoSaveInterval.Location = New System.Drawing.Point(40, 156)
        Me.nudBase_AutoSaveInterval.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudBase_AutoSaveInterval.Name = "nudBase_AutoSaveInterval"
        Me.nudBase_AutoSaveInterval.Size = New System.Drawing.Size(48, 19)
        Me.nudBase_AutoSaveInterval.TabIndex = 5
        '
        'lblBase_AutoSaveInterval
        '
        Me.lblBase_AutoSaveInterval.AutoSize = True
        Me.lblBase_AutoSaveInterval.Location = New System.Drawing.Point(6, 141)
        Me.lblBase_AutoSaveInterval.Name = "lblBase_AutoSaveInterval"
        Me.lblBase_AutoSaveInterval.Size = New System.Drawing.Size(287, 12)
        Me.lblBase_AutoSaveInterval.TabIndex = 4
        Me.lblBase_AutoSaveInterval.Text = "自動バックアップの間隔(0秒でバックアップしない)"
        '
        'chkBase_LinePercent
        '
        Me.chkBase_LinePercent.AutoSize = True
        Me.chkBase_LinePercent.Location = New System.Drawing.Point(8, 113)
        Me.chkBase_LinePercent.Name = "chkBase_LinePercent"
        Me.chkBase_LinePercent.Size = New System.Drawing.Size(258, 16)
        Me.chkBase_LinePercent.TabIndex = 3
        Me.chkBase_LinePercent.Text = "角線ラインの曲線率を指定する(通常は50%)"
        Me.chkBase_LinePercent.UseVisualStyleBackColor = True
        '
        'lblBase_MainBackColor
        '
        Me.lblBase_MainBackColor.AutoSize = True
        Me.lblBase_MainBackColor.Location = New System.Drawing.Point(6, 13)
        Me.lblBase_MainBackColor.Name = "lblBase_MainBackColor"
        Me.lblBase_MainBackColor.Size = New System.Drawing.Size(113, 12)
        Me.lblBase_MainBackColor.TabIndex = 1
        Me.lblBase_MainBackColor.Text = "フィールドの背景色"
        '
        'picBase_MainBackColor
        '
        Me.picBase_MainBackColor.BackColor = System.Drawing.Color.DimGray
        Me.picBase_MainBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBase_MainBackColor.Location = New System.Drawing.Point(40, 34)
        Me.picBase_MainBackColor.Name = "picBase_MainBackColor"
        Me.picBase_MainBackColor.Size = New System.Drawing.Size(150, 41)
        Me.picBase_MainBackColor.TabIndex = 2
        Me.picBase_MainBackColor.TabStop = False
        '
        'btnBase_MainBackColor
        '
        Me.btnBase_MainBackColor.Location = New System.Drawing.Point(132, 6)
        Me.btnBase_MainBackColor.Name = "btnBase_MainBackColor"
        Me.btnBase_MainBackColor.Size = New System.Drawing.Size(58, 22)
        Me.btnBase_MainBackColor.TabIndex = 2
        Me.btnBase_MainBackColor.Text = "変更"
        Me.btnBase_MainBackColor.UseVisualStyleBackColor = True
        '
        'TabPerson
        '
        Me.TabPerson.Controls.Add(Me.cmbParson_Frame)
        Me.TabPerson.Controls.Add(Me.lblParson_Frame)
        Me.TabPerson.Controls.Add(Me.cmbPerson_DisplayFontName)
        Me.TabPerson.Controls.Add(Me.lblPerson_DisplayFontName)
        Me.TabPerson.Controls.Add(Me.chkPerson_PersonNonWaku)
        Me.TabPerson.Controls.Add(Me.chkPerson_DisplayNonWaku)
        Me.TabPerson.Controls.Add(Me.lblPerson_Font)
        Me.TabPerson.Controls.Add(Me.btnPerson_Font)
        Me.TabPerson.Controls.Add(Me.lblPerson_DisplayExp)
        Me.TabPerson.Controls.Add(Me.lblPerson_DisplayFontSize)
        Me.TabPerson.Controls.Add(Me.lblPerson_DisplayItem)
        Me.TabPerson.Controls.Add(Me.nudPerson_DisplayFontSize)
        Me.TabPerson.Controls.Add(Me.lstPerson_DisplayItem)
        Me.TabPerson.Controls.Add(Me.lblPerson_Display)
        Me.TabPerson.Controls.Add(Me.cmbPerson_DadMamPenDashStyle)
        Me.TabPerson.Controls.Add(Me.lblPerson_DadMamPenDashStyle)
        Me.TabPerson.Controls.Add(Me.nudPerson_DadMamPenBold)
        Me.TabPerson.Controls.Add(Me.lblPerson_DadMamPenBold)
        Me.TabPerson.Controls.Add(Me.cmbPerson_SpousePenDashStyle)
        Me.TabPerson.Controls.Add(Me.lblPerson_SpousePenDashStyle)
        Me.TabPerson.Controls.Add(Me.nudPerson_SpousePenBold)
        Me.TabPerson.Controls.Add(Me.lblPerson_SpousePenBold)
        Me.TabPerson.Controls.Add(Me.lblPersonMam)
        Me.TabPerson.Controls.Add(Me.lblPersonDad)
        Me.TabPerson.Controls.Add(Me.lblPersonSpouse)
        Me.TabPerson.Controls.Add(Me.lblPersonMe)
        Me.TabPerson.Controls.Add(Me.cmbPerson_LineKind)
        Me.TabPerson.Controls.Add(Me.lblPerson_LineKind)
        Me.TabPerson.Controls.Add(Me.lblPerson_DadMamPenColor)
        Me.TabPerson.Controls.Add(Me.btnPerson_DadMamPenColor)
        Me.TabPerson.Controls.Add(Me.lblPerson_SpousePenColor)
        Me.TabPerson.Controls.Add(Me.btnPerson_SpousePenColor)
        Me.TabPerson.Controls.Add(Me.lblPerson_BackColor)
        Me.TabPerson.Controls.Add(Me.picPerson)
        Me.TabPerson.Controls.Add(Me.btnPerson_BackColor)
        Me.TabPerson.Location = New System.Drawing.Point(4, 22)
        Me.TabPerson.Name = "TabPerson"
        Me.TabPerson.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPerson.Size = New System.Drawing.Size(575, 403)
        Me.TabPerson.TabIndex = 1
        Me.TabPerson.Text = "個人情報１"
        Me.TabPerson.UseVisualStyleBackColor = True
        '
        'cmbParson_Frame
        '
        Me.cmbParson_Frame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParson_Frame.FormattingEnabled = True
        Me.cmbParson_Frame.Location = New System.Drawing.Point(336, 9)
        Me.cmbParson_Frame.Name = "cmbParson_Frame"
        Me.cmbParson_Frame.Size = New System.Drawing.Size(189, 20)
        Me.cmbParson_Frame.TabIndex = 131
        '
        'lblParson_Frame
        '
        Me.lblParson_Frame.AutoSize = True
        Me.lblParson_Frame.Location = New System.Drawing.Point(238, 14)
        Me.lblParson_Frame.Name = "lblParson_Frame"
        Me.lblParson_Frame.Size = New System.Drawing.Size(53, 12)
        Me.lblParson_Frame.TabIndex = 130
        Me.lblParson_Frame.Text = "個人の枠"
        '
        'cmbPerson_DisplayFontName
        '
        Me.cmbPerson_DisplayFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson_DisplayFontName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPerson_DisplayFontName.FormattingEnabled = True
        Me.cmbPerson_DisplayFontName.Location = New System.Drawing.Point(336, 69)
        Me.cmbPerson_DisplayFontName.Name = "cmbPerson_DisplayFontName"
        Me.cmbPerson_DisplayFontName.Size = New System.Drawing.Size(189, 20)
        Me.cmbPerson_DisplayFontName.TabIndex = 134
        '
        'lblPerson_DisplayFontName
        '
        Me.lblPerson_DisplayFontName.AutoSize = True
        Me.lblPerson_DisplayFontName.Location = New System.Drawing.Point(265, 72)
        Me.lblPerson_DisplayFontName.Name = "lblPerson_DisplayFontName"
        Me.lblPerson_DisplayFontName.Size = New System.Drawing.Size(41, 12)
        Me.lblPerson_DisplayFontName.TabIndex = 133
        Me.lblPerson_DisplayFontName.Text = "ﾌｫﾝﾄ名"
        '
        'chkPerson_PersonNonWaku
        '
        Me.chkPerson_PersonNonWaku.AutoSize = True
        Me.chkPerson_PersonNonWaku.Location = New System.Drawing.Point(38, 60)
        Me.chkPerson_PersonNonWaku.Name = "chkPerson_PersonNonWaku"
        Me.chkPerson_PersonNonWaku.Size = New System.Drawing.Size(84, 16)
        Me.chkPerson_PersonNonWaku.TabIndex = 105
        Me.chkPerson_PersonNonWaku.Text = "枠を非表示"
        Me.chkPerson_PersonNonWaku.UseVisualStyleBackColor = True
        '
        'chkPerson_DisplayNonWaku
        '
        Me.chkPerson_DisplayNonWaku.AutoSize = True
        Me.chkPerson_DisplayNonWaku.Location = New System.Drawing.Point(267, 118)
        Me.chkPerson_DisplayNonWaku.Name = "chkPerson_DisplayNonWaku"
        Me.chkPerson_DisplayNonWaku.Size = New System.Drawing.Size(84, 16)
        Me.chkPerson_DisplayNonWaku.TabIndex = 137
        Me.chkPerson_DisplayNonWaku.Text = "枠を非表示"
        Me.chkPerson_DisplayNonWaku.UseVisualStyleBackColor = True
        '
        'lblPerson_Font
        '
        Me.lblPerson_Font.AutoSize = True
        Me.lblPerson_Font.Location = New System.Drawing.Point(36, 38)
        Me.lblPerson_Font.Name = "lblPerson_Font"
        Me.lblPerson_Font.Size = New System.Drawing.Size(29, 12)
        Me.lblPerson_Font.TabIndex = 103
        Me.lblPerson_Font.Text = "ﾌｫﾝﾄ"
        '
        'btnPerson_Font
        '
        Me.btnPerson_Font.Location = New System.Drawing.Point(138, 33)
        Me.btnPerson_Font.Name = "btnPerson_Font"
        Me.btnPerson_Font.Size = New System.Drawing.Size(58, 22)
        Me.btnPerson_Font.TabIndex = 104
        Me.btnPerson_Font.Text = "変更"
        Me.btnPerson_Font.UseVisualStyleBackColor = True
        '
        'lblPerson_DisplayExp
        '
        Me.lblPerson_DisplayExp.AutoSize = True
        Me.lblPerson_DisplayExp.Location = New System.Drawing.Point(265, 156)
        Me.lblPerson_DisplayExp.Name = "lblPerson_DisplayExp"
        Me.lblPerson_DisplayExp.Size = New System.Drawing.Size(65, 12)
        Me.lblPerson_DisplayExp.TabIndex = 139
        Me.lblPerson_DisplayExp.Text = "(１行表示)"
        '
        'lblPerson_DisplayFontSize
        '
        Me.lblPerson_DisplayFontSize.AutoSize = True
        Me.lblPerson_DisplayFontSize.Location = New System.Drawing.Point(265, 95)
        Me.lblPerson_DisplayFontSize.Name = "lblPerson_DisplayFontSize"
        Me.lblPerson_DisplayFontSize.Size = New System.Drawing.Size(53, 12)
        Me.lblPerson_DisplayFontSize.TabIndex = 135
        Me.lblPerson_DisplayFontSize.Text = "ﾌｫﾝﾄｻｲｽﾞ"
        '
        'lblPerson_DisplayItem
        '
        Me.lblPerson_DisplayItem.AutoSize = True
        Me.lblPerson_DisplayItem.Location = New System.Drawing.Point(265, 140)
        Me.lblPerson_DisplayItem.Name = "lblPerson_DisplayItem"
        Me.lblPerson_DisplayItem.Size = New System.Drawing.Size(53, 12)
        Me.lblPerson_DisplayItem.TabIndex = 138
        Me.lblPerson_DisplayItem.Text = "表示項目"
        '
        'nudPerson_DisplayFontSize
        '
        Me.nudPerson_DisplayFontSize.Location = New System.Drawing.Point(336, 93)
        Me.nudPerson_DisplayFontSize.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudPerson_DisplayFontSize.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudPerson_DisplayFontSize.Name = "nudPerson_DisplayFontSize"
        Me.nudPerson_DisplayFontSize.Size = New System.Drawing.Size(43, 19)
        Me.nudPerson_DisplayFontSize.TabIndex = 136
        Me.nudPerson_DisplayFontSize.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lstPerson_DisplayItem
        '
        Me.lstPerson_DisplayItem.FormattingEnabled = True
        Me.lstPerson_DisplayItem.Items.AddRange(New Object() {"1:かな", "2:ﾆｯｸﾈｰﾑ", "3:生年月日", "4:死亡日", "5:血液型", "6:郵便番号", "7:住所", "8:電話番号", "9:携帯番号", "10:メモ"})
        Me.lstPerson_DisplayItem.Location = New System.Drawing.Point(336, 140)
        Me.lstPerson_DisplayItem.Name = "lstPerson_DisplayItem"
        Me.lstPerson_DisplayItem.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstPerson_DisplayItem.Size = New System.Drawing.Size(189, 64)
        Me.lstPerson_DisplayItem.TabIndex = 140
        '
        'lblPerson_Display
        '
        Me.lblPerson_Display.AutoSize = True
        Me.lblPerson_Display.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPerson_Display.Location = New System.Drawing.Point(238, 52)
        Me.lblPerson_Display.Name = "lblPerson_Display"
        Me.lblPerson_Display.Size = New System.Drawing.Size(125, 12)
        Me.lblPerson_Display.TabIndex = 132
        Me.lblPerson_Display.Text = "「すべて表示」の設定"
        '
        'cmbPerson_DadMamPenDashStyle
        '
        Me.cmbPerson_DadMamPenDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson_DadMamPenDashStyle.FormattingEnabled = True
        Me.cmbPerson_DadMamPenDashStyle.Items.AddRange(New Object() {"実線", "ダッシュ", "ドット", "ダッシュとドット", "ダッシュと２つのドット", "２重線"})
        Me.cmbPerson_DadMamPenDashStyle.Location = New System.Drawing.Point(75, 198)
        Me.cmbPerson_DadMamPenDashStyle.Name = "cmbPerson_DadMamPenDashStyle"
        Me.cmbPerson_DadMamPenDashStyle.Size = New System.Drawing.Size(121, 20)
        Me.cmbPerson_DadMamPenDashStyle.TabIndex = 117
        '
        'lblPerson_DadMamPenDashStyle
        '
        Me.lblPerson_DadMamPenDashStyle.AutoSize = True
        Me.lblPerson_DadMamPenDashStyle.Location = New System.Drawing.Point(36, 201)
        Me.lblPerson_DadMamPenDashStyle.Name = "lblPerson_DadMamPenDashStyle"
        Me.lblPerson_DadMamPenDashStyle.Size = New System.Drawing.Size(29, 12)
        Me.lblPerson_DadMamPenDashStyle.TabIndex = 116
        Me.lblPerson_DadMamPenDashStyle.Text = "種類"
        '
        'nudPerson_DadMamPenBold
        '
        Me.nudPerson_DadMamPenBold.Location = New System.Drawing.Point(138, 176)
        Me.nudPerson_DadMamPenBold.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPerson_DadMamPenBold.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPerson_DadMamPenBold.Name = "nudPerson_DadMamPenBold"
        Me.nudPerson_DadMamPenBold.Size = New System.Drawing.Size(58, 19)
        Me.nudPerson_DadMamPenBold.TabIndex = 115
        Me.nudPerson_DadMamPenBold.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPerson_DadMamPenBold
        '
        Me.lblPerson_DadMamPenBold.AutoSize = True
        Me.lblPerson_DadMamPenBold.Location = New System.Drawing.Point(36, 178)
        Me.lblPerson_DadMamPenBold.Name = "lblPerson_DadMamPenBold"
        Me.lblPerson_DadMamPenBold.Size = New System.Drawing.Size(29, 12)
        Me.lblPerson_DadMamPenBold.TabIndex = 114
        Me.lblPerson_DadMamPenBold.Text = "太さ"
        '
        'cmbPerson_SpousePenDashStyle
        '
        Me.cmbPerson_SpousePenDashStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson_SpousePenDashStyle.FormattingEnabled = True
        Me.cmbPerson_SpousePenDashStyle.Items.AddRange(New Object() {"実線", "ダッシュ", "ドット", "ダッシュとドット", "ダッシュと２つのドット", "２重線"})
        Me.cmbPerson_SpousePenDashStyle.Location = New System.Drawing.Point(75, 128)
        Me.cmbPerson_SpousePenDashStyle.Name = "cmbPerson_SpousePenDashStyle"
        Me.cmbPerson_SpousePenDashStyle.Size = New System.Drawing.Size(121, 20)
        Me.cmbPerson_SpousePenDashStyle.TabIndex = 111
        '
        'lblPerson_SpousePenDashStyle
        '
        Me.lblPerson_SpousePenDashStyle.AutoSize = True
        Me.lblPerson_SpousePenDashStyle.Location = New System.Drawing.Point(36, 131)
        Me.lblPerson_SpousePenDashStyle.Name = "lblPerson_SpousePenDashStyle"
        Me.lblPerson_SpousePenDashStyle.Size = New System.Drawing.Size(29, 12)
        Me.lblPerson_SpousePenDashStyle.TabIndex = 110
        Me.lblPerson_SpousePenDashStyle.Text = "種類"
        '
        'nudPerson_SpousePenBold
        '
        Me.nudPerson_SpousePenBold.Location = New System.Drawing.Point(138, 106)
        Me.nudPerson_SpousePenBold.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPerson_SpousePenBold.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPerson_SpousePenBold.Name = "nudPerson_SpousePenBold"
        Me.nudPerson_SpousePenBold.Size = New System.Drawing.Size(58, 19)
        Me.nudPerson_SpousePenBold.TabIndex = 109
        Me.nudPerson_SpousePenBold.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPerson_SpousePenBold
        '
        Me.lblPerson_SpousePenBold.AutoSize = True
        Me.lblPerson_SpousePenBold.Location = New System.Drawing.Point(36, 108)
        Me.lblPerson_SpousePenBold.Name = "lblPerson_SpousePenBold"
        Me.lblPerson_SpousePenBold.Size = New System.Drawing.Size(29, 12)
        Me.lblPerson_SpousePenBold.TabIndex = 108
        Me.lblPerson_SpousePenBold.Text = "太さ"
        '
        'lblPersonMam
        '
        Me.lblPersonMam.BackColor = System.Drawing.Color.White
        Me.lblPersonMam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonMam.Location = New System.Drawing.Point(138, 265)
        Me.lblPersonMam.Name = "lblPersonMam"
        Me.lblPersonMam.Size = New System.Drawing.Size(50, 50)
        Me.lblPersonMam.TabIndex = 121
        Me.lblPersonMam.Text = "母親"
        Me.lblPersonMam.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonDad
        '
        Me.lblPersonDad.BackColor = System.Drawing.Color.White
        Me.lblPersonDad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonDad.Location = New System.Drawing.Point(24, 265)
        Me.lblPersonDad.Name = "lblPersonDad"
        Me.lblPersonDad.Size = New System.Drawing.Size(50, 50)
        Me.lblPersonDad.TabIndex = 120
        Me.lblPersonDad.Text = "父親"
        Me.lblPersonDad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonSpouse
        '
        Me.lblPersonSpouse.BackColor = System.Drawing.Color.White
        Me.lblPersonSpouse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonSpouse.Location = New System.Drawing.Point(138, 334)
        Me.lblPersonSpouse.Name = "lblPersonSpouse"
        Me.lblPersonSpouse.Size = New System.Drawing.Size(50, 50)
        Me.lblPersonSpouse.TabIndex = 123
        Me.lblPersonSpouse.Text = "配偶者"
        Me.lblPersonSpouse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonMe
        '
        Me.lblPersonMe.BackColor = System.Drawing.Color.White
        Me.lblPersonMe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonMe.Location = New System.Drawing.Point(24, 334)
        Me.lblPersonMe.Name = "lblPersonMe"
        Me.lblPersonMe.Size = New System.Drawing.Size(50, 50)
        Me.lblPersonMe.TabIndex = 122
        Me.lblPersonMe.Text = "本人"
        Me.lblPersonMe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbPerson_LineKind
        '
        Me.cmbPerson_LineKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson_LineKind.FormattingEnabled = True
        Me.cmbPerson_LineKind.Items.AddRange(New Object() {"角線", "直線"})
        Me.cmbPerson_LineKind.Location = New System.Drawing.Point(75, 224)
        Me.cmbPerson_LineKind.Name = "cmbPerson_LineKind"
        Me.cmbPerson_LineKind.Size = New System.Drawing.Size(121, 20)
        Me.cmbPerson_LineKind.TabIndex = 119
        '
        'lblPerson_LineKind
        '
        Me.lblPerson_LineKind.AutoSize = True
        Me.lblPerson_LineKind.Location = New System.Drawing.Point(12, 227)
        Me.lblPerson_LineKind.Name = "lblPerson_LineKind"
        Me.lblPerson_LineKind.Size = New System.Drawing.Size(41, 12)
        Me.lblPerson_LineKind.TabIndex = 118
        Me.lblPerson_LineKind.Text = "線の形"
        '
        'lblPerson_DadMamPenColor
        '
        Me.lblPerson_DadMamPenColor.AutoSize = True
        Me.lblPerson_DadMamPenColor.Location = New System.Drawing.Point(12, 156)
        Me.lblPerson_DadMamPenColor.Name = "lblPerson_DadMamPenColor"
        Me.lblPerson_DadMamPenColor.Size = New System.Drawing.Size(89, 12)
        Me.lblPerson_DadMamPenColor.TabIndex = 112
        Me.lblPerson_DadMamPenColor.Text = "両親との線の色"
        '
        'btnPerson_DadMamPenColor
        '
        Me.btnPerson_DadMamPenColor.Location = New System.Drawing.Point(138, 151)
        Me.btnPerson_DadMamPenColor.Name = "btnPerson_DadMamPenColor"
        Me.btnPerson_DadMamPenColor.Size = New System.Drawing.Size(58, 22)
        Me.btnPerson_DadMamPenColor.TabIndex = 113
        Me.btnPerson_DadMamPenColor.Text = "変更"
        Me.btnPerson_DadMamPenColor.UseVisualStyleBackColor = True
        '
        'lblPerson_SpousePenColor
        '
        Me.lblPerson_SpousePenColor.AutoSize = True
        Me.lblPerson_SpousePenColor.Location = New System.Drawing.Point(12, 86)
        Me.lblPerson_SpousePenColor.Name = "lblPerson_SpousePenColor"
        Me.lblPerson_SpousePenColor.Size = New System.Drawing.Size(101, 12)
        Me.lblPerson_SpousePenColor.TabIndex = 106
        Me.lblPerson_SpousePenColor.Text = "配偶者との線の色"
        '
        'btnPerson_SpousePenColor
        '
        Me.btnPerson_SpousePenColor.Location = New System.Drawing.Point(138, 81)
        Me.btnPerson_SpousePenColor.Name = "btnPerson_SpousePenColor"
        Me.btnPerson_SpousePenColor.Size = New System.Drawing.Size(58, 22)
        Me.btnPerson_SpousePenColor.TabIndex = 107
        Me.btnPerson_SpousePenColor.Text = "変更"
        Me.btnPerson_SpousePenColor.UseVisualStyleBackColor = True
        '
        'lblPerson_BackColor
        '
        Me.lblPerson_BackColor.AutoSize = True
        Me.lblPerson_BackColor.Location = New System.Drawing.Point(12, 14)
        Me.lblPerson_BackColor.Name = "lblPerson_BackColor"
        Me.lblPerson_BackColor.Size = New System.Drawing.Size(77, 12)
        Me.lblPerson_BackColor.TabIndex = 101
        Me.lblPerson_BackColor.Text = "個人の背景色"
        '
        'picPerson
        '
        Me.picPerson.BackColor = System.Drawing.Color.DimGray
        Me.picPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPerson.Location = New System.Drawing.Point(14, 253)
        Me.picPerson.Name = "picPerson"
        Me.picPerson.Size = New System.Drawing.Size(182, 143)
        Me.picPerson.TabIndex = 5
        Me.picPerson.TabStop = False
        '
        'btnPerson_BackColor
        '
        Me.btnPerson_BackColor.Location = New System.Drawing.Point(138, 9)
        Me.btnPerson_BackColor.Name = "btnPerson_BackColor"
        Me.btnPerson_BackColor.Size = New System.Drawing.Size(58, 22)
        Me.btnPerson_BackColor.TabIndex = 102
        Me.btnPerson_BackColor.Text = "変更"
        Me.btnPerson_BackColor.UseVisualStyleBackColor = True
        '
        'TabPerson2
        '
        Me.TabPerson2.Controls.Add(Me.lblDispSize)
        Me.TabPerson2.Controls.Add(Me.cmbDispSize)
        Me.TabPerson2.Controls.Add(Me.lblDefoult)
        Me.TabPerson2.Controls.Add(Me.btnOpenFileDialog)
        Me.TabPerson2.Controls.Add(Me.txtPicPath)
        Me.TabPerson2.Controls.Add(Me.lblPic)
        Me.TabPerson2.Controls.Add(Me.picFace)
        Me.TabPerson2.Location = New System.Drawing.Point(4, 22)
        Me.TabPerson2.Name = "TabPerson2"
        Me.TabPerson2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPerson2.Size = New System.Drawing.Size(575, 403)
        Me.TabPerson2.TabIndex = 2
        Me.TabPerson2.Text = "個人情報２"
        Me.TabPerson2.UseVisualStyleBackColor = True
        '
        'lblDispSize
        '
        Me.lblDispSize.AutoSize = True
        Me.lblDispSize.Location = New System.Drawing.Point(41, 138)
        Me.lblDispSize.Name = "lblDispSize"
        Me.lblDispSize.Size = New System.Drawing.Size(53, 12)
        Me.lblDispSize.TabIndex = 135
        Me.lblDispSize.Text = "表示ｻｲｽﾞ"
        '
        'cmbDispSize
        '
        Me.cmbDispSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispSize.FormattingEnabled = True
        Me.cmbDispSize.Items.AddRange(New Object() {"すべて表示", "名前のみを表示", "名前と写真を表示", "名前と説明を表示"})
        Me.cmbDispSize.Location = New System.Drawing.Point(97, 135)
        Me.cmbDispSize.Name = "cmbDispSize"
        Me.cmbDispSize.Size = New System.Drawing.Size(206, 20)
        Me.cmbDispSize.TabIndex = 136
        '
        'lblDefoult
        '
        Me.lblDefoult.AutoSize = True
        Me.lblDefoult.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDefoult.Location = New System.Drawing.Point(16, 13)
        Me.lblDefoult.Name = "lblDefoult"
        Me.lblDefoult.Size = New System.Drawing.Size(173, 12)
        Me.lblDefoult.TabIndex = 131
        Me.lblDefoult.Text = "新規作成時の設定(デフォルト)"
        '
        'btnOpenFileDialog
        '
        Me.btnOpenFileDialog.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOpenFileDialog.Location = New System.Drawing.Point(318, 29)
        Me.btnOpenFileDialog.Name = "btnOpenFileDialog"
        Me.btnOpenFileDialog.Size = New System.Drawing.Size(25, 19)
        Me.btnOpenFileDialog.TabIndex = 134
        Me.btnOpenFileDialog.Text = "..."
        Me.btnOpenFileDialog.UseVisualStyleBackColor = True
        '
        'txtPicPath
        '
        Me.txtPicPath.Location = New System.Drawing.Point(97, 29)
        Me.txtPicPath.Name = "txtPicPath"
        Me.txtPicPath.Size = New System.Drawing.Size(215, 19)
        Me.txtPicPath.TabIndex = 133
        Me.txtPicPath.Tag = ""
        '
        'lblPic
        '
        Me.lblPic.AutoSize = True
        Me.lblPic.Location = New System.Drawing.Point(40, 32)
        Me.lblPic.Name = "lblPic"
        Me.lblPic.Size = New System.Drawing.Size(41, 12)
        Me.lblPic.TabIndex = 132
        Me.lblPic.Text = "顔写真"
        '
        'picFace
        '
        Me.picFace.BackColor = System.Drawing.Color.Transparent
        Me.picFace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picFace.Location = New System.Drawing.Point(273, 54)
        Me.picFace.Name = "picFace"
        Me.picFace.Size = New System.Drawing.Size(70, 75)
        Me.picFace.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFace.TabIndex = 130
        Me.picFace.TabStop = False
        '
        'TabCT
        '
        Me.TabCT.Controls.Add(Me.lblCT_PersonFormatExp)
        Me.TabCT.Controls.Add(Me.lblCT_PersonFormat)
        Me.TabCT.Controls.Add(Me.cmbCT_PersonFormat)
        Me.TabCT.Location = New System.Drawing.Point(4, 22)
        Me.TabCT.Name = "TabCT"
        Me.TabCT.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCT.Size = New System.Drawing.Size(575, 403)
        Me.TabCT.TabIndex = 3
        Me.TabCT.Text = "年表"
        Me.TabCT.UseVisualStyleBackColor = True
        '
        'lblCT_PersonFormatExp
        '
        Me.lblCT_PersonFormatExp.AutoSize = True
        Me.lblCT_PersonFormatExp.Location = New System.Drawing.Point(155, 40)
        Me.lblCT_PersonFormatExp.Name = "lblCT_PersonFormatExp"
        Me.lblCT_PersonFormatExp.Size = New System.Drawing.Size(41, 12)
        Me.lblCT_PersonFormatExp.TabIndex = 206
        Me.lblCT_PersonFormatExp.Text = "説明："
        '
        'lblCT_PersonFormat
        '
        Me.lblCT_PersonFormat.AutoSize = True
        Me.lblCT_PersonFormat.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCT_PersonFormat.Location = New System.Drawing.Point(20, 20)
        Me.lblCT_PersonFormat.Name = "lblCT_PersonFormat"
        Me.lblCT_PersonFormat.Size = New System.Drawing.Size(113, 12)
        Me.lblCT_PersonFormat.TabIndex = 204
        Me.lblCT_PersonFormat.Text = "個人表現フォーマット"
        '
        'cmbCT_PersonFormat
        '
        Me.cmbCT_PersonFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCT_PersonFormat.FormattingEnabled = True
        Me.cmbCT_PersonFormat.Location = New System.Drawing.Point(139, 17)
        Me.cmbCT_PersonFormat.Name = "cmbCT_PersonFormat"
        Me.cmbCT_PersonFormat.Size = New System.Drawing.Size(248, 20)
        Me.cmbCT_PersonFormat.TabIndex = 205
        '
        'timerDraw
        '
        Me.timerDraw.Interval = 500
        '
        'chkBase_AdjustmentSpac
        '
        Me.chkBase_AdjustmentSpac.AutoSize = True
        Me.chkBase_AdjustmentSpac.Location = New System.Drawing.Point(8, 305)
        Me.chkBase_AdjustmentSpac.Name = "chkBase_AdjustmentSpac"
        Me.chkBase_AdjustmentSpac.Size = New System.Drawing.Size(192, 16)
        Me.chkBase_AdjustmentSpac.TabIndex = 12
        Me.chkBase_AdjustmentSpac.Text = "保存時に余分な余白を調整する"
        Me.chkBase_AdjustmentSpac.UseVisualStyleBackColor = True
        '
        'SettingForm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(586, 468)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "家系図ツールズ　－　設定"
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.TabBase.ResumeLayout(False)
        Me.TabBase.PerformLayout()
        CType(Me.nudBase_AutoSaveInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBase_MainBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPerson.ResumeLayout(False)
        Me.TabPerson.PerformLayout()
        CType(Me.nudPerson_DisplayFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPerson_DadMamPenBold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPerson_SpousePenBold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPerson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPerson2.ResumeLayout(False)
        Me.TabPerson2.PerformLayout()
        CType(Me.picFace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCT.ResumeLayout(False)
        Me.TabCT.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TabBase As System.Windows.Forms.TabPage
    Friend WithEvents TabPerson As System.Windows.Forms.TabPage
    Friend WithEvents lblBase_MainBackColor As System.Windows.Forms.Label
    Friend WithEvents btnBase_MainBackColor As System.Windows.Forms.Button
    Friend WithEvents picBase_MainBackColor As System.Windows.Forms.PictureBox
    Friend WithEvents lblPerson_BackColor As System.Windows.Forms.Label
    Friend WithEvents picPerson As System.Windows.Forms.PictureBox
    Friend WithEvents btnPerson_BackColor As System.Windows.Forms.Button
    Friend WithEvents lblPerson_LineKind As System.Windows.Forms.Label
    Friend WithEvents lblPerson_DadMamPenColor As System.Windows.Forms.Label
    Friend WithEvents btnPerson_DadMamPenColor As System.Windows.Forms.Button
    Friend WithEvents lblPerson_SpousePenColor As System.Windows.Forms.Label
    Friend WithEvents btnPerson_SpousePenColor As System.Windows.Forms.Button
    Friend WithEvents cmbPerson_LineKind As System.Windows.Forms.ComboBox
    Friend WithEvents lblPersonMam As System.Windows.Forms.Label
    Friend WithEvents lblPersonDad As System.Windows.Forms.Label
    Friend WithEvents lblPersonSpouse As System.Windows.Forms.Label
    Friend WithEvents lblPersonMe As System.Windows.Forms.Label
    Friend WithEvents cmbPerson_DadMamPenDashStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblPerson_DadMamPenDashStyle As System.Windows.Forms.Label
    Friend WithEvents nudPerson_DadMamPenBold As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPerson_DadMamPenBold As System.Windows.Forms.Label
    Friend WithEvents cmbPerson_SpousePenDashStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblPerson_SpousePenDashStyle As System.Windows.Forms.Label
    Friend WithEvents nudPerson_SpousePenBold As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPerson_SpousePenBold As System.Windows.Forms.Label
    Friend WithEvents timerDraw As System.Windows.Forms.Timer
    Friend WithEvents lblPerson_Display As System.Windows.Forms.Label
    Friend WithEvents lblPerson_DisplayFontSize As System.Windows.Forms.Label
    Friend WithEvents lblPerson_DisplayItem As System.Windows.Forms.Label
    Friend WithEvents nudPerson_DisplayFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstPerson_DisplayItem As System.Windows.Forms.ListBox
    Friend WithEvents lblPerson_DisplayExp As System.Windows.Forms.Label
    Friend WithEvents chkBase_LinePercent As System.Windows.Forms.CheckBox
    Friend WithEvents nudBase_AutoSaveInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBase_AutoSaveInterval As System.Windows.Forms.Label
    Friend WithEvents lblBase_AutoSaveInterval2 As System.Windows.Forms.Label
    Friend WithEvents chkBase_SnapToGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkBase_DispGrid As System.Windows.Forms.CheckBox
    Friend WithEvents TabPerson2 As System.Windows.Forms.TabPage
    Friend WithEvents btnPerson_Font As System.Windows.Forms.Button
    Friend WithEvents lblPerson_Font As System.Windows.Forms.Label
    Friend WithEvents chkPerson_DisplayNonWaku As System.Windows.Forms.CheckBox
    Friend WithEvents chkBase_AutoSpouse As System.Windows.Forms.CheckBox
    Friend WithEvents chkBase_DrawFloat As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerson_PersonNonWaku As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPerson_DisplayFontName As System.Windows.Forms.ComboBox
    Friend WithEvents lblPerson_DisplayFontName As System.Windows.Forms.Label
    Friend WithEvents TabCT As System.Windows.Forms.TabPage
    Friend WithEvents lblCT_PersonFormatExp As System.Windows.Forms.Label
    Friend WithEvents lblCT_PersonFormat As System.Windows.Forms.Label
    Friend WithEvents cmbCT_PersonFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblDispSize As System.Windows.Forms.Label
    Friend WithEvents cmbDispSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefoult As System.Windows.Forms.Label
    Friend WithEvents btnOpenFileDialog As System.Windows.Forms.Button
    Friend WithEvents txtPicPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPic As System.Windows.Forms.Label
    Friend WithEvents picFace As System.Windows.Forms.PictureBox
    Friend WithEvents lblParson_Frame As System.Windows.Forms.Label
    Friend WithEvents cmbParson_Frame As System.Windows.Forms.ComboBox
    Friend WithEvents chkBase_RelativePath As System.Windows.Forms.CheckBox
    Friend WithEvents chkBase_AdjustmentSpac As System.Windows.Forms.CheckBox
End Class
