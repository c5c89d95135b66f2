' Handles deleting, dragging, hover tooltips and printing for the form's persons, families and
' relations. The edit tab decides which record array a delete compacts, and MakeFamily or
' MakeRelation plus the matching redraw then run over the shortened array. Field edits each call
' the matching Update method at once, and MoveObject shifts every multi-selected person and
' relation together while mirroring their positions into the data arrays relative to picMain.
' Printing runs in order: BeginPrint gathers options into the form-level Print flags and
' PrintFamilyID, PrintPage renders the tree to an off-screen bitmap through
' DrawGraphicsFamilyTree, and that bitmap is stretched onto a single page.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Drawing.Printing

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    '範囲選択された関係オブジェクト

    Private Sub DeleteObject()      'オブジェクトの削除
        ' The tab, not the button pressed, decides what gets deleted; any tab index other than 0,
        ' 1 or 2 deletes nothing.
        Select Case tabEdit.SelectedIndex       '選択の内容が異なるため

            Case 0      '個人情報
                DeletePerson()      'イベントを設定してるためInvoke不要

            Case 1      '家族情報
                DeleteFamily()

            Case 2      '関係情報
                DeleteRelation()

        End Select
    End Sub

    'フォームの移動オブジェクトの移動用に
    Private Sub MoveObject(ByVal lX As Long, ByVal lY As Long)
        Dim ctrFamily As ctrlPerson = Nothing   '家族オブジェクト
        Dim sRelationMultiSelects() As String   'スプリットして使うための臨時の記憶場所
        ' Static keeps the last refresh timestamp across calls, so redraws during a drag happen at
        ' most once per clock second.
        Static sRefreshTime As String           '前回再描画した時刻

        'リレーションの一時クラスへの格納準備
        sRelationMultiSelects = Split(sRelationMultiSelect, ",")

        '個人か複数選択の場合は個人移動をチェックして移動量補正
        Dim lMoveRatio As Integer = 1

        '個人かつグリッドスナップは有効なとき
        If mnuDispGrid.Checked = True And xSetting.Base_NotSnapToGrid = False Then
            ' With the grid shown and snapping on, each step is multiplied by 8, so a one-unit
            ' nudge of lX = -1 becomes -8.
            lMoveRatio = 8          '移動量補正の変化
        End If

        '個人移動スナップ補正
        lX = lX * lMoveRatio
        lY = lY * lMoveRatio

        '移動ができるかチェック
        If 0 > lX Or 0 > lY Then

            '個人の移動チェック
            If Not (objPerson Is Nothing) Then
                ' Bounds are checked only when a delta is negative, and the move is
                ' all-or-nothing: if any selected person would end with Top or Left at 0 or less,
                ' the method returns before anything shifts. Example: Left = 5 with lX = -8 gives
                ' -3, so nothing moves.
                For Each ctrFamily In objPerson
                    If ctrFamily.MultiSelected = True Then
                        If 0 >= ctrFamily.Top + lY Then
                            '移動不可
                            Exit Sub
                        End If
                        If 0 >= ctrFamily.Left + lX Then
                            '移動不可
                            Exit Sub
                        End If
                    End If
                Next
            End If

            'リレーションの移動チェック
            If Not sRelationMultiSelects Is Nothing Then
                ' Relation indices come from the comma-separated sRelationMultiSelect via Val;
                ' empty pieces, such as from a trailing comma, are skipped here and in the move
                ' loop below.
                For Each sWork1 As String In sRelationMultiSelects
                    If sWork1 <> "" Then
                        If 0 >= objRelation(Val(sWork1)).Top + lY Then
                            '移動不可
                            Exit Sub
                        End If
                        If 0 >= objRelation(Val(sWork1)).Left + lX Then
                            '移動不可
                            Exit Sub
                        End If
                    End If
                Next
            End If

        End If

        '個人の場合の移動
        If Not (objPerson Is Nothing) Then
            ' Reached only after every check passed, so persons and relations all shift by the
            ' same lX and lY.
            For Each ctrFamily In objPerson
                If ctrFamily.MultiSelected = True Then

                    '個人オブジェクトの移動
                    ctrFamily.Top = ctrFamily.Top + lY
                    ctrFamily.Left = ctrFamily.Left + lX

                    '位置の記録をする
                    xPerson(ctrFamily.Tag).Y = ctrFamily.Top - picMain.Top
                    ' xPerson is indexed by the control's Tag and stores the position measured
                    ' from picMain's top-left corner, not the raw control position.
                    xPerson(ctrFamily.Tag).X = ctrFamily.Left - picMain.Left
                End If
            Next
        End If

        'リレーションの移動
        If Not (sRelationMultiSelects Is Nothing) Then
            For Each sWork1 As String In sRelationMultiSelects
                If sWork1 <> "" Then

                    '外観に反映してデータも更新する
                    objRelation(Val(sWork1)).Top = objRelation(Val(sWork1)).Top + lY
                    objRelation(Val(sWork1)).Left = objRelation(Val(sWork1)).Left + lX

                    '値を登録する
                    xRelation(Val(sWork1)).Y = objRelation(Val(sWork1)).Top - picMain.Top
                    ' objRelation and xRelation share the index taken from the selection string,
                    ' so each control and its record move as a pair.
                    xRelation(Val(sWork1)).X = objRelation(Val(sWork1)).Left - picMain.Left

                End If
            Next
        End If


        '移動中の再描画負荷軽減
        If sRefreshTime <> Format(Now, "yyyyMMddhhmmss") Then
            ' The timestamp has one-second resolution, so a burst of moves within the same second
            ' moves the controls but repaints tabMain only on the first one.
            Me.tabMain.Refresh()
            sRefreshTime = Format(Now, "yyyyMMddhhmmss")
        End If

    End Sub

    'メニュー「ID削除」に該当するオブジェクトを削除→再表示
    '家族情報を削除
    Private Sub DeleteFamily()
        Dim Ans As MsgBoxResult
        Dim sMsg As String
        Dim iSearch As Integer

        ' Without a current family there is nothing to delete.
        If xNowFamily Is Nothing Then
            Exit Sub
        End If

        sMsg = "'" & xNowFamily.Name & "'を削除しますか？" & vbCrLf
        sMsg = sMsg & "※削除すると以降のID番号がずれます"
        ' Declining returns before any data changes.
        Ans = MsgBox(sMsg, vbInformation + vbYesNo, "家族情報の削除")
        If Ans = MsgBoxResult.No Then
            Exit Sub
        End If

        With xNowFamily

            'データの個数だけ削除されたIDを上書きしていく
            For iSearch = .ID To xFamily.Length - 2
                ' Each later element moves down one slot and its ID is rewritten to its new index,
                ' keeping ID equal to array position. Example: with 5 families and ID 2 deleted,
                ' slots 2 and 3 take the old 3 and 4 as IDs 2 and 3, and the duplicated last slot
                ' is then cut off; deleting the last family skips the loop, and deleting the only
                ' one leaves an empty array.
                xFamily(iSearch) = xFamily(iSearch + 1)
                xFamily(iSearch).ID = iSearch
            Next

            'データの終わりを切り詰める
            ReDim Preserve xFamily(xFamily.Length - 2)

        End With

        '削除は表示・データの削除だけじゃない、データの引き直しが必要
        xNowFamily = Nothing
        ' The current family is cleared before MakeFamily(-1, True) runs, since the deleted record
        ' no longer sits in any slot.
        MakeFamily(-1, True)

        '全体の呼び直し
        bNotUpdateFlag = True
        ' bNotUpdateFlag is held True only while RedrawFamilyForm(Nothing) runs and is reset right
        ' after it.
        xNowFamily = Nothing
        RedrawFamilyForm(Nothing)
        bNotUpdateFlag = False
    End Sub

    'メニュー「ID削除」に該当するオブジェクトを削除→再表示
    '関係情報を削除
    Private Sub DeleteRelation()
        Dim Ans As MsgBoxResult
        Dim sMsg As String
        Dim iSearch As Integer

        If xNowRelation Is Nothing Then
            Exit Sub
        End If

        sMsg = "'" & xNowRelation.Name & "'を削除しますか？" & vbCrLf
        sMsg = sMsg & "※削除すると以降のID番号がずれます"
        Ans = MsgBox(sMsg, vbInformation + vbYesNo, "関係情報の削除")
        If Ans = MsgBoxResult.No Then
            Exit Sub
        End If

        With xNowRelation

            'データの個数だけ削除されたIDを上書きしていく
            For iSearch = .ID To xRelation.Length - 2
                ' Same compaction as DeleteFamily: later relations move down one slot with IDs
                ' renumbered, and the final duplicate is dropped.
                xRelation(iSearch) = xRelation(iSearch + 1)
                xRelation(iSearch).ID = iSearch
            Next

            'データの終わりを切り詰める
            ReDim Preserve xRelation(xRelation.Length - 2)

        End With

        '削除は表示・データの削除だけじゃない、データの引き直しが必要
        xNowRelation = Nothing
        ' MakeRelation(-1, True) works from the compacted xRelation after the current relation has
        ' been dropped.
        MakeRelation(-1, True)

        '全体の呼び直し
        bNotUpdateFlag = True
        xNowRelation = Nothing
        RedrawRelationForm(Nothing)
        bNotUpdateFlag = False
    End Sub

    ''' <summary>
    ''' All three delete buttons share DeleteObject, so which array loses an entry follows tabEdit's
    ''' selected tab.
    ''' </summary>
    Private Sub btnDelPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelPerson.Click

        Call DeleteObject()

    End Sub

    Private Sub btnDelFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelFamily.Click

        Call DeleteObject()

    End Sub

    Private Sub btnDelRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRelation.Click

        Call DeleteObject()

    End Sub

    'ファミリーオブジェクトのダブルクリック(選択者の追加)
    Private Sub evtFamily_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles evtFamily.DoubleClick

        SelectFamilyPersons()

        'ダブルクリックのときは該当情報を強制しない
        bNotMouseUpSelect = True        '関連情報の選択をしないフラグ

    End Sub

    Private Sub evtFamily_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles evtFamily.MouseDown
        '家族オブジェクトの右クリック(選択者の追加)

        If e.Button = MouseButtons.Right Then
            ' The control's Tag holds its family index; only the right button is acted on.
            SelectFamilyObject(sender.Tag)
        End If

    End Sub

    ''' <summary>
    ''' Tag is used directly as the index into xFamily, so it has to stay in step with the array
    ''' after deletions renumber it.
    ''' </summary>
    Private Sub evtFamily_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles evtFamily.MouseHover
        '家族情報にマウスを移動したときに情報表示

        ToolTip.SetToolTip(sender, xFamily(sender.Tag).Memo)

    End Sub

    '個人情報にマウスを移動したときに情報表示
    Private Sub evtPerson_MouseHovweEvent(ByVal sender As Object, ByVal senderObject As Object) Handles evtPerson.MouseHovweEvent
        ' Builds the tooltip as a label line from Word.Text followed by an indented value line,
        ' adding optional fields only when filled in; sender supplies the Tag that indexes
        ' xPerson, while the tooltip is attached to senderObject.
        Dim sWork As String = ""
        ' This local objPerson shadows the form's objPerson collection used by MoveObject, so here
        ' the name means only the hovered person's record.
        Dim objPerson As clsPerson
        Dim iWork As Integer
        Dim objEventInfo As clsEventInfo

        'マウス下側の個人情報を取得する
        objPerson = xPerson(sender.Tag)

        '漢字名と苗字を文字列にする
        sWork &= Word.Text(1) & "：" & vbCrLf & "　　" & objPerson.LastName & " " & objPerson.FirstName & vbCrLf

        '旧字名は存在するときのみ
        If objPerson.LastNameX <> "" Or objPerson.FirstNameX <> "" Then
            sWork &= Word.Text(4) & "：" & vbCrLf & "　　" & objPerson.LastNameX & " " & objPerson.FirstNameX & vbCrLf
        End If

        'ニックネームも存在する場合のみ表示
        If objPerson.NickName <> "" Then
            sWork &= Word.Text(7) & "：" & vbCrLf & "　　" & objPerson.NickName & vbCrLf
        End If

        '誕生日を表示
        sWork &= Word.Text(10) & "：" & vbCrLf & "　　" & Format(objPerson.BirthDay, "yyyy/MM/dd") & vbCrLf

        '故人にチェックされていれば故人表記する
        If objPerson.Death = True Then
            sWork &= Word.Text(12) & "：" & vbCrLf & "　　" & objPerson.DeathDay & vbCrLf
        End If

        ' The age line is always added, taking its text from GetAgeString.
        sWork &= Word.Text(13) & "：" & vbCrLf & "　　" & objPerson.GetAgeString() & vbCrLf

        '血液型をチェック
        '血液型はA,B,AB,O何れかを表示
        Select Case objPerson.Blood
            ' Any other blood value, including empty, adds no line.
            Case "A", "B", "AB", "O"
                sWork &= Word.Text(14) & "：" & vbCrLf & "　　" & objPerson.Blood & vbCrLf
        End Select

        '性別をチェックする
        Select Case objPerson.Sex

                '男か女の二択
            Case 1
                ' Sex values other than 1 and 2 add no sex line.
                sWork &= Word.Text(15) & "：" & vbCrLf & "　　男" & vbCrLf
            Case 2
                sWork &= Word.Text(15) & "：" & vbCrLf & "　　女" & vbCrLf

        End Select

        '配偶者は存在するときのみ
        If objPerson.SpouseID >= 0 Then
            ' SpouseID, DadID and MamID of zero or more are read as indexes into xPerson; a
            ' negative value means no link and the line is omitted.
            sWork &= Word.Text(16) & "：" & vbCrLf & "　　" & xPerson(objPerson.SpouseID).LastName & " " & _
                xPerson(objPerson.SpouseID).FirstName & vbCrLf
        End If

        '父母は存在するときのみ
        If objPerson.DadID >= 0 Then
            sWork &= Word.Text(17) & "：" & vbCrLf & "　　" & xPerson(objPerson.DadID).LastName & " " & _
                xPerson(objPerson.DadID).FirstName & vbCrLf
        End If
        If objPerson.MamID >= 0 Then
            sWork &= Word.Text(18) & "：" & vbCrLf & "　　" & xPerson(objPerson.MamID).LastName & " " & _
                xPerson(objPerson.MamID).FirstName & vbCrLf
        End If

        '住所はどちらかが存在するときのみ
        If objPerson.ZipCode <> "" Or objPerson.Address <> "" Then
            ' Added when either the zip code or the address is set; the zip line keeps its mark
            ' even when only the address exists.
            sWork &= Word.Text(20) & "：" & vbCrLf & "　　〒" & objPerson.ZipCode & vbCrLf & "　　" & objPerson.Address & vbCrLf
        End If

        '電話番号は入力されるときのみ
        If objPerson.TelNumber <> "" Then
            sWork &= Word.Text(21) & "：" & vbCrLf & "　　" & objPerson.TelNumber & vbCrLf
        End If

        '携帯は入力されるときのみ
        If objPerson.CellphoneNumber <> "" Then
            sWork &= Word.Text(22) & "：" & vbCrLf & "　　" & objPerson.CellphoneNumber & vbCrLf
        End If

        '事例の表示
        If objPerson.EventInfo Is Nothing = False Then
            iWork = 0
            sWork &= Word.Text(23) & "：" & vbCrLf
            ' The counter rises before the test, so the fourth event stops the loop: exactly three
            ' events print in full with no etc..., four or more print three followed by etc...
            For Each objEventInfo In objPerson.EventInfo

                'カウンタを進める
                iWork += 1

                '3件を超えれば省略する
                If iWork > 3 Then
                    Exit For
                End If

                sWork &= "　　" & Format(objEventInfo.Day, "yyyy/MM/dd") & " " & objEventInfo.Name & vbCrLf
            Next
            If iWork > 3 Then
                sWork += "　　etc..." & vbCrLf
            End If
        End If

        'メモが入力されるときのみ
        If objPerson.Memo <> "" Then
            ' The memo is appended without the indentation the other values get.
            sWork &= Word.Text(24) & "：" & vbCrLf & objPerson.Memo & vbCrLf
        End If

        '解放
        objPerson = Nothing

        'イベント設定
        ToolTip.SetToolTip(senderObject, sWork)

    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        ' Each person field below calls UpdatePerson(-1) on every change, so the update runs
        ' keystroke by keystroke.
        UpdatePerson(-1)
    End Sub

    Private Sub txtFirstName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub chkPersonVertical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonVertical.CheckedChanged
        UpdatePerson(-1)
    End Sub

    Private Sub chkPersonHideNickName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonHideNickName.CheckedChanged
        UpdatePerson(-1)
    End Sub

    Private Sub chkPersonHideAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonHideAge.CheckedChanged
        '年齢を非表示
        UpdatePerson(-1)
    End Sub

    ''' <summary>
    ''' UpdatePerson runs first so the unknown-birthday flag is stored before GetAgeString
    ''' recomputes the age text; with no current person the age box is left as is.
    ''' </summary>
    Private Sub chkUnknownBirthDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnknownBirthDay.CheckedChanged
        '不明コントロールは更新を処理する
        UpdatePerson(-1)

        '誕生日不明が変わったときは年齢を更新する
        If xNowPerson Is Nothing Then
            Exit Sub
        End If

        'メソッドで取得して値を更新する
        txtAge.Text = xNowPerson.GetAgeString()

    End Sub

    Private Sub txtLastNameX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastNameX.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtFirstNameX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstNameX.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtNickName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNickName.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtZipCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZipCode.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress.TextChanged
        UpdatePerson(-1)

        '住所がない場合は地図を表示しない
        If txtAddress.Text = "" Then
            ' The map button needs both a non-empty address and License to be True.
            btnMap.Enabled = False
        Else
            btnMap.Enabled = License
        End If
    End Sub

    Private Sub txtTelNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTelNumber.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtCellphoneNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCellphoneNumber.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged
        UpdatePerson(-1)
    End Sub

    Private Sub txtFamilyName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFamilyName.TextChanged
        ' Family fields likewise call UpdateFamily(-1) on every change.
        UpdateFamily(-1)
    End Sub

    Private Sub txtFamilyIDs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFamilyIDs.TextChanged
        UpdateFamily(-1)
    End Sub

    Private Sub txtFamilyMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFamilyMemo.TextChanged
        UpdateFamily(-1)
    End Sub

    Private Sub txtRelationName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRelationName.TextChanged
        ' Relation fields likewise call UpdateRelation(-1) on every change.
        UpdateRelation(-1)
    End Sub

    Private Sub chkRelationVertical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRelationVertical.CheckedChanged
        '非表示はただのフラグなので考慮する必要はない

        UpdateRelation(-1)
    End Sub

    Private Sub txtRelationIDs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRelationIDs.TextChanged
        UpdateRelation(-1)
    End Sub

    Private Sub txtArrowIDs1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArrowIDs1.TextChanged
        UpdateRelation(-1)
    End Sub

    Private Sub txtArrowIDs2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArrowIDs2.TextChanged
        UpdateRelation(-1)
    End Sub

    Private Sub txtRelationMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRelationMemo.TextChanged
        UpdateRelation(-1)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel here stops the job before any PrintPage event is raised.
    ''' </summary>
    Private Sub PrintDocument_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        '印刷の画面を変える

        Dim frmPrePrint As PrePrint     '印刷ダイアログ

        'スクロール位置を合わせれば画面の端からではなくちゃんとなる
        Me.tabMain.TabPages(0).AutoScrollPosition = New Point(0, 0)

        '倍率100%にするように通知する
        If toolDrawPer.Text <> "100%" Then
            ' Zoom is forced to 100% before printing, with a notice only when it was set to
            ' something else.
            MsgBox("出力するために表示倍率を元に戻します。", vbInformation, "印刷の前準備")
        End If

        '元に戻す
        toolDrawPer.Text = "100%"

        '印刷設定情報をダイアログで入れる
        frmPrePrint = New PrePrint
        ' The dialog gets the family list and starts from the current display menu checks.
        frmPrePrint.PutList(xFamily)                            '家族情報を候補に入れる
        frmPrePrint.PersonFlag = Me.mnuDispPersonObject.Checked     '個人オブジェクトの初期値
        frmPrePrint.FamilyFlag = Me.mnuDispFamilyObject.Checked     '家族オブジェクトの初期値
        frmPrePrint.RelationFlag = Me.mnuDispRelationObject.Checked '関係オブジェクトの初期値

        ' The dialog is disposed on both paths; anything but OK cancels printing and leaves the
        ' previous Print values untouched.
        If frmPrePrint.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            PrintPersonFlag = frmPrePrint.PersonFlag
            PrintFamilyFlag = frmPrePrint.FamilyFlag
            PrintRelationFlag = frmPrePrint.RelationFlag
            PrintFamilyID = frmPrePrint.PrintFamilyID
            frmPrePrint.Dispose()
        Else
            frmPrePrint.Dispose()

            e.Cancel = True                             'OKじゃない場合はキャンセルする
            Exit Sub
        End If

        ' With all three object kinds turned off there is nothing to draw, so the job is
        ' cancelled.
        If PrintPersonFlag = False And PrintFamilyFlag = False And PrintRelationFlag = False Then

            '何も印刷するものがなければ即時に印刷キャンセル
            e.Cancel = True

        Else

            '指定されたファミリーが存在しなければ印刷キャンセル
            If PrintFamilyID >= 0 Then
                ' A chosen family (ID 0 or more) whose FamilyIDs is blank after trimming cancels
                ' the job; a negative PrintFamilyID skips this test.
                If Trim(xFamily(PrintFamilyID).FamilyIDs) = "" Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' OriginAtMargins puts the page Graphics origin at the margin corner rather than the
            ' printable-area corner.
            PrintDocument.OriginAtMargins = True
            PrintDocument.DocumentName = NowOpenFile

        End If

    End Sub

    ''' <summary>
    ''' Renders the tree to an off-screen bitmap at least as large as the content, saves and reloads
    ''' it, then stretches it onto one page.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        Dim x As Bitmap
        Dim imgBack As Image
        Dim iw As Single                    '画像のWidth
        Dim ih As Single                    '画像のHeight
        Dim prw As Single                   '余裕付きの領域Width
        Dim prh As Single                   '余裕付きの領域Height
        Dim mm As Single                    'prh / prwの補正
        Dim xGraphics As Graphics           'Bitmapのグラフィックス
        Dim src As Image                    'SAVEしたイメージ

        Dim PrintDrawX As Single            '描画範囲左
        Dim PrintDrawY As Single            '描画範囲上
        Dim PrintDrawWidth As Single        '描画範囲横幅
        Dim PrintDrawHeight As Single       '描画範囲高さ


        Try

            If e.PageSettings.Landscape = True Then
                ' Width and height are swapped for landscape, and the X and Y offsets are
                ' subtracted from them.
                prw = PrintableArea(e.PageSettings).Height - PrintableArea(e.PageSettings).Y        '余裕幅
                prh = PrintableArea(e.PageSettings).Width - PrintableArea(e.PageSettings).X         '余裕高
            Else
                prw = PrintableArea(e.PageSettings).Width - PrintableArea(e.PageSettings).X         '余裕幅
                prh = PrintableArea(e.PageSettings).Height - PrintableArea(e.PageSettings).Y        '余裕高
            End If

            ' mm is the area's height-to-width ratio, used to grow the bitmap while keeping the
            ' page's shape.
            mm = prh / prw

            ' PrintDrawX and PrintDrawY go to these size helpers and are then used as the drawing
            ' offset for DrawGraphicsFamilyTree, before being reassigned below as page
            ' coordinates.
            iw = GetPrintDocumentWidth(PrintPersonFlag, PrintRelationFlag, PrintFamilyID, PrintDrawX)
            ih = GetPrintDocumentHeight(PrintPersonFlag, PrintRelationFlag, PrintFamilyID, PrintDrawY)

            '倍率のために領域の縮小
            If prw >= iw And prh >= ih Then
                '全て収まるため何もなし

            ElseIf prw >= iw And prh < ih Then
                '横も縦も修正
                prw = ih * (1 / mm)
                ' When content is larger, the area grows to cover it at ratio mm. Example: area
                ' 800 x 1100 (mm 1.375) and content 1000 x 900 take the next branch, giving 1000 x
                ' 1375.
                prh = ih
            ElseIf prw < iw And prh >= ih Then
                '横も縦も修正
                prw = iw
                prh = iw * mm
            Else
                '比率を保ったまま
                If iw * mm > ih Then
                    ' Both too big: the larger demand wins. With area 800 x 1100 and content 1200
                    ' x 2000, 1200 x 1.375 = 1650 is under 2000, so height decides: about 1454.5 x
                    ' 2000.
                    prw = iw
                    prh = iw * mm
                Else
                    prw = ih * (1 / mm)
                    prh = ih
                End If
            End If

            '最低限大きさをあげる
            prw = prw * 1.05
            ' A 5% margin is added and CInt rounds to whole pixels: 1000 x 1375 becomes 1050 x
            ' 1443.75, then a 1050 x 1444 bitmap.
            prh = prh * 1.05

            x = New Bitmap(CInt(prw), CInt(prh))                                                '描画元の設定＝Bitmapにお絵かき
            xGraphics = Graphics.FromImage(x)                                       '作成した仮想Bitmapのグラフィックスを抽出

            xGraphics.SmoothingMode = SmoothingMode.HighQuality
            xGraphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

            '余白を白くする
            Call xGraphics.FillRectangle(Brushes.White, 0, 0, x.Width, x.Height)

            '背景を設定する
            imgBack = getBackGroundImage()
            ' The background image, when one is returned, goes at the top-left at nFrameX by
            ' nFrameY, after the white fill and before the tree.
            If imgBack Is Nothing = False Then Call xGraphics.DrawImage(imgBack, 0, 0, nFrameX, nFrameY)

            '描画
            Call Me.DrawGraphicsFamilyTree(xGraphics, PrintDrawX, PrintDrawY)
            xGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic

            'Dispose
            xGraphics.Dispose()

            ' The bitmap passes through the file at CONST_PRING_IMAGE and is read back with
            ' Image.FromFile, which keeps that file open until src is disposed after drawing.
            Call x.Save(basConst.CONST_PRING_IMAGE, Imaging.ImageFormat.Bmp)
            x.Dispose()
            src = System.Drawing.Image.FromFile(basConst.CONST_PRING_IMAGE)

            '印字領域と描画範囲
            With e.PageSettings
                If .Landscape = True Then
                    PrintDrawX = PrintableArea(e.PageSettings).Y
                    PrintDrawY = PrintableArea(e.PageSettings).X
                    ' The target box is the printable area minus margins, swapped for landscape as
                    ' above, and the image is stretched to fill it.
                    PrintDrawWidth = PrintableArea(e.PageSettings).Height - .Margins.Top - .Margins.Bottom
                    PrintDrawHeight = PrintableArea(e.PageSettings).Width - .Margins.Left - .Margins.Right
                Else
                    PrintDrawX = PrintableArea(e.PageSettings).X
                    PrintDrawY = PrintableArea(e.PageSettings).Y
                    PrintDrawWidth = PrintableArea(e.PageSettings).Width - .Margins.Left - .Margins.Right
                    PrintDrawHeight = PrintableArea(e.PageSettings).Height - .Margins.Top - .Margins.Bottom
                End If
            End With

            'グラフィックス設定
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic

            If src Is Nothing = False Then
                e.Graphics.DrawImage(src, PrintDrawX, PrintDrawY, PrintDrawWidth, PrintDrawHeight)
                src.Dispose()
            End If

            ' Only one page is produced; the whole tree is scaled onto it.
            e.HasMorePages = False

        Catch ex As Exception
            ' Any failure in rendering, saving or loading ends in this message and the exception
            ' is not rethrown.
            MsgBox("印刷に失敗しました。", vbCritical, "印刷エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Draws a title or credit, then floating objects, connection lines and persons onto g, offset
    ''' by DispStartLeft and DispStartTop, with the form-level Print flags choosing what appears.
    ''' </summary>
    Private Sub DrawGraphicsFamilyTree(ByRef g As Graphics, _
            Optional ByVal DispStartLeft As Single = 0, _
            Optional ByVal DispStartTop As Single = 0, _
            Optional ByVal DrawPublicLeft As Single = -1, _
            Optional ByVal DrawPublicTop As Single = -1)
        Dim lCntMaxLine As Long
        Dim xDrawPoints() As tpPoints
        Dim sWork As String
        Dim sTitle As String

        'タイトル
        If DrawPublicLeft = -1 And DrawPublicTop = -1 Then

            '印刷のタイトルとして家系図情報またはファミリー名称を入れる
            sWork = tabMain.TabPages(0).Text
            ' The title is drawn only when both credit coordinates keep their -1 defaults, as in
            ' PrintPage; a family chosen for printing appends its name.
            If PrintFamilyID >= 0 Then
                sWork = sWork & "　－　" & xFamily(PrintFamilyID).Name
            End If

            '印刷のタイトル
            g.DrawString(sWork, tabMain.TabPages(0).Font, Brushes.Black, 2, 2)
        End If

        '権利は紙上印刷をする
        If DrawPublicLeft > -1 And DrawPublicTop > -1 Then

            '著作権
            sTitle = "この図は[家系図ツールズ]で"
            ' The credit is drawn only when both coordinates are above -1, so one call draws the
            ' title or the credit, never both; picPR goes 125 right and 12 down from the text at
            ' 35 x 15.
            sTitle = sTitle & vbCrLf & "作成されました"
            g.DrawString(sTitle, tabMain.TabPages(0).Font, Brushes.Gray, DrawPublicLeft, DrawPublicTop)
            g.DrawImage(picPR.Image, DrawPublicLeft + 125, DrawPublicTop + 12, 35, 15)

        End If

        'オブジェクトの中で最大値の行数を調べる
        lCntMaxLine = -1
        ' xDrawPoints and lCntMaxLine are reset before GetDrawPoints fills them, and the same pair
        ' then feeds DrawLinePoints.
        xDrawPoints = Nothing
        Call GetDrawPoints(xDrawPoints, lCntMaxLine, True, _
                    PrintPersonFlag, PrintFamilyFlag, PrintRelationFlag, PrintFamilyID, 1)

        ' Lines are drawn after the floating objects and before the persons, so persons are
        ' painted over line ends.
        DrawFloatObject(g, True, _
                    PrintPersonFlag, PrintFamilyFlag, PrintRelationFlag, PrintFamilyID, DispStartLeft, DispStartTop)

        'ライン描画
        DrawLinePoints(g, xDrawPoints, lCntMaxLine, False, DispStartLeft, DispStartTop)

        '色の戻し
        ClearSelectBackColor()

        'オブジェクトの再描画
        DrawPersonPrint(g, PrintPersonFlag, PrintFamilyFlag, PrintRelationFlag, PrintFamilyID, DispStartLeft, DispStartTop)

    End Sub

End Class
