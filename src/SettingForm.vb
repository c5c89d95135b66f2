''' <summary>
''' Edits a settings object in place through a dialog. The constructor copies the object's values
''' into the controls, then hides or disables controls according to the free-edition and license
''' flags. Each control handler writes its value straight back into MySetting, and handlers that
''' change the preview call SetSettingOnControl again, so the controls, the face picture and the
''' family-tree sketch are refreshed from the object. Handlers act only while their control is
''' Visible, which stops the assignments made before the form is shown, and any change on hidden
''' controls, from writing back. The sketch is drawn on picPerson with CreateGraphics and repainted
''' by timerDraw, which Load starts and Disposed stops.
''' </summary>
Public Class SettingForm

    '''<summary>
    ''' 線の位置
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure tpPoints
        ''' <summary>
        ''' Any value other than 0 makes ReDrawFamilyTreeLine draw one straight segment instead of
        ''' the three-segment elbow.
        ''' </summary>
        Dim LineKind As Integer             ' 線の種類(0=角線、1=直線)
        ''' <summary>
        ''' ReDrawFamilyTreeLine creates a new pen for each line and disposes it once that line is
        ''' drawn.
        ''' </summary>
        Dim Pen As System.Drawing.Pen      ' ペン
        Dim PointX As Long        ' 始点Ｘ座標
        Dim PointY As Long        ' 始点Ｙ座標
        Dim ToPointX As Long      ' 終点Ｘ座標
        Dim ToPointY As Long      ' 終点Ｙ座標
    End Structure

    ''' <summary>
    ''' The order matters. The controls must exist before the list captions are filled, and the
    ''' captions must exist before SetSettingOnControl selects list items. The edition and license
    ''' rules run last so they can override the loaded auto-save interval.
    ''' </summary>
    Public Sub New(ByVal value As clsSetting, ByVal License As Boolean, ByVal FreeEdition As Boolean)
        InitializeComponent()
        ' The display-item entries get their captions here so that the indices restored from
        ' Person_DispItems land on labelled items.
        InitializeVocabulary()
        MySetting = value
        bLicense = License
        bFreeEdition = FreeEdition
        ' The form is not shown yet, so every handler's Visible check fails and loading the
        ' controls writes nothing back into MySetting.
        SetSettingOnControl()
        ' Both this call and SetLicenseControl can force the auto-save interval to 0. A free
        ' edition hides the controls, and an unlicensed copy only disables them.
        SetFreeEditionControl()
        SetLicenseControl()
    End Sub

    ''' <summary>
    ''' The handlers change this object directly. The caller gets the edited values through this
    ''' same reference, whichever button closes the dialog.
    ''' </summary>
    Public MySetting As clsSetting          '   設定オブジェクト
    Private Word As New clsVocabulary   '   用語集オブジェクト
    Private bLicense As Boolean         '   ライセンスの状態
    Private bFreeEdition As Boolean     '   フリー版の状態

    '''<summary>
    ''' 用語集の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeVocabulary()
        '   個人の情報
        lstPerson_DisplayItem.Items(0) = "1:" & Word.Text(4)
        ' Each caption is its 1-based position plus a vocabulary entry. That position is the
        ' number GetSelectValues writes into Person_DispItems, for example "3:" is stored as 3.
        lstPerson_DisplayItem.Items(1) = "2:" & Word.Text(7)
        lstPerson_DisplayItem.Items(2) = "3:" & Word.Text(10)
        lstPerson_DisplayItem.Items(3) = "4:" & Word.Text(12)
        lstPerson_DisplayItem.Items(4) = "5:" & Word.Text(14)
        lstPerson_DisplayItem.Items(5) = "6:" & Word.Text(19)
        lstPerson_DisplayItem.Items(6) = "7:" & Word.Text(20)
        lstPerson_DisplayItem.Items(7) = "8:" & Word.Text(21)
        lstPerson_DisplayItem.Items(8) = "9:" & Word.Text(22)
        lstPerson_DisplayItem.Items(9) = "10:" & Word.Text(24)
        ' The labels in the preview sketch take their captions from the same vocabulary.
        lblPic.Text = Word.Text(8)
        lblPersonDad.Text = Word.Text(17)
        lblPersonMam.Text = Word.Text(18)
        lblPersonSpouse.Text = Word.Text(16)
    End Sub

    '''<summary>
    ''' オブジェクトに設定されている値をユーザーコントロールに設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSettingOnControl()
        ' The colour handlers and most edit handlers call this method again after each change. It
        ' rereads every value, reloads the face picture, reselects the frame and redraws the
        ' sketch.
        Dim sw As Integer
        Dim strItems() As String
        With MySetting.Base_MainBackColor
            ' RGB packs the three channels into a Win32 colour value, and FromWin32 turns that
            ' back into a Color. Each stored colour reaches a control this way.
            picBase_MainBackColor.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With
        chkBase_LinePercent.Checked = MySetting.Base_LinePercent
        nudBase_AutoSaveInterval.Value = MySetting.Base_AutoSaveInterval
        ' The setting is stored negated, so the checkbox shows the inverse of Base_NotSnapToGrid.
        ' chkBase_SnapToGrid_CheckedChanged negates it again when storing.
        chkBase_SnapToGrid.Checked = Not MySetting.Base_NotSnapToGrid
        chkBase_DispGrid.Checked = MySetting.Base_DispGrid
        chkBase_AutoSpouse.Checked = MySetting.Base_AutoSpouse
        chkBase_DrawFloat.Checked = MySetting.Base_DrawFloat
        chkBase_RelativePath.Checked = MySetting.Base_RelativePath
        chkBase_AdjustmentSpac.Checked = MySetting.Base_AdjustmentSpac

        chkPerson_PersonNonWaku.Checked = MySetting.Person_PersonNonWakuExp

        With MySetting.Person_SpousePen
            nudPerson_SpousePenBold.Value = .Bold
            ' The index of the dash-style entry is stored as the pen's Line value, and
            ' ReDrawFamilyTreeLine assigns the same number to Pen.DashStyle.
            cmbPerson_SpousePenDashStyle.SelectedIndex = .Line
        End With
        With MySetting.Person_DadMamPen
            nudPerson_DadMamPenBold.Value = .Bold
            cmbPerson_DadMamPenDashStyle.SelectedIndex = .Line
        End With
        cmbPerson_LineKind.SelectedIndex = MySetting.Person_LineKind


        With MySetting.Base_MainBackColor
            ' The sketch background uses the main field colour, so the preview matches the main
            ' drawing area.
            picPerson.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With
        With MySetting.Person_BackColor
            lblPersonDad.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
            lblPersonMam.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
            lblPersonMe.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
            lblPersonSpouse.BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With
        ' This draws at once so the sketch shows the new pens and colours. timerDraw keeps
        ' redrawing it afterwards.
        ReDrawFamilyTreeLine()

        txtPicPath.Text = MySetting.Person_DefPicPath
        ' The picture of the last reload is freed once the box has its new one.
        Dim OldPicture As Image = Me.picFace.Image
        ' A non-empty result from Dir means the file exists. Otherwise the preview is cleared.
        If Dir(txtPicPath.Text) <> "" Then
            ' Read through a stream, so that a "\" path also opens under Mono; a file that is not an
            ' image throws as FromFile did.
            Me.picFace.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(txtPicPath.Text)))
        Else
            Me.picFace.Image = Nothing
        End If
        ' The old image is disposed only after the box holds its replacement, so the box never
        ' shows a disposed image.
        If OldPicture IsNot Nothing Then OldPicture.Dispose()
        ' The stored size is used directly as the list index.
        cmbDispSize.SelectedIndex = MySetting.Person_DefDispSize

        '//// 枠のコントロール設定
        Dim strFileName() As String = Nothing
        Dim file As String
        cmbParson_Frame.Items.Clear()
        ' The search uses the frame image directory and lists only files ending in .frame.
        strFileName = System.IO.Directory.GetFiles(CONST_FRAME_IMAGE_DIR, "*.frame")
        For Each file In strFileName
            ' GetFiles returns paths. Taking the file name leaves bare names such as
            ' "a.frame", which is the form Parson_Frame holds.
            file = GetFileNameFromFilePath(file)
            Me.cmbParson_Frame.Items.Add(file)
        Next
        ' This method runs again after most edits. Reselecting the frame raises
        ' cmbParson_Frame_SelectedIndexChanged, which leaves the border and float flags alone
        ' because the frame is the same.
        If cmbParson_Frame.Items.Count > 0 Then
            cmbParson_Frame.Text = MySetting.Parson_Frame
        End If

        ' Person_DispItems holds comma-separated 1-based item numbers, for example "2,5".
        strItems = Split(MySetting.Person_DispItems, ",")
        ' The array is stretched to 11 slots so the fixed loop below can read each index. Slots
        ' past the stored entries are Nothing, which compares equal to "" and is skipped. Entries
        ' past the eleventh are dropped.
        ReDim Preserve strItems(10)
        For sw = 0 To 10
            If strItems(sw) <> "" Then
                ' For "2,5", this selects index 1 and then index 4, since each number is one
                ' higher than its list index.
                lstPerson_DisplayItem.SelectedIndex = Val(strItems(sw)) - 1
            End If
        Next

        nudPerson_DisplayFontSize.Value = MySetting.Person_Font.Size
        chkPerson_DisplayNonWaku.Checked = MySetting.Person_NonWakuExp

        ' Every file in the person-format directory is offered, whatever its extension, and is
        ' listed by its bare name.
        Dim di As New System.IO.DirectoryInfo(CONST_PERSONFORMAT_DIR)
        Me.cmbCT_PersonFormat.Items.Clear()
        Me.cmbCT_PersonFormat.Items.AddRange(di.GetFiles.Select(Function(x) x.Name).ToArray())
        If cmbCT_PersonFormat.Items.Count > 0 Then
            ' Setting Text selects the entry with the stored name. This raises
            ' cmbCT_PersonFormat_SelectedIndexChanged, which shows that format's description once
            ' the form is visible.
            cmbCT_PersonFormat.Text = MySetting.CT_PersonFormat
        End If
    End Sub

    '''<summary>
    ''' ライセンスによるコントロールの制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLicenseControl()
        '   基本コントロール
        lblBase_AutoSaveInterval.Enabled = bLicense
        lblBase_AutoSaveInterval2.Enabled = bLicense
        nudBase_AutoSaveInterval.Enabled = bLicense
        ' The control is disabled and so cannot be changed. The stored interval is cleared as well
        ' so an unlicensed copy never keeps an auto-save interval.
        If bLicense = False Then
            ' The Visible check in nudBase_AutoSaveInterval_ValueChanged fails while the form is
            ' being built, so setting the control does not reach MySetting. The next line stores
            ' the 0 itself.
            nudBase_AutoSaveInterval.Value = 0
            MySetting.Base_AutoSaveInterval = 0
        End If

        '   個人情報１コントロール
        lblPerson_DisplayItem.Enabled = bLicense
        ' Disabling the list stops changes to the display items. The items already stored keep
        ' their selection.
        lstPerson_DisplayItem.Enabled = bLicense
        lblPerson_DisplayExp.Enabled = bLicense
        lblPerson_DisplayFontSize.Enabled = bLicense
        nudPerson_DisplayFontSize.Enabled = bLicense

        '   年表コントロール
        lblCT_PersonFormat.Enabled = bLicense
        ' An unlicensed copy keeps whatever person format is already stored, because the list
        ' cannot be changed.
        cmbCT_PersonFormat.Enabled = bLicense
        lblCT_PersonFormatExp.Enabled = bLicense
    End Sub

    '''<summary>
    ''' フリー版によるコントロールの制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFreeEditionControl()
        '   基本コントロール
        lblBase_AutoSaveInterval.Visible = Not bFreeEdition
        lblBase_AutoSaveInterval2.Visible = Not bFreeEdition
        nudBase_AutoSaveInterval.Visible = Not bFreeEdition
        ' A free edition hides the interval controls. A hidden control fails the handler's Visible
        ' check, so the value is written to MySetting here.
        If bFreeEdition = True Then
            nudBase_AutoSaveInterval.Value = 0
            MySetting.Base_AutoSaveInterval = 0
        End If

        '   個人情報１コントロール
        lblPerson_DisplayItem.Visible = Not bFreeEdition
        ' A hidden list never runs its selection handler, so Person_DispItems keeps its stored
        ' value.
        lstPerson_DisplayItem.Visible = Not bFreeEdition
        lblPerson_DisplayExp.Visible = Not bFreeEdition
        lblPerson_DisplayFontSize.Visible = Not bFreeEdition
        nudPerson_DisplayFontSize.Visible = Not bFreeEdition
    End Sub

    '''<summary>
    ''' 家系図ラインの再描画
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReDrawFamilyTreeLine()
        Dim oSouX As Long   ' 始点Ｘ座標
        Dim oSouY As Long   ' 始点Ｙ座標
        Dim oDesX As Long   ' 終点Ｘ座標
        Dim oDesY As Long   ' 終点Ｙ座標
        Dim oMamX As Long   ' 母親Ｘ座標
        Dim oMamY As Long   ' 母親Ｙ座標
        Dim oMedY As Long   ' 中間Ｙ座標
        Dim lX As Long      ' 左座標
        Dim lY As Long      ' 上座標
        Dim mX As Long      ' 中央Ｘ座標
        Dim mY As Long      ' 中央Ｙ座標

        ' Each point is the centre of a label, measured from the top-left of picPerson, because
        ' the lines are drawn in that box's coordinates. Dividing by 2 gives a Double, and storing
        ' it in a Long rounds it.
        oSouX = lblPersonDad.Left + (lblPersonDad.Width / 2) - picPerson.Left
        oSouY = lblPersonDad.Top + (lblPersonDad.Height / 2) - picPerson.Top
        oMamX = lblPersonMam.Left + (lblPersonMam.Width / 2) - picPerson.Left
        oMamY = lblPersonMam.Top + (lblPersonMam.Height / 2) - picPerson.Top
        oDesX = lblPersonMe.Left + (lblPersonMe.Width / 2) - picPerson.Left
        oDesY = lblPersonMe.Top + (lblPersonMe.Height / 2) - picPerson.Top
        Dim oSppX As Long   ' 配偶者Ｘ座標
        Dim oSppY As Long   ' 配偶者Ｙ座標
        oSppX = lblPersonSpouse.Left + (lblPersonSpouse.Width / 2) - picPerson.Left
        oSppY = lblPersonSpouse.Top + (lblPersonSpouse.Height / 2) - picPerson.Top

        '   ラインを作成
        Dim i As Long = -1
        Dim oPoins(0) As tpPoints
        Dim o As tpPoints

        ' First line: from the father's centre to the mother's, drawn with the spouse pen.
        i += 1 : ReDim Preserve oPoins(i)
        oPoins(i).LineKind = MySetting.Person_LineKind
        With MySetting.Person_SpousePen
            ' The pen width comes from Bold and the colour from the stored RGB channels.
            oPoins(i).Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromWin32(RGB(.Color.R, .Color.G, .Color.B)), .Bold)
            ' The stored index becomes a DashStyle value. Index 5 is Custom, which
            ' OverLoadDrawLine draws as a double line.
            oPoins(i).Pen.DashStyle = .Line
        End With
        oPoins(i).PointX = oSouX
        oPoins(i).PointY = oSouY
        oPoins(i).ToPointX = oMamX
        oPoins(i).ToPointY = oMamY

        ' Second line: from the person's centre to the spouse's, also drawn with the spouse pen.
        i += 1 : ReDim Preserve oPoins(i)
        oPoins(i).LineKind = MySetting.Person_LineKind
        With MySetting.Person_SpousePen
            oPoins(i).Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromWin32(RGB(.Color.R, .Color.G, .Color.B)), .Bold)
            oPoins(i).Pen.DashStyle = .Line
        End With
        oPoins(i).PointX = oDesX
        oPoins(i).PointY = oDesY
        oPoins(i).ToPointX = oSppX
        oPoins(i).ToPointY = oSppY

        ' Third line: from the person up to the midpoint between the parents, drawn with the
        ' parent pen. For a father at (40,20) and a mother at (160,20), it ends at (100,20).
        i += 1 : ReDim Preserve oPoins(i)
        oPoins(i).LineKind = MySetting.Person_LineKind
        With MySetting.Person_DadMamPen
            oPoins(i).Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromWin32(RGB(.Color.R, .Color.G, .Color.B)), .Bold)
            oPoins(i).Pen.DashStyle = .Line
        End With
        oPoins(i).PointX = oDesX
        oPoins(i).PointY = oDesY
        oPoins(i).ToPointX = (oSouX + oMamX) / 2
        oPoins(i).ToPointY = (oSouY + oMamY) / 2

        '   ラインを描画する
        Dim g As Graphics = Me.picPerson.CreateGraphics
        With MySetting.Base_MainBackColor
            ' The sketch is cleared to the main background colour first, so lines from the last
            ' drawing do not remain when pens or colours change.
            g.Clear(System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B)))
        End With
        If i > -1 Then
            For Each o In oPoins
                If o.LineKind = 0 Then
                    '   角線の処理
                    If o.PointX >= o.ToPointX Then
                        lX = o.PointX
                        lY = o.PointY
                        mX = o.ToPointX
                        mY = o.ToPointY
                    Else
                        lX = o.ToPointX
                        lY = o.ToPointY
                        mX = o.PointX
                        mY = o.PointY
                    End If
                    ' The horizontal part runs halfway between the two ends. For ends at (100,20)
                    ' and (40,80), oMedY is 50, and the segments are (100,20)-(100,50),
                    ' (100,50)-(40,50) and (40,50)-(40,80).
                    oMedY = (lY + mY) / 2

                    OverLoadDrawLine(g, o.Pen, lX, lY, lX, oMedY)
                    OverLoadDrawLine(g, o.Pen, lX, oMedY, mX, oMedY)
                    OverLoadDrawLine(g, o.Pen, mX, oMedY, mX, mY)
                Else
                    ' A straight line joins the two points directly, in the order they were
                    ' stored.
                    OverLoadDrawLine(g, o.Pen, o.PointX, o.PointY, o.ToPointX, o.ToPointY)
                End If
                o.Pen.Dispose()
            Next
        End If
        g.Dispose()
    End Sub

    '''<summary>
    ''' 点線を描画する処理
    ''' </summary>
    Private Sub OverLoadDrawLine(ByRef g As Graphics, ByVal xPen As Pen, ByVal FromX As Single, ByVal FromY As Single, ByVal ToX As Single, ByVal ToY As Single)
        ' A Custom pen is drawn three times as wide and split into two strips.
        Dim iDash As Single = 3
        If xPen.DashStyle = Drawing2D.DashStyle.Custom Then
            xPen.DashStyle = Drawing2D.DashStyle.Solid
            xPen.Width = xPen.Width * iDash
            ' The compound array keeps the bands from 0 to 0.4 and from 0.6 to 1 of the widened
            ' stroke. For a width of 2, the stroke becomes 6, and it draws two strips 2.4 wide
            ' with a 1.2 gap between them.
            xPen.CompoundArray = New Single() {0.0F, 0.4F, 0.6F, 1.0F}
            g.DrawLine(xPen, FromX, FromY, ToX, ToY)
            ' Width and DashStyle are put back so the caller's pen looks unchanged after the call.
            xPen.Width = xPen.Width / iDash
            xPen.DashStyle = Drawing2D.DashStyle.Custom
        Else
            g.DrawLine(xPen, FromX, FromY, ToX, ToY)
        End If
    End Sub

    '''<summary>
    ''' ペンの種類を登録するコンボボックスに選択項目を設定する
    ''' </summary>
    ''' <param name="cmb">対象のコンボボックスオブジェクト</param>
    ''' <param name="DashStyle">選択する項目の番号</param>
    ''' <remarks></remarks>
    Private Sub SetPenDashStyle(ByRef cmb As System.Windows.Forms.ComboBox, ByVal DashStyle As Integer)
    End Sub

#Region "基本設定"

    '   ＯＫボタン押下
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Every change is already in MySetting, so the caller learns which button closed the
        ' dialog only from DialogResult.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    '   キャンセルボタン押下
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel does not undo the edits already written into MySetting.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    '   フィールドの背景色の変更
    Private Sub btnBase_MainBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBase_MainBackColor.Click
        ' The dialog opens on the colour shown in the preview box.
        Dim dlg As New ColorDialog
        dlg.Color = picBase_MainBackColor.BackColor
        If dlg.ShowDialog = DialogResult.OK Then
            With MySetting.Base_MainBackColor
                .R = dlg.Color.R
                .B = dlg.Color.B
                .G = dlg.Color.G
            End With
            ' A full refresh repaints both the colour box and the sketch background, since both
            ' use the main colour.
            SetSettingOnControl()
        End If
    End Sub


#End Region

#Region "個人情報１タブ"

    Private Sub SettingForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Stopping the timer here means no later tick tries to draw on the disposed picture box.
        Me.timerDraw.Enabled = False
    End Sub

    Private Sub SettingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting the timer here means the sketch keeps being redrawn as long as the form is
        ' open.
        Me.timerDraw.Enabled = True

        'インストールされているフォントファミリの配列を取得する
        Dim gfc As New System.Drawing.Text.InstalledFontCollection()
        Dim ffArray As FontFamily() = gfc.Families

        'すべてのフォントファミリをComboBoxに追加する
        Dim f As FontFamily
        For Each f In ffArray
            Dim ff As System.Drawing.FontFamily = f
            ' Creating a Font in Regular style throws for a family that lacks that style, so such
            ' families are skipped.
            If ff.IsStyleAvailable(FontStyle.Regular) Then
                Dim fnt As Font = New Font(f, 9.0!, FontStyle.Regular)
                Me.cmbPerson_DisplayFontName.Items.Add(fnt.Name)
                fnt.Dispose()
            End If
        Next

        ' If the stored name is not in the list, the selection is left unchanged.
        Me.cmbPerson_DisplayFontName.SelectedItem = MySetting.Person_Font.Name
    End Sub

    '   タイマー満了
    Private Sub timerDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerDraw.Tick
        ' Each tick redraws the sketch, restoring lines that a repaint of picPerson erased.
        ReDrawFamilyTreeLine()
    End Sub

    '   個人の背景色の変更
    Private Sub btnPerson_BackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerson_BackColor.Click
        Dim dlg As New ColorDialog
        ' The dialog opens on the colour of the person label, which all four preview labels share.
        dlg.Color = lblPersonMe.BackColor
        If dlg.ShowDialog = DialogResult.OK Then
            With MySetting.Person_BackColor
                .R = dlg.Color.R
                .B = dlg.Color.B
                .G = dlg.Color.G
            End With
            ' The refresh sets the new colour on all four preview labels.
            SetSettingOnControl()
        End If
    End Sub

    '   配偶者との線の色の変更
    Private Sub btnPerson_SpousePenColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerson_SpousePenColor.Click
        Dim dlg As New ColorDialog
        With MySetting.Person_SpousePen.Color
            ' The dialog is seeded from the stored spouse-pen colour, because no control shows
            ' that colour.
            dlg.Color = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With

        If dlg.ShowDialog = DialogResult.OK Then
            With MySetting.Person_SpousePen.Color
                .R = dlg.Color.R
                .B = dlg.Color.B
                .G = dlg.Color.G
            End With
            ' The refresh redraws the sketch, so the two spouse lines take the new colour.
            SetSettingOnControl()
        End If
    End Sub

    '   配偶者との線の色の太さの変更
    Private Sub nudPerson_SpousePenBold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPerson_SpousePenBold.ValueChanged
        ' The Visible check keeps the assignment made in SetSettingOnControl before the form is
        ' shown from writing back. Once the form is shown, setting the same value again raises no
        ' event, so the refresh call does not loop.
        If nudPerson_SpousePenBold.Visible = True Then
            MySetting.Person_SpousePen.Bold = Convert.ToInt32(nudPerson_SpousePenBold.Value)
            SetSettingOnControl()
        End If
    End Sub

    '   配偶者との線の色のペンタイプの変更
    Private Sub cmbPerson_SpousePenDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson_SpousePenDashStyle.SelectedIndexChanged
        If cmbPerson_SpousePenDashStyle.Visible = True Then
            ' The list position itself is stored, and ReDrawFamilyTreeLine later uses it as the
            ' DashStyle value.
            MySetting.Person_SpousePen.Line = cmbPerson_SpousePenDashStyle.SelectedIndex
            SetSettingOnControl()
        End If
    End Sub

    '   両親との線の色の変更
    Private Sub btnPerson_DadMamPenColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerson_DadMamPenColor.Click
        Dim dlg As New ColorDialog
        With MySetting.Person_DadMamPen.Color
            ' The dialog is seeded from the stored parent-pen colour, because no control shows
            ' that colour.
            dlg.Color = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With
        If dlg.ShowDialog = DialogResult.OK Then
            With MySetting.Person_DadMamPen.Color
                .R = dlg.Color.R
                .B = dlg.Color.B
                .G = dlg.Color.G
            End With
            SetSettingOnControl()
        End If
    End Sub

    '   両親との線の色の太さの変更
    Private Sub nudPerson_DadMamPenBold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPerson_DadMamPenBold.ValueChanged
        If nudPerson_DadMamPenBold.Visible = True Then
            ' The decimal value of the control is converted to an integer width.
            MySetting.Person_DadMamPen.Bold = Convert.ToInt32(nudPerson_DadMamPenBold.Value)
            SetSettingOnControl()
        End If
    End Sub

    '   両親との線の色のペンタイプの変更
    Private Sub cmbPerson_DadMamPenDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson_DadMamPenDashStyle.SelectedIndexChanged
        If cmbPerson_DadMamPenDashStyle.Visible = True Then
            ' This setting affects only the line from the person to the parents' midpoint.
            MySetting.Person_DadMamPen.Line = cmbPerson_DadMamPenDashStyle.SelectedIndex
            SetSettingOnControl()
        End If
    End Sub

    '   線の形の設定
    Private Sub cmbPerson_LineKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson_LineKind.SelectedIndexChanged
        If cmbPerson_LineKind.Visible = True Then
            ' Index 0 draws elbow lines and any other index draws straight ones, because
            ' ReDrawFamilyTreeLine checks only LineKind = 0.
            MySetting.Person_LineKind = cmbPerson_LineKind.SelectedIndex
            SetSettingOnControl()
        End If
    End Sub

#End Region

#Region "個人情報２タブ"

    '   デフォルトの写真パスの設定
    Private Sub txtPicPath_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPicPath.Validated
        If txtPicPath.Visible = True Then
            ' The path is stored when focus leaves the box, and the refresh reloads the face
            ' preview from it.
            MySetting.Person_DefPicPath = txtPicPath.Text
            SetSettingOnControl()
        End If
    End Sub

    '   デフォルト写真パスの選択ボタン
    Private Sub btnOpenFileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFileDialog.Click
        Try
            Dim fileDlg As New OpenFileDialog
            Dim txt1 As String = txtPicPath.Text
            ' The last piece after "\" is the file name. For "C:\pics\me.jpg" it is "me.jpg", and
            ' the directory worked out below is "C:\pics", which is 14 - 6 - 1 = 7 characters.
            Dim sw() As String = Split(txt1, "\")
            If txt1 = "" Then
                fileDlg.FileName = ""
            Else
                fileDlg.FileName = sw(sw.Length - 1)
            End If
            If txt1 <> "" Then
                Try
                    ' A path without "\" gives a negative length here. Mid then throws, and the
                    ' empty Catch leaves the initial directory unset.
                    fileDlg.InitialDirectory = Mid(txt1, 1, Len(txt1) - Len(sw(sw.Length - 1)) - 1)
                Catch ex As Exception
                End Try
            End If
            'はじめのファイル種類を指定
            fileDlg.Filter = "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
            'ダイアログボックスのタイトルを指定
            fileDlg.Title = "イメージ ファイルの選択"
            'ダイアログボックスを閉じる前に、以前の指定したディレクトリを復元するか
            fileDlg.RestoreDirectory = True

            'ファイル選択ダイアログを表示する
            If fileDlg.ShowDialog() = DialogResult.OK Then
                ' The path is stored before SetSettingOnControl loads the image. If the file is
                ' not an image, FromStream throws, the outer Catch shows the message, and the path
                ' stays stored.
                MySetting.Person_DefPicPath = fileDlg.FileName
                ' The refresh reloads the preview from the newly stored path.
                SetSettingOnControl()
            End If
        Catch ex As Exception
            MsgBox("ファイル形式が違いう可能性があります。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
        End Try
    End Sub

    '   デフォルト表示サイズのコントロール
    Private Sub cmbDispSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDispSize.SelectedIndexChanged
        If cmbDispSize.Visible = True Then
            ' This value is used nowhere in the preview, so no refresh is needed.
            MySetting.Person_DefDispSize = cmbDispSize.SelectedIndex
        End If
    End Sub

    '   個人情報のフォントサイズの設定
    Private Sub nudPerson_DisplayFontSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPerson_DisplayFontSize.ValueChanged
        If nudPerson_DisplayFontSize.Visible = True Then
            ' This changes the size of Person_Font. btnPerson_Font_Click edits a different object,
            ' Person_MainFont.
            MySetting.Person_Font.Size = nudPerson_DisplayFontSize.Value
        End If
    End Sub

    '   個人の表示項目の設定
    Private Sub lstPerson_DisplayItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPerson_DisplayItem.SelectedIndexChanged
        If lstPerson_DisplayItem.Visible = True Then
            ' The whole selection is rebuilt on each change instead of adding or removing a single
            ' number.
            MySetting.Person_DispItems = GetSelectValues()
        End If
    End Sub

    '''<summary>
    ''' 個人情報の表示項目を設定した時に値を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSelectValues() As String
        ' This builds the format SetSettingOnControl reads back. When the first and third items
        ' are selected, the result is "1,3". When nothing is selected, it is "".
        Dim i As Integer
        Dim strRet As String = ""

        For i = 0 To (lstPerson_DisplayItem.Items.Count - 1)
            If lstPerson_DisplayItem.GetSelected(i) Then
                If strRet <> "" Then
                    strRet = strRet & ","
                End If
                ' Items are numbered from 1, so list index i is stored as i + 1.
                strRet = strRet & (i + 1)
            End If
        Next

        Return strRet
    End Function

#End Region

#Region "年表設定"

#End Region

    '   折れ線ラインの割合の使用可否
    Private Sub chkBase_LinePercent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBase_LinePercent.CheckedChanged
        If chkBase_LinePercent.Visible = True Then
            MySetting.Base_LinePercent = chkBase_LinePercent.Checked
        End If
    End Sub

    '   自動保存の秒数
    Private Sub nudBase_AutoSaveInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBase_AutoSaveInterval.ValueChanged
        If nudBase_AutoSaveInterval.Visible = True Then
            ' The decimal value of the control is converted to a whole number of seconds.
            MySetting.Base_AutoSaveInterval = Convert.ToInt32(nudBase_AutoSaveInterval.Value)
        End If
    End Sub

    '   グリッドにスナップ設定
    Private Sub chkBase_SnapToGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBase_SnapToGrid.CheckedChanged
        If chkBase_SnapToGrid.Visible = True Then
            ' The checkbox shows snapping as on, but the setting stores the opposite flag.
            MySetting.Base_NotSnapToGrid = Not chkBase_SnapToGrid.Checked
        End If
    End Sub

    '   起動時にグリッド表示設定
    Private Sub chkBase_DispGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBase_DispGrid.CheckedChanged
        If chkBase_DispGrid.Visible = True Then
            MySetting.Base_DispGrid = chkBase_DispGrid.Checked
        End If
    End Sub

    '   個人表現フォーマットの設定
    Private Sub cmbCT_PersonFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCT_PersonFormat.SelectedIndexChanged
        If cmbCT_PersonFormat.Visible = True Then
            ' FreeFile gives an unused file number for the legacy FileOpen and LineInput calls.
            Dim intFileNum As Integer = FreeFile()
            Try
                FileOpen(intFileNum, CONST_PERSONFORMAT_DIR & "\" & cmbCT_PersonFormat.SelectedItem.ToString, OpenMode.Input)
                ' Only the first line of the file is read, and it is shown as the description. An
                ' empty file leaves the old description but still stores the name.
                Do Until EOF(intFileNum)
                    '   説明を読み込む
                    lblCT_PersonFormatExp.Text = "説明：" & LineInput(intFileNum)
                    Exit Do
                Loop
                FileClose(intFileNum)
                MySetting.CT_PersonFormat = cmbCT_PersonFormat.SelectedItem.ToString
            Catch ex As Exception
                ' A failure to open or read the file returns without storing the format name.
                Return
            End Try
        End If
    End Sub


    '   個人情報のフォントの設定クリック
    Private Sub btnPerson_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerson_Font.Click
        Dim fDlg As New FontDialog
        fDlg.ShowEffects = False
        ' The dialog's starting style is built from the stored Bold and Italic flags by combining
        ' them with Or.
        Dim style As FontStyle = FontStyle.Regular
        With MySetting.Person_MainFont
            If .Bold = True Then
                style = style Or FontStyle.Bold
            End If
            If .Italic = True Then
                style = style Or FontStyle.Italic
            End If
            fDlg.Font = New Font(.Name, .Size, style)
        End With
        If fDlg.ShowDialog() = DialogResult.OK Then
            ' The font is copied back field by field, and only when the dialog returns OK.
            With MySetting.Person_MainFont
                .Size = fDlg.Font.Size
                .Name = fDlg.Font.Name
                .Italic = fDlg.Font.Italic
                .Bold = fDlg.Font.Bold
            End With
        End If
    End Sub

    '   個人情報枠を非表示にする処理
    Private Sub chkPerson_DisplayNonWaku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPerson_DisplayNonWaku.CheckedChanged
        If chkPerson_DisplayNonWaku.Visible = True Then
            ' The handler at 679 can change this flag when a frame is chosen, without updating
            ' this checkbox.
            MySetting.Person_NonWakuExp = chkPerson_DisplayNonWaku.Checked
        End If
    End Sub

    '   配偶者の決定時に相手の配偶者を自動決定するのクリック
    Private Sub chkBase_AutoSpouse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBase_AutoSpouse.CheckedChanged
        If chkBase_AutoSpouse.Visible = True Then
            MySetting.Base_AutoSpouse = chkBase_AutoSpouse.Checked
        End If
    End Sub

    '   追加オブジェクトを浮かして表示するチェック処理
    Private Sub chkBase_DrawFloat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBase_DrawFloat.CheckedChanged
        If chkBase_DrawFloat.Visible = True Then
            MySetting.Base_DrawFloat = chkBase_DrawFloat.Checked
        End If
    End Sub

    '   個人情報枠を非表示にする処理
    Private Sub chkPerson_PersonNonWaku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPerson_PersonNonWaku.CheckedChanged
        If chkPerson_PersonNonWaku.Visible = True Then
            MySetting.Person_PersonNonWakuExp = chkPerson_PersonNonWaku.Checked
        End If
    End Sub

    '   個人情報タイトルのフォントを変更する処理
    Private Sub cmbPerson_DisplayFontName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPerson_DisplayFontName.SelectedIndexChanged
        If cmbPerson_DisplayFontName.Visible = True Then
            ' Only the family name of Person_Font is stored. Its size comes from
            ' nudPerson_DisplayFontSize.
            MySetting.Person_Font.Name = cmbPerson_DisplayFontName.SelectedItem.ToString
        End If
    End Sub

    '   選択した枠を指定する処理
    Private Sub cmbParson_Frame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParson_Frame.SelectedIndexChanged
        ' The check against the stored name skips the reselect done during refresh, and with it
        ' the flag changes below.
        If cmbParson_Frame.Visible = True AndAlso cmbParson_Frame.Text <> MySetting.Parson_Frame Then
            MySetting.Parson_Frame = cmbParson_Frame.Text
            ' Only choosing another frame sets the flags: the default frame turns both no-border
            ' flags off, any other frame turns them on and turns float off. The checkboxes that
            ' show these flags are not updated here.
            If MySetting.Parson_Frame = MySetting.DefalutFrameFileName Then
                MySetting.Person_PersonNonWakuExp = False
                MySetting.Person_NonWakuExp = False
            Else
                MySetting.Person_PersonNonWakuExp = True
                MySetting.Person_NonWakuExp = True
                MySetting.Base_DrawFloat = False
            End If
        End If
    End Sub

    Private Sub chkBase_RelativePath_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBase_RelativePath.CheckedChanged
        If chkBase_RelativePath.Visible = True Then
            ' Val turns the Boolean Checked value into a number before it is stored in the
            ' setting.
            MySetting.Base_RelativePath = Val(Me.chkBase_RelativePath.Checked)
        End If
    End Sub

    Private Sub chkBase_AdjustmentSpac_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBase_AdjustmentSpac.CheckedChanged
        If chkBase_AdjustmentSpac.Visible = True Then
            ' Like the relative-path option, the checked state passes through Val before it is
            ' stored.
            MySetting.Base_AdjustmentSpac = Val(Me.chkBase_AdjustmentSpac.Checked)
        End If
    End Sub
End Class
