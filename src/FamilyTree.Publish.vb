' Handles the family-tree form's mouse, font, selection and frame-resize events, and publishes the
' tree to the web service. Clicks on family and person labels share the bNotMouseUpSelect flag
' with the tree-dragging code, so the mouse-up that ends a drag is not treated as a selection.
' Each accepted click ends with ReDrawFamilyTreeLine. The resize frame records its offset in
' nFrameX and nFrameY while it is dragged, and AdjustmentChangeFrame snaps it to at least the base
' size and the print area on release. Publishing renders the tree to a PNG and deep-copies the
' person, family and relation data. It then replaces the fields the user chose to hide, serializes
' each set to XML, strips hidden and layout lines with AdjustmentPublicFile, and hands a temporary
' folder and an upload URL to the PublicUpdate dialog.
Imports System.IO

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    '*************************************************
    '*　機能　：家系図をクリックされた時にコールされる
    '*　引数　：sender：クリックされたラベル
    '*　戻り値：なし
    '*************************************************
    Private Sub evtFamily_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles evtFamily.MouseUp
        ' The flag is set elsewhere while the tree is dragged with the mouse. When it is True,
        ' this release does no selection, and the reset below runs in every case, so the next
        ' click is handled normally.
        If bNotMouseUpSelect = False Then     'イベント判定（家系図マウス使用中は無効）
            'クリック選択処理
            ClickFamily(sender, True, False, False, False)
            '家系図のラインを引きなおす
            ReDrawFamilyTreeLine()
        End If

        bNotMouseUpSelect = False

    End Sub

    '*************************************************
    '*　機能　：人物がクリックされた時にコールされる
    '*　引数　：sender：クリックされた人物
    '*　戻り値：なし
    '*************************************************
    Private Sub evtPerson_MouseUpAllEvent(ByVal sender As Object) Handles evtPerson.MouseUpAllEvent
        ' Unlike the family handler, this one clears the flag and returns early, so
        ' ReDrawFamilyTreeLine is also skipped for the mouse-up that ends a drag.
        If bNotMouseUpSelect = True Then      'イベント判定（家系図マウス使用中は無効）
            bNotMouseUpSelect = False
            Return
        End If
        'クリック選択処理
        ClickPerson(sender, True, False, False, False)
        '家系図のラインを引きなおす
        ReDrawFamilyTreeLine()
    End Sub

    '*************************************************
    '*　機能　：有料版HPへ遷移
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub mnuPaidURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaidURL.Click
        OpenWithShell(CONST_PAID_URL)        'HPの遷移
    End Sub
    '*************************************************
    '*　機能　：関係性テキストフォントを変更する。
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub btnRelationFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelationFont.Click
        Dim fontDlg As New FontDialog
        Dim nIndex As Integer
        Dim f As Font
        Dim fstyle As FontStyle

        '編集対象インデックス取得
        nIndex = GetChangeRelationIndex(-1)

        'フォントダイアログ表示
        fontDlg.ShowEffects = False
        ' The dialog is seeded from the stored relation font, with its style rebuilt from the
        ' Bold, Italic and Underline flags. Strikeout is not carried over, and with ShowEffects
        ' off the dialog cannot set it either.
        With xRelation(nIndex).Font
            Dim ff As FontStyle = FontStyle.Regular
            If .Bold Then ff = ff Or FontStyle.Bold
            If .Italic Then ff = ff Or FontStyle.Italic
            If .Underline Then ff = ff Or FontStyle.Underline
            fontDlg.Font = New Font(.Name, .Size, ff)
        End With
        If fontDlg.ShowDialog() = DialogResult.OK Then

            'フォント設定反映
            f = fontDlg.Font

            ' Only the three styles the dialog can show are copied into the new font.
            fstyle = FontStyle.Regular
            If f.Bold Then fstyle = fstyle Or FontStyle.Bold
            If f.Italic Then fstyle = fstyle Or FontStyle.Italic
            If f.Underline Then fstyle = fstyle Or FontStyle.Underline

            ' The label font is the chosen size multiplied by the display scale fDrawPer, so 10 pt
            ' at fDrawPer 1.5 gives a 15 pt label. UpdateRelation then runs the shared relation
            ' update for this index.
            objRelation(nIndex).Font = New Font(f.Name, f.Size * fDrawPer, fstyle)

            '関係性共通更新
            UpdateRelation(nIndex)
        End If

    End Sub

    '*************************************************
    '*　機能　：家系図テキストフォントを変更する。
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub btnFamilyFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamilyFont.Click
        Dim fontDlg As New FontDialog
        Dim nIndex As Integer
        Dim f As Font
        Dim fstyle As FontStyle


        '編集対象インデックス取得
        nIndex = GetChangeFamilyIndex(-1)


        'フォントダイアログ表示
        fontDlg.ShowEffects = False
        ' Same seeding as the relation button, but taken from the stored family font of the index
        ' being edited.
        With xFamily(nIndex).Font
            Dim ff As FontStyle = FontStyle.Regular
            If .Bold Then ff = ff Or FontStyle.Bold
            If .Italic Then ff = ff Or FontStyle.Italic
            If .Underline Then ff = ff Or FontStyle.Underline
            fontDlg.Font = New Font(.Name, .Size, ff)
        End With
        If fontDlg.ShowDialog() = DialogResult.OK Then

            'フォント設定反映
            f = fontDlg.Font

            fstyle = FontStyle.Regular
            If f.Bold Then fstyle = fstyle Or FontStyle.Bold
            If f.Italic Then fstyle = fstyle Or FontStyle.Italic
            If f.Underline Then fstyle = fstyle Or FontStyle.Underline

            ' The family label gets the chosen size scaled by fDrawPer before UpdateFamily runs
            ' the shared family update for this index.
            objFamily(nIndex).Font = New Font(f.Name, f.Size * fDrawPer, fstyle)

            '家系図共通更新
            UpdateFamily(nIndex)
        End If


    End Sub
    '*************************************************
    '*　機能　：picMainがクリックされた場合にフォーカスをtabMainに渡す。
    '*          この処理がないとスクロール不能になります。
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub picMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseClick
        tabMain.Focus()
    End Sub

    '*************************************************
    '*　機能　：メインタブをクリックした時にリフレッシュ処理がないと
    '*　　　　　描画に不具合がでる。
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub tabMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabMain.KeyUp
        tabMain.Refresh()
    End Sub

    '*************************************************
    '*　機能　：マウスホイールでのスクロール処理
    '*　　　　　家系図一覧タブをスクロールする
    '*　引数　：
    '*　戻り値：なし
    '*************************************************
    Private Sub tabMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tabMain.MouseWheel

        With tabMain.TabPages(0)
            ' AutoScrollPosition is read back as negative offsets but set with positive ones, so
            ' the signs are flipped. For example, scrolled to Y -200 with a wheel Delta of +120, Y
            ' is set to 200 - 120 = 80, moving the page up by 120 pixels. The horizontal offset is
            ' kept, and only the first tab page scrolls.
            .AutoScrollPosition = New Point(-1 * .AutoScrollPosition.X, -1 * .AutoScrollPosition.Y - e.Delta)
        End With

    End Sub

    ''' <summary>
    ''' Returns focus to tabMain after the page's scrollbar is used, for the same reason as
    ''' picMain_MouseClick.
    ''' </summary>
    Private Sub tabMainPage_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles tabMainPage.Scroll
        tabMain.Focus()
    End Sub


    ''' <summary>
    ''' Context-menu entry that selects every person belonging to the current family.
    ''' </summary>
    Private Sub cmnuSelectFamilyPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSelectFamilyPerson.Click
        SelectFamilyPersons()
    End Sub
    '*************************************************
    '*　機能　：家族に属する人物を選択する
    '*　引数　：なし
    '*　戻り値：なし
    '*************************************************
    Private Sub SelectFamilyPersons()
        Dim sFam As String
        Dim sPer As String()

        ' Does nothing unless a family is current.
        If xNowFamily Is Nothing Then Exit Sub
        '選択状態をクリアする
        ClearSelectBackColor()
        ' FamilyIDs holds person indices separated by commas. For example, "1,3," yields "1", "3"
        ' and "", and the empty entry is skipped. Any index past the upper bound of xPerson is
        ' ignored rather than raising an error.
        sPer = Split(xFamily(xNowFamily.ID).FamilyIDs, ",")
        For Each sFam In sPer
            If Not sFam = "" Then
                If IsNumeric(Val(sFam)) Then
                    If Val(sFam) <= xPerson.Length - 1 Then
                        objPerson(Val(sFam)).MaltiSelectPerson()
                    End If
                End If
            End If
        Next
        ' Persons are only marked one by one through MaltiSelectPerson, after ClearSelectBackColor
        ' removed the previous selection. MultiSelectAll is then called once for the whole set.
        MultiSelectAll()
    End Sub

    ''' <summary>
    ''' Records the grab point within the frame; MouseMove moves the frame by the cursor's distance
    ''' from this point.
    ''' </summary>
    Private Sub picChangeFrame_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChangeFrame.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then      '左クリック
            StartMouseDownX = e.X
            StartMouseDownY = e.Y
        End If
    End Sub

    Private Sub picChangeFrame_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChangeFrame.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then      '左クリック
            ' Moving Left and Top by the cursor's offset from the grab point keeps the same spot
            ' of the frame under the cursor. nFrameX and nFrameY keep the frame position relative
            ' to picMain for AdjustmentChangeFrame.
            sender.Left += e.X - StartMouseDownX
            sender.Top += e.Y - StartMouseDownY
            nFrameX = sender.Left - picMain.Left
            nFrameY = sender.Top - picMain.Top
            ' The timestamp includes tenths of a second, so the tree lines are redrawn at most
            ' once per tenth of a second while dragging instead of on every move event.
            If Not StaticDateTime = Format(Now, "yyyyMMddhhmmssf") Then
                ReDrawFamilyTreeLine()
                StaticDateTime = Format(Now, "yyyyMMddhhmmssf")
            End If
        End If
        ' Runs on every move, whether or not a button is pressed.
        AdjustmentScrollBarForCornerMouse()
    End Sub

    Private Sub picChangeFrame_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChangeFrame.MouseUp
        ' On release the frame is snapped without a forced reset, so the dragged size is kept
        ' unless it is below the minimums.
        AdjustmentChangeFrame(False)
    End Sub
    '*************************************************
    '*　機能　：換算された枠の数をマスに揃える
    '*　引数　：
    '*　　　　：nCompelAdjust      ：強制再調整
    '*　戻り値：なし
    '*************************************************
    Private Sub AdjustmentChangeFrame(Optional ByRef nCompelAdjust As Boolean = False)
        ' The minimum frame is 500 pixels scaled by fDrawPer and rounded to an Integer; fDrawPer
        ' 1.2 gives 600.
        Dim nBaseFame As Integer = 500 * fDrawPer       '初期フレーム
        Dim nPrintWidth As Integer
        Dim nPrintHight As Integer
        Dim sngAdjFloat As Single


        ' A forced adjustment discards the dragged size, so both axes fall back to the minimums
        ' below.
        If nCompelAdjust = True Then
            nFrameX = 0
            nFrameY = 0
        End If
        '初期フレームより小さければ初期フレームを大きさを維持する。
        If nFrameX < nBaseFame Then nFrameX = nBaseFame
        If nFrameY < nBaseFame Then nFrameY = nBaseFame

        '現在の印刷領域を取得
        nPrintWidth = Val(GetPrintDocumentWidth(True, True, -2, 0))
        nPrintHight = Val(GetPrintDocumentHeight(True, True, -2, 0))
        '印刷領域と余白が合わなければそこまで余白を広げる。
        If nFrameX < nPrintWidth Then nFrameX = nPrintWidth
        ' Each axis ends at the largest of the dragged value, the base frame and the current print
        ' extent. With a 500 base, a drag to 300 and a print width of 820, nFrameX ends at 820.
        If nFrameY < nPrintHight Then nFrameY = nPrintHight
        '調整表示
        picChangeFrame.Left = nFrameX + picMain.Left
        ' The frame is placed at the resulting offsets from picMain's corner, so after release it
        ' lies outside the current print area.
        picChangeFrame.Top = nFrameY + picMain.Top
    End Sub

    ''' <summary>
    ''' The context-menu and main-menu entries share AddSpaceLeftUpProc: argument 2 is used for the
    ''' bottom items and 3 for the right ones.
    ''' </summary>
    Private Sub cmnuAddSpaceBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddSpaceBottom.Click
        AddSpaceLeftUpProc(2)
    End Sub

    Private Sub cmnuAddSpaceRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddSpaceRight.Click
        AddSpaceLeftUpProc(3)
    End Sub

    Private Sub mnuAddSpaceBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddSpaceBottom.Click
        AddSpaceLeftUpProc(2)
    End Sub

    Private Sub mnuAddSpaceRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddSpaceRight.Click
        AddSpaceLeftUpProc(3)
    End Sub

    Private Sub cmnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSelectAll.Click
        SelectAll()

    End Sub
    '*************************************************
    '*　機能　：全て選択する
    '*　引数　：    
    '*　戻り値：なし
    '*************************************************
    Private Sub SelectAll()
        Dim sV As Control

        '選択状態をクリアする
        ClearSelectBackColor()

        '人物すべて選択
        If objPerson Is Nothing = False Then
            ' Persons are marked one at a time. Families and relations are collected as
            ' comma-separated lists of their label Tags in sFamilyMultiSelect and
            ' sRelationMultiSelect, so tags 0, 1 and 2 give "0,1,2". MultiSelectAll is then called
            ' once for all three kinds.
            For Each sV In objPerson
                CType(sV, ctrlPerson).MaltiSelectPerson()
            Next
        End If
        '家族すべて選択
        sFamilyMultiSelect = ""
        If objFamily Is Nothing = False Then
            For Each sV In objFamily
                ' A comma goes before every item except the first, so the list has no leading or
                ' trailing comma.
                If sFamilyMultiSelect <> "" Then sFamilyMultiSelect &= ","
                sFamilyMultiSelect = sFamilyMultiSelect & CType(sV, Label).Tag
            Next
        End If
        '関係性すべて選択
        sRelationMultiSelect = ""
        If objRelation Is Nothing = False Then
            For Each sV In objRelation
                If sRelationMultiSelect <> "" Then sRelationMultiSelect &= ","
                sRelationMultiSelect = sRelationMultiSelect & CType(sV, Label).Tag
            Next
        End If

        MultiSelectAll()

    End Sub
    '*****************************************************************************************************************
    '*　機能　：家系図更新処理
    '                            家系図を更新する
    '*　戻り値：なし
    '*****************************************************************************************************************
    Private Sub mnuPublicUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPublicUpdate.Click
        ' The menu item and the toolbar handler both route to PublicUpdate.
        PublicUpdate()
    End Sub
    Private Sub toolPublicUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PublicUpdate()
    End Sub

    '*****************************************************************************************************************
    '*　機能　：家系図更新処理
    '*　戻り値：なし
    '*****************************************************************************************************************
    Private Sub PublicUpdate()

        ' Stops with a message only when all three data arrays are Nothing; any one of them is
        ' enough to continue.
        If xPerson Is Nothing And xFamily Is Nothing And xRelation Is Nothing Then
            MsgBox("公開する情報がありません。", MsgBoxStyle.Critical, "家系図の公開")
            Exit Sub
        End If
        '公開設定画面表示
        Dim PublicMakeFile As New PublicMakeFile
        ' Cancel ends before anything is created. Otherwise the dialog's options are read further
        ' down to decide which fields to hide.
        If PublicMakeFile.ShowDialog(Me) = DialogResult.Cancel Then
            PublicMakeFile.Dispose()
            Exit Sub
        End If
        PublicMakeFile.Dispose()
        '家系図更新処理用フォルダ作成
        If Not Directory.Exists(CONST_UPDATE_DIR) Then
            ' CONST_UPDATE_DIR is a working folder that is deleted recursively after the upload
            ' dialog closes.
            Directory.CreateDirectory(CONST_UPDATE_DIR)
        End If
        tabMain.TabPages(0).AutoScrollPosition = New Point(0, 0)
        '家系図更新処理用ファイル作成
        Dim strPublicFile As String = CONST_UPDATE_DIR & "\" & "UpdateFamilyTree.png"
        Dim nWidth As Integer = GetPrintDocumentWidth(True, True, -1, 0) 'イメージの幅
        Dim nHeight As Integer = GetPrintDocumentHeight(True, True, -1, 0) 'イメージの高さ
        ' Rendering stops only when both extents are zero or negative.
        If nWidth <= 0 And nHeight <= 0 Then
            Exit Sub
        End If
        ' Sizing example: a 100 x 400 tree becomes 150 x 450 after the 50-pixel margin. The width
        ' is then raised to 170 and the height to 480 with the 30-pixel strip. nPicLeft 0 and
        ' nPicTop 450 mark the top-left of a 170 x 30 area at the bottom right.
        nWidth = nWidth + 50
        nHeight = nHeight + 50
        '最低限170を入れる(アプリの最低幅)
        If nWidth <= 170 Then
            nWidth = 170
        End If
        '高さはロゴのためにプラス30する
        nHeight = nHeight + 30
        Dim nPicLeft As Single = nWidth - 170
        Dim nPicTop As Single = nHeight - 30
        Dim bmP As New Bitmap(nWidth, nHeight) 'Bitmapオブジェクトを作成する
        Dim g As Graphics = Graphics.FromImage(bmP) 'ImageオブジェクトのGraphicsオブジェクトを作成する
        ' The bitmap starts white, so any area not covered by the background image or the tree is
        ' white in the PNG.
        g.FillRectangle(Brushes.White, 0, 0, bmP.Width, bmP.Height) 'クリアする
        '背景イメージがある場合はイメージも合わせる
        Dim ImgBackGroud As Image
        ImgBackGroud = getBackGroundImage()
        ' The background image is stretched over the full width but stops 30 pixels above the
        ' bottom, leaving the bottom strip white.
        If Not ImgBackGroud Is Nothing Then
            '背景イメージを描画する
            g.DrawImage(ImgBackGroud, 0, 0, bmP.Width, bmP.Height - 30)
        End If

        '怪しいけど消してはいけないらしい
        PrintPersonFlag = True
        ' All three Print flags are turned on and PrintFamilyID is set to -1 before drawing. They
        ' are form-level fields, so they stay set after this method returns.
        PrintFamilyFlag = True
        PrintRelationFlag = True
        PrintFamilyID = -1
        '描画する
        DrawGraphicsFamilyTree(g, 0, 0, nPicLeft, nPicTop)

        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        ' Saved through a stream, so that the "\" path also works under Mono.
        Using fsPublic As New System.IO.FileStream(strPublicFile, System.IO.FileMode.Create)
            bmP.Save(fsPublic, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The Graphics and the Bitmap are released only after the PNG has been written.
        g.Dispose()
        bmP.Dispose()

        '公開情報用の情報を作成する
        Dim ClonePerson() As clsPerson = Nothing
        Dim CloneFamily() As clsFamily = Nothing
        Dim CloneRelation() As clsRelation = Nothing

        ' The hiding steps below work on the copies filled by DeepCopyPublicClass, not on xPerson,
        ' xFamily or xRelation directly.
        DeepCopyPublicClass(ClonePerson, CloneFamily, CloneRelation)

        '人物情報の保存名の置き換え
        If Not ClonePerson Is Nothing Then

            ' Each hidden text field becomes "@non@" so that AdjustmentPublicFile drops its XML
            ' line. BirthDay gets the fixed date 1111/11/11 and Sex gets -1, which match that
            ' method's BirthDay and Sex filters. The ID fields set to -1 stay in the file.
            For Each v As clsPerson In ClonePerson

                If PublicMakeFile.Person_Name = False Then
                    v.LastName = "@non@"
                    v.FirstName = "@non@"
                End If
                If PublicMakeFile.Person_KanaName = False Then
                    v.LastNameX = "@non@"
                    v.FirstNameX = "@non@"
                End If
                If PublicMakeFile.Person_NickName = False Then
                    v.NickName = "@non@"
                End If
                If PublicMakeFile.Person_PhotoPath = False Then
                    v.PhotoPath = "@non@"
                End If
                If PublicMakeFile.Person_BirthDay = False Then
                    v.BirthDay = "1111/11/11"
                End If
                If PublicMakeFile.Person_DeathDay = False Then
                    v.DeathDay = "@non@"
                End If
                If PublicMakeFile.Person_Blood = False Then
                    v.Blood = "@non@"
                End If
                If PublicMakeFile.Person_Sex = False Then
                    v.Sex = -1
                End If
                If PublicMakeFile.Person_Spouse = False Then
                    v.SpouseID = -1
                End If
                If PublicMakeFile.Person_Dad = False Then
                    v.DadID = -1
                End If
                If PublicMakeFile.Person_Mam = False Then
                    v.MamID = -1
                End If
                If PublicMakeFile.Person_ZipCode = False Then
                    v.ZipCode = "@non@"
                End If
                If PublicMakeFile.Person_Address = False Then
                    v.Address = "@non@"
                End If
                If PublicMakeFile.Person_TelNumber = False Then
                    v.TelNumber = "@non@"
                End If
                If PublicMakeFile.Person_CellphoneNumber = False Then
                    v.CellphoneNumber = "@non@"
                End If
                If PublicMakeFile.Person_Memo = False Then
                    v.Memo = "@non@"
                End If
                If PublicMakeFile.Person_Event = False Then
                    v.EventInfo = Nothing
                End If

            Next

            '人物情報の保存
            strPublicFile = CONST_UPDATE_DIR & "\" & "UpdateFamilyTree.kkz"
            '人物クラスのシリアル化用オブジェクト
            Dim xsPerson As System.Xml.Serialization.XmlSerializer = _
                New System.Xml.Serialization.XmlSerializer(GetType(clsPerson()))
            '書き込むファイルを開く
            Dim swPerson As System.IO.FileStream = New System.IO.FileStream( _
                strPublicFile, System.IO.FileMode.Create)
            'シリアル化し、XMLファイルに保存する
            xsPerson.Serialize(swPerson, ClonePerson)
            '閉じる
            swPerson.Close()
            '必要無さそうだがアプリ側とファイルの整合性を合わせる
            AdjustmentPublicFile(strPublicFile)
        End If

        '家系図情報の保存名の置き換え
        If Not CloneFamily Is Nothing Then

            ' Family copies are hidden the same way, with each field replaced by "@non@" so its
            ' line is dropped later.
            For Each v As clsFamily In CloneFamily

                If PublicMakeFile.Family_Name = False Then
                    v.Name = "@non@"
                End If
                If PublicMakeFile.Family_Memo = False Then
                    v.Memo = "@non@"
                End If
                If PublicMakeFile.Family_PicPath = False Then
                    v.PicturePath = "@non@"
                End If

            Next

            '家系図情報の保存
            strPublicFile = CONST_UPDATE_DIR & "\" & "UpdateFamilyTree.kkzf"
            '家系図クラスのシリアル化用オブジェクト
            Dim xsFamily As System.Xml.Serialization.XmlSerializer = _
                New System.Xml.Serialization.XmlSerializer(GetType(clsFamily()))
            '書き込むファイルを開く
            Dim swFamily As System.IO.FileStream = New System.IO.FileStream( _
                strPublicFile, System.IO.FileMode.Create)
            'シリアル化し、XMLファイルに保存する
            xsFamily.Serialize(swFamily, CloneFamily)
            '閉じる
            swFamily.Close()
            '必要無さそうだがアプリ側とファイルの整合性を合わせる
            AdjustmentPublicFile(strPublicFile)
        End If

        '関係性情報の保存名の置き換え
        If Not xRelation Is Nothing Then

            ' The Relation_DBClick option governs AppPath, so that field is removed when the
            ' option is off.
            For Each v As clsRelation In CloneRelation

                If PublicMakeFile.Relation_Name = False Then
                    v.Name = "@non@"
                End If
                If PublicMakeFile.Relation_Memo = False Then
                    v.Memo = "@non@"
                End If
                If PublicMakeFile.Relation_PicPath = False Then
                    v.PicturePath = "@non@"
                End If
                If PublicMakeFile.Relation_DBClick = False Then
                    v.AppPath = "@non@"
                End If

            Next

            '関係性情報の保存
            strPublicFile = CONST_UPDATE_DIR & "\" & "UpdateFamilyTree.kkzr"
            '関係性クラスのシリアル化用オブジェクト
            Dim xsRelation As System.Xml.Serialization.XmlSerializer = _
                New System.Xml.Serialization.XmlSerializer(GetType(clsRelation()))
            '書き込むファイルを開く
            Dim swRelation As System.IO.FileStream = New System.IO.FileStream( _
                strPublicFile, System.IO.FileMode.Create)
            'シリアル化し、XMLファイルに保存する
            xsRelation.Serialize(swRelation, CloneRelation)
            '閉じる
            swRelation.Close()
            '必要無さそうだがアプリ側とファイルの整合性を合わせる
            AdjustmentPublicFile(strPublicFile)
        End If

        ' blRet records whether a parameter has already been added to the query string.
        Dim blRet As Boolean = False
        Dim strURL As String
        strURL = CONST_PUBLIC_URL & "update/index?"
        ' With a stored number such as "123", the URL ends in "update/index?edit_id=123". An empty
        ' number leaves just "update/index?".
        If Not sPublicNo = "" Then
            strURL &= "edit_id=" & sPublicNo
            blRet = True
        End If
        'ライセンス認証済みの場合引数を渡す
        If Not FreeEdition And License = True Then
            ' The licence parameter is added only for the non-free edition with License set.
            If blRet = True Then strURL &= "&"
            strURL &= "&lic=1"
            blRet = True
        End If

        ' The dialog receives the URL and the folder holding the PNG and the .kkz, .kkzf and .kkzr
        ' files written above.
        Dim frmPublicUpdate As New PublicUpdate(strURL, CONST_UPDATE_DIR)

        frmPublicUpdate.ShowDialog(Me)
        ' A non-empty sUpdateKeizuNo replaces sPublicNo in memory and MakeFormName is called. The
        ' message tells the user that the number is kept with the file only after saving.
        If frmPublicUpdate.sUpdateKeizuNo <> "" Then
            sPublicNo = frmPublicUpdate.sUpdateKeizuNo
            MakeFormName()
            Dim strMsg As String = ""
            strMsg = strMsg & "「" & GetFileNameFromFilePath(NowOpenFile) & "」の家系図Noが更新されました。(" & sPublicNo & ")" & vbCrLf
            strMsg = strMsg & "このファイルと家系図Noを関連付けておきたい場合は、ファイルを保存してください。"
            MsgBox(strMsg, MsgBoxStyle.Information, "家系図Noの更新")
        End If
        frmPublicUpdate.Dispose()

        '家系図更新処理用フォルダ削除
        If Directory.Exists(CONST_UPDATE_DIR) Then
            ' Deletion is recursive, removing every generated file once the dialog has closed.
            Directory.Delete(CONST_UPDATE_DIR, True)
        End If
    End Sub

    Private Sub AdjustmentPublicFile(ByVal FilePath As String)

        ' Rewrites a serialized XML file in place, keeping only lines that contain none of the
        ' markers below. It works line by line, so it relies on each element sitting on its own
        ' line. Removing both the opening and closing lines of a block such as BackClor, together
        ' with its R, G and B lines, drops the whole block.
        Dim strView As String = ""
        Dim strBuf As String = ""
        Dim blFlg As Boolean = False

        Dim rd As New System.IO.StreamReader( _
        FilePath, System.Text.Encoding.UTF8)
        Do While (rd.Peek() <> -1)
            strBuf = rd.ReadLine()
            blFlg = True
            '除外処理（セットしない項目設定)
            If InStr(1, strBuf, "@non@") <> 0 Then blFlg = False                        '除外項目(@non@)
            If InStr(1, strBuf, "<BirthDay>1111-11-11T00:00:00</BirthDay>") <> 0 Then blFlg = False     '除外項目(1111-11-11T00:00:00)
            If InStr(1, strBuf, "<Horizontal>") <> 0 Then blFlg = False                 '除外項目(Horizontal)
            If InStr(1, strBuf, "<HideNickName>") <> 0 Then blFlg = False               '除外項目(HideNickName)
            If InStr(1, strBuf, "<Death>") <> 0 Then blFlg = False                      '除外項目(Death)
            If InStr(1, strBuf, "<HideAge>") <> 0 Then blFlg = False                    '除外項目(HideAge)
            If InStr(1, strBuf, "<UnknownBirthDay>") <> 0 Then blFlg = False            '除外項目(UnknownBirthDay)
            If InStr(1, strBuf, "<Sex>-1</Sex>") <> 0 Then blFlg = False                '除外項目(Sex)
            If InStr(1, strBuf, "<LinePercentSpouse>") <> 0 Then blFlg = False          '除外項目(LinePercentSpouse)
            If InStr(1, strBuf, "<LinePercentDadMam>") <> 0 Then blFlg = False          '除外項目(LinePercentDadMam)
            If InStr(1, strBuf, "<TypeOwn>") <> 0 Then blFlg = False                    '除外項目(TypeOwn)
            If InStr(1, strBuf, "<UpdateDT>") <> 0 Then blFlg = False                   '除外項目(UpdateDT)
            If InStr(1, strBuf, "<Tag>") <> 0 Then blFlg = False                        '除外項目(Tag)
            If InStr(1, strBuf, "<BackClor>") <> 0 Then blFlg = False                   '除外項目(BackClor)
            If InStr(1, strBuf, "</BackClor>") <> 0 Then blFlg = False                  '除外項目(/BackClor)
            If InStr(1, strBuf, "<R>") <> 0 Then blFlg = False                          '除外項目(R)
            If InStr(1, strBuf, "<G>") <> 0 Then blFlg = False                          '除外項目(G)
            If InStr(1, strBuf, "<B>") <> 0 Then blFlg = False                          '除外項目(B)
            If InStr(1, strBuf, "<ForeClor>") <> 0 Then blFlg = False                   '除外項目(ForeClor)
            If InStr(1, strBuf, "</ForeClor>") <> 0 Then blFlg = False                  '除外項目(ForeClor)
            If InStr(1, strBuf, "<Font>") <> 0 Then blFlg = False                       '除外項目(Font)
            If InStr(1, strBuf, "</Font>") <> 0 Then blFlg = False                      '除外項目(Font)
            If InStr(1, strBuf, "<Size>") <> 0 Then blFlg = False                       '除外項目(Size)
            ' The leading spaces limit the match to Name lines indented at least six spaces, so
            ' Name lines at a shallower depth are kept.
            If InStr(1, strBuf, "      <Name>") <> 0 Then blFlg = False                 '除外項目(Name)
            If InStr(1, strBuf, "<Bold>") <> 0 Then blFlg = False                       '除外項目(Bold)
            If InStr(1, strBuf, "<Italic>") <> 0 Then blFlg = False                     '除外項目(Italic)
            ' The pattern has no closing bracket, so it matches any Underline tag form.
            If InStr(1, strBuf, "<Underline") <> 0 Then blFlg = False                   '除外項目(Underline)
            If InStr(1, strBuf, "<FramePen>") <> 0 Then blFlg = False                   '除外項目(FramePen)
            If InStr(1, strBuf, "</FramePen>") <> 0 Then blFlg = False                  '除外項目(/FramePen)
            If InStr(1, strBuf, "<Color>") <> 0 Then blFlg = False                      '除外項目(Color)
            If InStr(1, strBuf, "</Color>") <> 0 Then blFlg = False                     '除外項目(/Color)
            If InStr(1, strBuf, "<Line>") <> 0 Then blFlg = False                       '除外項目(Line)
            If InStr(1, strBuf, "<Vertical>") <> 0 Then blFlg = False                   '除外項目(Vertical)
            If InStr(1, strBuf, "<LinePercentRelation>") <> 0 Then blFlg = False        '除外項目(LinePercentRelation)
            If InStr(1, strBuf, "<Pen>") <> 0 Then blFlg = False                        '除外項目(Pen)
            If InStr(1, strBuf, "</Pen>") <> 0 Then blFlg = False                       '除外項目(Pen)
            If InStr(1, strBuf, "<LineKind>") <> 0 Then blFlg = False                   '除外項目(LineKind)
            If InStr(1, strBuf, "<AppOpt>") <> 0 Then blFlg = False                     '除外項目(AppOpt)
            '--------------------------------------------------------
            If blFlg = True Then
                ' Kept lines are re-joined with CRLF, so the rewritten file always ends with a
                ' line break.
                strView = strView & strBuf & vbCrLf
            End If

        Loop
        'Ｃｌｏｓｅメソッドを呼んで、閉じる
        rd.Close()
        rd = Nothing
        ' The file is overwritten (append False) in UTF-8 only after the reader on the same path
        ' has been closed.
        Dim sw As New System.IO.StreamWriter( _
        FilePath, False, System.Text.Encoding.UTF8)
        sw.Write(strView)
        sw.Close()
        sw = Nothing

    End Sub

    Private Sub mnuPublicOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPublicOpen.Click
        PublicOpen()
    End Sub

    Private Sub PublicOpen()
        Dim strURL As String
        ' The stored number is appended directly; "123" gives "zu/index?zu_no=123".
        strURL = CONST_PUBLIC_URL & "zu/index?zu_no=" & sPublicNo
        OpenWithShell(strURL)        'HPの遷移
    End Sub

    Private Sub mnuPublicWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPublicWeb.Click
        PublicWeb()
    End Sub

    Private Sub toolPublicWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PublicWeb()
    End Sub

    ''' <summary>
    ''' Opens the site's base URL, unlike PublicOpen, which opens the page for one tree number.
    ''' </summary>
    Private Sub PublicWeb()
        OpenWithShell(CONST_PUBLIC_URL)        'HPの遷移
    End Sub

End Class
