' Handles the mouse, keyboard and edit-panel events for relation labels on the family tree form:
' selecting, multi-selecting, dragging, grid snapping, recoloring and double-click actions.
' Multi-selection lives in comma-separated ID strings (sRelationMultiSelect, sFamilyMultiSelect)
' plus a MultiSelected flag on each person control. ClickRelation edits the relation string, and
' MultiSelectFlag reads all three through MultiSelectingCount to decide whether the highlight
' color is painted. Selecting a relation loads it into xNowRelation and fills the edit tab while
' bNotUpdateFlag is set, so GetChangeRelationIndex returns -1 during that fill. The drag handlers
' keep the label, its marker picture and the stored X/Y in xRelation in step, then redraw the
' lines.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 関連をクリックした時の処理
    ''' </summary>
    ''' <param name="sender">イベントを発生させたコントロールへの参照</param>
    ''' <param name="MuseUpEvent">マウスアップイベントからの呼び出し(クリック抑制のため)</param>
    ''' <param name="ClickEvent">クリックイベントから(マルチセレクト用)</param>
    ''' <remarks></remarks>
    Private Sub ClickRelation(ByVal sender As Object, Optional ByVal MuseUpEvent As Boolean = False, Optional ByVal ClickEvent As Boolean = False, Optional ByVal CompelSelect As Boolean = False, Optional ByVal CompelShiftKey As Boolean = False)

        'すべての関連のリセット...色を戻す
        ClearSelectBackColor()

        'Shiftキーの状態を見てマルチ選択状態にするかを分岐する
        Dim bShift As Boolean = False
        ' ModifierKeys is compared whole, so only Shift alone or Ctrl alone count; Shift+Ctrl
        ' together is a different value and matches neither case.
        Select Case Control.ModifierKeys
            Case Keys.Shift, Keys.Control
                bShift = True
        End Select

        'Shiftキー状態強制
        If CompelShiftKey = True Then bShift = True

        'マルチ選択
        If bShift Then
            ' Membership is tested on the list wrapped in commas so IDs match whole: with list
            ' "3,15", tag "5" searches ",5," in ",3,15," and finds nothing, while a plain search
            ' would hit inside "15".
            If ClickEvent = True Then
                Dim nPos As Integer = InStr("," & sRelationMultiSelect & ",", "," & sender.Tag & ",")
                ' CompelSelect only stops the toggle from removing an entry that is already
                ' listed; it never adds a duplicate, because the append is still guarded by nPos =
                ' 0.
                If nPos = 0 Or CompelSelect = True Then
                    If nPos = 0 Then
                        '追加
                        If Not sRelationMultiSelect = "" Then
                            sRelationMultiSelect &= ","
                        End If
                        sRelationMultiSelect &= sender.Tag
                    End If
                ElseIf InStr(sRelationMultiSelect, ",") > 0 Then
                    '解除
                    Dim sTmp As String = Replace("," & sRelationMultiSelect & ",", "," & sender.Tag & ",", ",")
                    ' Removal example: list "3,5,7" minus tag 5 becomes ",3,5,7," then ",3,7,",
                    ' and Mid strips the outer commas to give "3,7". A list with no comma is a
                    ' single entry and is handled by the next branch instead.
                    sRelationMultiSelect = Mid(sTmp, 2, Len(sTmp) - 2)
                ElseIf sRelationMultiSelect = sender.Tag Then
                    sRelationMultiSelect = ""
                End If
            End If
        Else
            '非マルチ選択
            If InStr("," & sRelationMultiSelect & ",", "," & sender.Tag & ",") = 0 Or MuseUpEvent = True Then
                'マルチ選択をクリア
                ClearMultiSelectAll()
                ' Without Shift/Ctrl, pressing on a relation that is already in the
                ' multi-selection keeps the group so it can be dragged together; a mouse-up
                ' (MuseUpEvent) always collapses the selection to this one relation.
                sRelationMultiSelect = sender.Tag
            Else
                'この場合はマルチ選択をする条件がそろえばマルチ選択
            End If
        End If

        '関連情報を選択
        SelectRelationObject(sender.Tag)

        'すべてマルチセレクトを再描画
        MultiSelectAll()

        ' Focus goes to tabMain so that tabMain_KeyDown receives the Delete and arrow keys for the
        ' selected objects.
        tabMain.Focus()
    End Sub

    ''' <summary>
    ''' すべての選択されている関連の選択色をやめる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearSelectRelationBackColor()

        ' Each label's back color is reset from the colour stored in its xRelation entry. RGB
        ' packs R + G*256 + B*65536, the Win32 COLORREF layout that FromWin32 decodes.
        If xRelation Is Nothing = False Then
            For Each Rs As clsRelation In xRelation
                Dim xColor As clsRGB = xRelation(Rs.ID).BackClor
                objRelation(Rs.ID).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(xColor.R, xColor.G, xColor.B))
                xColor = Nothing
            Next
        End If
    End Sub


    ''' <summary>
    ''' すべての選択されている家族の選択色をやめる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearSelectFamilyBackColor()

        ' Same reset as for relations, applied to the family labels from their stored clsRGB back
        ' colors.
        If xFamily Is Nothing = False Then
            For Each x As clsFamily In xFamily
                Dim xColor As clsRGB = xFamily(x.ID).BackClor
                objFamily(x.ID).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(xColor.R, xColor.G, xColor.B))
                xColor = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' すべてのマルチ選択されている関連人物を再描画
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiSelectAllRelational()
        Dim sTmp() As String
        ' Nothing is painted when the list is empty or when MultiSelectFlag reports that the
        ' selection is really a single object.
        If sRelationMultiSelect = "" Then Exit Sub
        If MultiSelectFlag() = False Then Exit Sub

        sTmp = Split(sRelationMultiSelect, ",")
        If Not sTmp Is Nothing Then
            For Each s As String In sTmp
                ' Val turns each ID string into the index of objRelation; the IDs written by
                ' ClickRelation come from the labels' Tag values.
                objRelation(Val(s)).BackColor = CONST_MULTI_SELECT_BCOLOR
            Next
        End If
    End Sub

    ''' <summary>
    ''' すべてのマルチ選択されている家族を再描画
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiSelectAllFamily()
        Dim sTmp() As String
        If sFamilyMultiSelect = "" Then Exit Sub
        If MultiSelectFlag() = False Then Exit Sub

        sTmp = Split(sFamilyMultiSelect, ",")
        If Not sTmp Is Nothing Then
            For Each s As String In sTmp
                ' Family counterpart of MultiSelectAllRelational, driven by sFamilyMultiSelect.
                objFamily(Val(s)).BackColor = CONST_MULTI_SELECT_BCOLOR
            Next
        End If

    End Sub

    ''' <summary>
    ''' 現在のマルチ選択状態から、マルチ選択扱いかを返します。
    ''' </summary>
    ''' <returns>Trueマルチ選択扱い、Falseマルチ選択扱いでない</returns>
    ''' <remarks>マルチ選択のコードの処理を楽にするためにマルチ選択中かを返す(マルチ選択対象１つの場合、それでも選択する)</remarks>
    Private Function MultiSelectFlag() As Boolean
        Dim MSC As Integer
        '初期化
        MultiSelectFlag = False
        'マルチ選択カウント
        MSC = MultiSelectingCount()
        ' Zero selected objects means no multi-selection. A count of exactly 1 is also treated as
        ' single when EqualOneSelectObject agrees. Because And does not short-circuit,
        ' EqualOneSelectObject is called whenever the count is positive.
        If MSC <= 0 Then
            Exit Function
        ElseIf MSC = 1 And EqualOneSelectObject() Then
            'マルチセレクトカウントは1だがオブジェクト一個なので一つを示す
        Else
            MultiSelectFlag = True
        End If

    End Function

    ''' <summary>
    ''' マルチセレクトの数を取得
    ''' </summary>
    ''' <returns>マルチセレクトの数</returns>
    ''' <remarks></remarks>
    Private Function MultiSelectingCount() As Integer
        ' Total = person controls flagged MultiSelected + entries in the family list + entries in
        ' the relation list. For example, 2 flagged persons, "4" and "1,6" give 2 + 1 + 2 = 5.
        MultiSelectingCount = 0
        If objPerson Is Nothing = False Then
            For Each p As ctrlPerson In objPerson
                If p.MultiSelected = True Then
                    MultiSelectingCount += 1
                End If
            Next
        End If
        ' The empty-string check is needed because Split on "" still returns one (empty) element,
        ' which would otherwise be counted as a selection.
        If sFamilyMultiSelect <> "" Then
            Dim sTmp() As String = Split(sFamilyMultiSelect, ",")
            If sTmp Is Nothing = False Then
                MultiSelectingCount += sTmp.Length
            End If
        End If

        If sRelationMultiSelect <> "" Then
            Dim sTmp() As String = Split(sRelationMultiSelect, ",")
            If sTmp Is Nothing = False Then
                MultiSelectingCount += sTmp.Length
            End If
        End If

    End Function

    ''' <summary>
    ''' ID is a relation Tag value and indexes both xRelation and objRelation. Tab index 2 is the
    ''' relation page of tabEdit.
    ''' </summary>
    Private Sub SelectRelationObject(ByVal ID As String)

        '関連タブへ移動
        tabEdit.SelectedIndex = 2

        '情報成形
        xNowRelation = xRelation(ID)

        '描画
        bNotUpdateFlag = True
        ' bNotUpdateFlag stays True only while the form is filled, so change events raised by the
        ' controls being set make GetChangeRelationIndex return -1 instead of writing back to the
        ' relation.
        RedrawRelationForm(xNowRelation)
        bNotUpdateFlag = False

        '関連ラベルへ移動
        objRelation(ID).Select()

    End Sub

    Private Sub txtRelationName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationName.GotFocus
        ' "新規関係" is the placeholder name; it is cleared on focus so typing replaces it, and the
        ' text color is set to normal black.
        If txtRelationName.Text = "新規関係" Then
            txtRelationName.Text = ""
        End If
        txtRelationName.ForeColor = Color.Black
    End Sub

    Private Sub txtRelationName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationName.Validated
        ' Every edit field commits through UpdateRelation(-1) once it validates; -1 is also the
        ' value GetChangeRelationIndex takes to mean "use xNowRelation".
        UpdateRelation(-1)
    End Sub

    Private Sub txtRelationIDs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationIDs.Validated
        UpdateRelation(-1)
    End Sub

    Private Sub txtArrowIDs1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArrowIDs1.Validated
        UpdateRelation(-1)
    End Sub

    Private Sub txtArrowIDs2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArrowIDs2.Validated
        UpdateRelation(-1)
    End Sub

    Private Sub txtRelationMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationMemo.Validated
        UpdateRelation(-1)
    End Sub

    ''' <summary>
    ''' Numeric and combo changes commit immediately on each change rather than on validation.
    ''' </summary>
    Private Sub nudRelationPenBold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRelationPenBold.ValueChanged
        UpdateRelation(-1)
    End Sub

    Private Sub cmbRelationPenDashStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelationPenDashStyle.SelectedIndexChanged
        UpdateRelation(-1)
    End Sub

    Private Sub cmbRelationLineKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelationLineKind.SelectedIndexChanged
        UpdateRelation(-1)
        ' The line-kind change also refills the relation form from xNowRelation after the update.
        RedrawRelationForm(xNowRelation)
    End Sub

    Private Sub nudLinePercentRelation_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLinePercentRelation.ValueChanged
        UpdateRelation(-1)
    End Sub

    Private Sub btnRelationBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelationBackColor.Click
        Dim ColorDialog As New ColorDialog

        '色選択デフォルト
        Dim xColor As clsRGB = xNowRelation.BackClor
        ' The dialog opens on the relation's current back color, converted from the stored clsRGB
        ' the same way the labels are painted.
        ColorDialog.Color = System.Drawing.ColorTranslator.FromWin32(RGB(xColor.R, xColor.G, xColor.B))
        xColor = Nothing

        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim N As Integer

            ' The index comes from GetChangeRelationIndex, so it is xNowRelation's ID unless the
            ' form is being filled.
            N = GetChangeRelationIndex()

            '変更
            With xRelation(N).BackClor
                .R = ColorDialog.Color.R
                .B = ColorDialog.Color.B
                .G = ColorDialog.Color.G
            End With

            '再描画
            MakeRelation(N, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when there is no current relation or while bNotUpdateFlag is set. Otherwise it
    ''' returns InUpdateID, or xNowRelation.ID when InUpdateID is -1. Example: with current ID 4,
    ''' calling with no argument gives 4 and calling with 7 gives 7.
    ''' </summary>
    Private Function GetChangeRelationIndex(Optional ByVal InUpdateID As Integer = -1) As Integer
        Dim IsUpdate As Boolean
        GetChangeRelationIndex = -1

        IsUpdate = False
        If xNowRelation Is Nothing = False Then
            If bNotUpdateFlag = False Then
                IsUpdate = True
            End If
        End If

        If IsUpdate = False Then Exit Function

        Dim N As Integer
        If InUpdateID = -1 Then
            N = xNowRelation.ID
        Else
            N = InUpdateID
        End If

        GetChangeRelationIndex = N
    End Function

    Private Sub btnRelationForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelationForeColor.Click
        Dim ColorDialog As New ColorDialog

        '色選択デフォルト
        Dim xColor As clsRGB = xNowRelation.ForeClor
        ' Same flow as the back-color button, applied to the relation's ForeClor.
        ColorDialog.Color = System.Drawing.ColorTranslator.FromWin32(RGB(xColor.R, xColor.G, xColor.B))
        xColor = Nothing

        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim N As Integer

            N = GetChangeRelationIndex()

            '変更
            With xRelation(N).ForeClor
                .R = ColorDialog.Color.R
                .B = ColorDialog.Color.B
                .G = ColorDialog.Color.G
            End With

            '再描画
            MakeRelation(N, True)
        End If
    End Sub

    Private Sub btnRelationPenColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelationPenColor.Click

        Dim ColorDialog As New ColorDialog

        '色選択デフォルト
        Dim xColor As clsRGB = xNowRelation.Pen.Color
        ' Same flow again, for the color of the relation's connecting pen.
        ColorDialog.Color = System.Drawing.ColorTranslator.FromWin32(RGB(xColor.R, xColor.G, xColor.B))
        xColor = Nothing

        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim N As Integer

            N = GetChangeRelationIndex()

            '変更
            With xRelation(N).Pen.Color
                .R = ColorDialog.Color.R
                .B = ColorDialog.Color.B
                .G = ColorDialog.Color.G
            End With

            '再描画
            MakeRelation(N, True)
        End If

    End Sub

    Private Sub evtRelation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles evtRelation.DoubleClick
        Try
            ' AppOpt chooses the double-click action: 0 does nothing, 1 starts this application's
            ' own executable with the quoted path as its argument, 2 hands the quoted path to
            ' OpenWithShell as a URL, and 3 opens the file with OpenWithShell.
            Select Case xRelation(sender.Tag).AppOpt
                Case 0
                    '何もしない
                Case 1
                    'アプリ
                    If xRelation(sender.Tag).AppPath <> "" Then
                        ' Dir returns "" when no normal file matches, so a missing file shows the
                        ' warning instead of a launch. The URL case (2) has no such existence
                        ' check.
                        If Dir(xRelation(sender.Tag).AppPath, vbNormal) <> "" Then
                            Process.Start(Application.ExecutablePath, """" & xRelation(sender.Tag).AppPath & """")
                        Else
                            MsgBox("ファイルが見つかりません。" & vbCrLf & "リンクファイルを確認してください。", MsgBoxStyle.Exclamation, "ダブルクリックアクション")
                        End If
                    Else
                        MsgBox("ファイルが見つかりません。" & vbCrLf & "リンクファイルを確認してください。", MsgBoxStyle.Exclamation, "ダブルクリックアクション")
                    End If
                Case 2
                    'URL
                    OpenWithShell("""" & xRelation(sender.Tag).AppPath & """")
                Case 3
                    'ファイル関連づけ
                    If xRelation(sender.Tag).AppPath <> "" Then
                        If Dir(xRelation(sender.Tag).AppPath, vbNormal) <> "" Then
                            OpenWithShell("""" & xRelation(sender.Tag).AppPath & """")
                        Else
                            MsgBox("ファイルが見つかりません。" & vbCrLf & "リンクファイルを確認してください。", MsgBoxStyle.Exclamation, "ダブルクリックアクション")
                        End If
                    Else
                        MsgBox("ファイルが見つかりません。" & vbCrLf & "リンクファイルを確認してください。", MsgBoxStyle.Exclamation, "ダブルクリックアクション")
                    End If
            End Select
        Catch ex As Exception
            ' Any exception from the lookup or the launch is reduced to this one message.
            MsgBox("ファイルが見つからないか、アプリの起動に失敗しました。", MsgBoxStyle.Exclamation, "ダブルクリックアクション")
        End Try
    End Sub

    Private Sub evtRelation_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles evtRelation.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The press point is relative to the label and serves as the grab offset for
            ' MouseMove.
            StartMouseDownX = e.X
            StartMouseDownY = e.Y

        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
        End If

        ' Selection runs for every mouse button, not only the left one.
        ClickRelation(sender)
    End Sub

    Private Sub evtRelation_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles evtRelation.MouseHover
        ToolTip.SetToolTip(sender, xRelation(sender.Tag).Memo)  'このエントリーのToolTipを設定
    End Sub

    Private Sub evtRelation_MouseMove(ByVal sender As Object _
                                     , ByVal e As Windows.Forms.MouseEventArgs _
                                     ) Handles evtRelation.MouseMove
        ' e.X/e.Y are relative to the label, so adding (e.X - StartMouseDownX) keeps the cursor on
        ' the same spot of the label as it moves.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'マウスの左ボタンが押されている時

            '移動
            sender.Left = sender.Left + (e.X - StartMouseDownX)
            sender.Top = sender.Top + (e.Y - StartMouseDownY)

            Dim LL As Long
            Dim LT As Long

            'LとTを正規化
            LL = (sender.Left - picMain.Left) - xRelation(sender.Tag).X
            ' LL/LT are how far the label has moved since the last stored position. Example:
            ' stored X 100, picMain.Left 20, label Left now 135 gives LL = 135 - 20 - 100 = 15.
            ' They must be computed before X/Y are overwritten below.
            LT = (sender.Top - picMain.Top) - xRelation(sender.Tag).Y

            '人物の移動
            PersonMovePersonEvent(LL, LT, -1)
            ' The same offset is passed on to the person and relation move routines with -1.
            PersonMoveRelationEvent(LL, LT, -1)


            '関連マーク位置変更
            objRelationPic(sender.Tag).Left = objRelation(sender.Tag).Left
            ' The marker picture is kept directly above the label, aligned to its left edge.
            objRelationPic(sender.Tag).Top = objRelation(sender.Tag).Top - objRelationPic(sender.Tag).Height

            '移動後、マーカー座標更新()
            xRelation(sender.Tag).X = sender.Left - picMain.Left  'カーソル座標を入れる
            xRelation(sender.Tag).Y = sender.Top - picMain.Top 'カーソル座標を入れる

            ' The stamp has tenth-of-second resolution ("f"), so lines are redrawn at most once
            ' per tenth of a second while dragging.
            If Not StaticDateTime = Format(Now, "yyyyMMddhhmmssf") Then
                '関連線描画
                ReDrawFamilyTreeLine()

                StaticDateTime = Format(Now, "yyyyMMddhhmmssf") '前回処理から0.1秒経っていなければ描画しないロジック用
            End If

            ' Called on every drag step, redraw or not.
            AdjustmentScrollBarForCornerMouse()

        Else
            'マウスの左ボタンが押されていない時
        End If
    End Sub

    Private Sub evtRelation_MouseUp(ByVal sender As Object _
                                     , ByVal e As Windows.Forms.MouseEventArgs _
                                     ) Handles evtRelation.MouseUp

        Dim Ll As Long
        Dim Lt As Long

        ' bNotMouseUpSelect is a one-shot flag: it swallows a single mouse-up and resets itself.
        If bNotMouseUpSelect = True Then
            bNotMouseUpSelect = False
            Exit Sub
        End If

        ' MuseUpEvent = True makes a plain release collapse the multi-selection to this relation.
        ClickRelation(sender, True)

        'LとTを正規化
        Ll = (sender.Left - picMain.Left) - xRelation(sender.Tag).X
        Lt = (sender.Top - picMain.Top) - xRelation(sender.Tag).Y

        '人物の移動
        PersonMovePersonEvent(Ll, Lt, -1)
        PersonMoveRelationEvent(Ll, Lt, -1)

        ' Snapping runs only when the grid menu item is checked and the setting does not turn
        ' snapping off. RevisionMoveRelation returns the snap offsets through Ll/Lt, which then
        ' move the other objects by the same amount; this relation's ID is passed to the relation
        ' move.
        If mnuDispGrid.Checked = True And xSetting.Base_NotSnapToGrid = False Then
            RevisionMoveRelation(sender, Ll, Lt)  'スナップ方式からグリッド方式に変更
            PersonMovePersonEvent(Ll, Lt, -1)                '人物の移動
            PersonMoveRelationEvent(Ll, Lt, xRelation(sender.Tag).ID)
        End If

        '関連線描画
        ReDrawFamilyTreeLine()

        ' After the lines are redrawn, AdjustmentChangeFrame(False) is called.
        AdjustmentChangeFrame(False)
    End Sub

    ''' <summary>
    ''' Snaps the relation label to a grid of 10 * fDrawPer measured from picMain's top-left corner
    ''' and returns the applied shifts through lLeft/lTop. fDrawPer must be positive for the loops
    ''' to end.
    ''' </summary>
    Public Sub RevisionMoveRelation(ByVal sender As Object _
                             , Optional ByRef lLeft As Long = 0 _
                             , Optional ByRef lTop As Long = 0 _
                             )
        'スナップ方式ではなくグリッド方式へ変更

        'リレーションのインデックスを求める
        Dim Idx As Integer
        Idx = sender.Tag

        Dim LFrom As Single
        '起点を左端から
        LFrom = picMain.Left
        'グリッド位置に達するまで進める
        Do
            LFrom = LFrom + 10 * fDrawPer
            ' The loop stops at the first grid line whose half-step band reaches the label.
            ' Example (fDrawPer 1, picMain.Left 0): Left 23 stops at 20 (23 <= 25), lLeft = -3;
            ' Left 27 stops at 30, lLeft = +3; Left 2 stops at 10, because the search starts one
            ' step in.
            If objRelation(Idx).Left <= LFrom + 5 * fDrawPer Then
                lLeft = LFrom - objRelation(Idx).Left
                Exit Do
            End If
        Loop


        '起点を上端から
        LFrom = picMain.Top
        'グリッド位置に達するまで進める
        Do
            LFrom = LFrom + 10 * fDrawPer
            If objRelation(Idx).Top <= LFrom + 5 * fDrawPer Then
                lTop = LFrom - objRelation(Idx).Top
                Exit Do
            End If
        Loop

        ' LFrom is a Single, so the offsets are converted to Long when they are stored in
        ' lLeft/lTop.
        objRelation(Idx).Left = objRelation(Idx).Left + lLeft
        objRelation(Idx).Top = objRelation(Idx).Top + lTop

        'マーカー座標更新()
        xRelation(Idx).X = sender.Left - picMain.Left  'カーソル座標を入れる
        ' The stored position is refreshed from the snapped label, relative to picMain, as in
        ' MouseMove.
        xRelation(Idx).Y = sender.Top - picMain.Top 'カーソル座標を入れる

    End Sub

    Private Sub tabMain_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabMain.KeyDown
        ' KeyData includes modifier bits, so only unmodified keys match these Keys values; arrows
        ' move the selection by one unit in that direction.
        Select Case e.KeyData
            Case 46 'Delete
                DeleteObject()
            Case 38 '上
                MoveObject(0, -1)
            Case 40 '下
                MoveObject(0, 1)
            Case 37 '左
                MoveObject(-1, 0)
            Case 39 '右
                MoveObject(1, 0)
        End Select
    End Sub

End Class
