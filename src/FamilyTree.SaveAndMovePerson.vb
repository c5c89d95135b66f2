' Saves the family tree and moves person cards on the main picture for the FamilyTree form. Saving
' runs a fixed chain: SaveFamilyTree refuses an empty tree, lets AdjustmentBetaData confirm and
' strip restricted data when License is False, asks for a path when needed, writes the XML and
' then snapshots the saved data into the xCopy arrays through DeepCopyFamilyTree. Dragging a card
' turns its offset from the stored position into a delta that is applied to every selected person
' and relation, and the grid snap is applied when the drag ends. xPerson and objPerson share
' indexes, and the selection lists are comma-joined strings of those indexes.
Partial Public Class FamilyTree
	Inherits System.Windows.Forms.Form

    '■■■状態チェック■■■
    '正式版にする場合、「License = Ture」をデフォルトにする
    Private Function AdjustmentBetaData() As Boolean
        ' The result is True when saving may go on; it stays False only while the confirmation
        ' loops are running, so any Cancel returns False before anything has been cleared.
        AdjustmentBetaData = True

        'ここから後は自動判定
        If License = True Then
            Exit Function
        End If

        AdjustmentBetaData = False

        'イベント
        If Not xPerson Is Nothing Then
            ' oneCheck makes the prompt appear at most once for this kind of data, however many
            ' persons have events.
            Dim oneCheck As Boolean = False
            Dim strMsg As String
            strMsg = "個人情報にイベントが設定されています。" & vbCrLf & _
                "シェアソフトの制限のため、イベントを保存することができません。" & vbCrLf & _
                "イベント情報はクリアして保存されますがよろしいですか？"

            For Each xTarget As clsPerson In xPerson
                If Not xTarget.EventInfo Is Nothing Then
                    If oneCheck = False Then
                        If MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "保存確認") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                        oneCheck = True
                    End If
                End If
            Next
        End If
        '動線
        If Not xRelation Is Nothing Then
            ' A single oneCheck covers both ArrowIDs1 and ArrowIDs2, so a relation list with
            ' arrows on either side produces one arrow prompt in total.
            Dim oneCheck As Boolean = False
            Dim strMsg As String
            strMsg = "関係情報に矢印が設定されています。" & vbCrLf & _
                "シェアソフトの制限のため、矢印を保存することができません。" & vbCrLf & _
                "矢印情報はクリアして保存されますがよろしいですか？"
            For Each xTarget As clsRelation In xRelation
                If xTarget.ArrowIDs1 <> "" Then
                    If oneCheck = False Then
                        If MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "保存確認") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                        oneCheck = True
                    End If
                End If
                If xTarget.ArrowIDs2 <> "" Then
                    If oneCheck = False Then
                        If MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "保存確認") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                        oneCheck = True
                    End If
                End If

            Next
        End If
        '写真(家族)
        If Not xFamily Is Nothing Then
            Dim oneCheck As Boolean = False
            Dim strMsg As String
            strMsg = "家族情報に写真が設定されています。" & vbCrLf & _
                "シェアソフトの制限のため、写真を保存することができません。" & vbCrLf & _
                "写真はクリアして保存されますがよろしいですか？"
            For Each xTarget As clsFamily In xFamily
                If xTarget.PicturePath <> "" Then
                    If oneCheck = False Then
                        If MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "保存確認") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                        oneCheck = True
                    End If
                End If
            Next
        End If
        '写真(関係)
        If Not xRelation Is Nothing Then
            Dim oneCheck As Boolean = False
            Dim strMsg As String
            strMsg = "関係情報に写真が設定されています。" & vbCrLf & _
                "シェアソフトの制限のため、写真を保存することができません。" & vbCrLf & _
                "写真はクリアして保存されますがよろしいですか？"
            For Each xTarget As clsRelation In xRelation
                If xTarget.PicturePath <> "" Then
                    If oneCheck = False Then
                        If MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "保存確認") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                        oneCheck = True
                    End If
                End If
            Next
        End If

        'データクリア
        'イベント
        If Not xPerson Is Nothing Then
            ' Clearing starts only after all four confirmations were accepted or never needed, so
            ' a Cancel leaves the data untouched.
            For Each xTarget As clsPerson In xPerson
                xTarget.EventInfo = Nothing
            Next
        End If
        '動線
        If Not xRelation Is Nothing Then
            For Each xTarget As clsRelation In xRelation
                If xTarget.ArrowIDs1 <> "" Then
                    ' Arrow IDs are moved into RelationIDs, not dropped: with RelationIDs "3",
                    ' ArrowIDs1 "5" and ArrowIDs2 "7", the result is "3,5,7" and both arrow fields
                    ' become empty.
                    If xTarget.RelationIDs = "" Then
                        xTarget.RelationIDs = xTarget.ArrowIDs1
                    Else
                        xTarget.RelationIDs = xTarget.RelationIDs & "," & xTarget.ArrowIDs1
                    End If
                    xTarget.ArrowIDs1 = ""
                End If
                If xTarget.ArrowIDs2 <> "" Then
                    If xTarget.RelationIDs = "" Then
                        xTarget.RelationIDs = xTarget.ArrowIDs2
                    Else
                        xTarget.RelationIDs = xTarget.RelationIDs & "," & xTarget.ArrowIDs2
                    End If
                    xTarget.ArrowIDs2 = ""
                End If
            Next
        End If
        '写真(家族)
        If Not xFamily Is Nothing Then
            For Each xTarget As clsFamily In xFamily
                If xTarget.PicturePath <> "" Then
                    xTarget.PicturePath = ""
                End If
            Next
        End If
        '写真(関係)
        If Not xRelation Is Nothing Then
            For Each xTarget As clsRelation In xRelation
                If xTarget.PicturePath <> "" Then
                    xTarget.PicturePath = ""
                End If
            Next
        End If

        ' Reached only when every prompt was accepted or never shown.
        AdjustmentBetaData = True
    End Function

    '■■■データ自動調整■■■
    '正式版にする場合、念のため「Exit Sub」を入れておく

    Private Sub AdjustmentBetaData_Base()
        ' When License is False, the person display items are forced to "3,4" and the person font
        ' to size 9.
        If License = True Then
            Exit Sub
        End If

        'イベント情報
        xSetting.Person_DispItems = "3,4"
        xSetting.Person_Font.Size = 9

    End Sub

    ''' <summary>
    ''' Rebuilds the xCopy arrays as one-to-one deep copies of the current data, and copies the
    ''' frame size, sPublicNo and sBackGroundPic. SaveFamilyTree calls it after a write that
    ''' succeeded.
    ''' </summary>
    Private Sub DeepCopyFamilyTree()
        'File Coopy
        xCopyPerson = Nothing
        xCopyFamily = Nothing
        xCopyRelation = Nothing
        If Not xPerson Is Nothing Then
            For loopP As Integer = 0 To xPerson.Length - 1
                ReDim Preserve xCopyPerson(loopP)
                xCopyPerson(loopP) = New clsPerson
                xCopyPerson(loopP) = xPerson(loopP).DeepCopy
                'イベント情報
                If Not xPerson(loopP).EventInfo Is Nothing Then
                    ' The copy's EventInfo array is grown one slot per source event, and each slot
                    ' gets its own DeepCopy of that event.
                    For loopEI As Integer = 0 To xPerson(loopP).EventInfo.Length - 1
                        ReDim Preserve xCopyPerson(loopP).EventInfo(loopEI)
                        xCopyPerson(loopP).EventInfo(loopEI) = New clsEventInfo
                        xCopyPerson(loopP).EventInfo(loopEI) = xPerson(loopP).EventInfo(loopEI).DeepCopy
                    Next
                End If
            Next
        End If
        If Not xFamily Is Nothing Then
            For loopF As Integer = 0 To xFamily.Length - 1
                ReDim Preserve xCopyFamily(loopF)
                xCopyFamily(loopF) = New clsFamily
                xCopyFamily(loopF) = xFamily(loopF).DeepCopy
            Next
        End If
        If Not xRelation Is Nothing Then
            For loopF As Integer = 0 To xRelation.Length - 1
                ReDim Preserve xCopyRelation(loopF)
                xCopyRelation(loopF) = New clsRelation
                xCopyRelation(loopF) = xRelation(loopF).DeepCopy
            Next
        End If
        '家族図情報
        nCopyFrameX = nFrameX
        nCopyFrameY = nFrameY
        sCopyPublicNo = sPublicNo
        sCopyBackGroundPic = sBackGroundPic
    End Sub

    'ファイル名を取得する
    'APP_PATH\家族ファイル.xml
    'ファイル名を決定したときは、Stringを返す、キャンセルされたときは、文字列データなし
    Private Function GetFamilyTreeFilePath() As String
        ' An empty string means the dialog was cancelled, and callers test for "" to stop.
        GetFamilyTreeFilePath = ""

        Dim fileOpen As New OpenFileDialog

        fileOpen.Filter = "家系図 ファイル(*.kkz)|*.kkz|家系図 ファイル XML形式(*.xml)|*.xml|すべてのファイル(*.*)|*.*"
        fileOpen.Title = "家系図 ファイルの選択"
        fileOpen.RestoreDirectory = True
        If fileOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            GetFamilyTreeFilePath = fileOpen.FileName
        End If
        fileOpen.Dispose()
    End Function

    '家系図の保存
    '引数は、Saveボタンを押したときは、False、「○○を保存しますか」と聞かれた時はTrue
    Private Function SaveFamilyTree(Optional ByVal NotOverSave As Boolean = False) As Boolean
        ' Returns True only after the write and the redraw both finish; an empty tree, a Cancel in
        ' AdjustmentBetaData or in the file dialog, or any exception returns False.
        SaveFamilyTree = False
        If xPerson Is Nothing Then
            'エラー
            MsgBox("保存する家系図がありません。", MsgBoxStyle.Exclamation, "保存チェック")
            Exit Function
        End If
        If AdjustmentBetaData() = False Then
            Exit Function
        End If

        Try
            Dim SaveFilePath As String = NowOpenFile
            ' The save dialog is shown when the tree still carries the new-file name "新規家系図.kkz"
            ' or when the caller forces it with NotOverSave; otherwise the open file is
            ' overwritten.
            If NowOpenFile = "新規家系図.kkz" Or NotOverSave = True Then
                SaveFilePath = SaveFamilyTreeFilePath(NowOpenFile)
                If SaveFilePath = "" Then
                    Exit Function
                End If
                ' NowOpenFile, the cards, the form name and the tab caption switch to the new path
                ' before the write, so they keep the new name even if the write then fails.
                NowOpenFile = SaveFilePath
                ' The cards resolve relative picture paths against the open file.
                For Each card As ctrlPerson In objPerson
                    card.MyFilePath = NowOpenFile
                Next
                MakeFormName()
                tabMain.TabPages(0).Text = GetFileNameFromFilePath(NowOpenFile)
            End If

            If xSetting.Base_RelativePath = "-1" Then
                'パスを保存してあるが使用しない場合
                Dim ChangedPath As String = Mid(SaveFilePath, 1, Len(SaveFilePath) - Len(tabMain.TabPages(0).Text))
                ChangeRelativePath(ChangedPath)
            End If

            If xSetting.Base_AdjustmentSpac = "-1" Then
                AdjustmentChangeFrame(True)
            End If

            ' The drawing ratio is removed before the write and reapplied with fDrawPer after it,
            ' also when the write fails. Keep this pair around WriteFamilyTreeXml.
            ClearDrawPerData()
            Try
                WriteFamilyTreeXml(SaveFilePath)
            Finally
                UpdateDrawPerData(fDrawPer, fDrawPer)
            End Try
            ' The snapshot is taken only after WriteFamilyTreeXml returned without throwing, so
            ' the copies hold what was written.
            DeepCopyFamilyTree()

            ' The edit forms are redrawn with bNotUpdateFlag set, the same bracket used by
            ' SendPerson and MakeNewPerson.
            bNotUpdateFlag = True
            RedrawPersonForm(xNowPerson)
            RedrawFamilyForm(xNowFamily)
            RedrawRelationForm(xNowRelation)
            bNotUpdateFlag = False
            SaveFamilyTree = True
        Catch ex As Exception
            MsgBox("ファイルの保存に失敗しました。", MsgBoxStyle.Critical, "エラー")
        End Try

    End Function

    'ファイル名を取得する
    'ファイル名を決定したときは、Stringを返す、キャンセルされたときは、文字列データなし
    Private Function SaveFamilyTreeFilePath(Optional ByVal SaveFilePath As String = "") As String
        ' Returns the chosen path or "" on Cancel; the dialog opens on the given path, or on the
        ' new-file name when none is given.
        SaveFamilyTreeFilePath = ""

        Dim FileSave As New SaveFileDialog

        FileSave.Title = "家系図ファイルの保存"
        If SaveFilePath = "" Then
            'ファイルの選択がないため、名前を付ける。
            'MyPath\家族ファイル.xml
            FileSave.FileName = "新規家系図.kkz"
        Else
            'ファイルが存在するので、初期位置を設定する。
            FileSave.FileName = SaveFilePath
        End If

        FileSave.Filter = "家系図 ファイル(*.kkz)|*.kkz|すべてのファイル(*.*)|*.*"

        FileSave.RestoreDirectory = True
        ' CreatePrompt makes the dialog ask before a file name that does not exist yet is
        ' accepted.
        FileSave.CreatePrompt = True

        If FileSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            SaveFamilyTreeFilePath = FileSave.FileName
        End If

        'リソースを解放する
        FileSave.Dispose()
    End Function

    Private Sub toolSaveFamilyTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles toolSaveFamilyTree.Click

        SaveFamilyTree()
    End Sub

    Private Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuOpenFamilyTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenFamilyTree.Click
        OpenFamilyTree("")

    End Sub

    Private Sub mnuSaveFamilyTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveFamilyTree.Click
        SaveFamilyTree()
    End Sub

    Private Sub mnuNewPerson_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewPerson.Click
        tabEdit.SelectedIndex = 0
        NewPerson()
    End Sub

    Private Sub evtPerson_KeyDownDeleteEvent(ByVal sender As Object) Handles evtPerson.KeyDownDeleteEvent
        DeleteObject()
    End Sub

    Private Sub evtPerson_MovePersonEvent(ByVal sender As Object) Handles evtPerson.MovePersonEvent
        ' The delta is the card's position relative to picMain minus its stored model position:
        ' Left 130, picMain.Left 10 and X 100 give lLeft 20.
        Dim lLeft As Long = sender.Left - picMain.Left - sender.MyPerson.X
        Dim lTop As Long = sender.Top - picMain.Top - sender.MyPerson.Y
        PersonMovePersonEvent(lLeft, lTop)
        PersonMoveRelationEvent(lLeft, lTop)
        ' The stored position of the dragged card is set to where the control now is, so the next
        ' move event measures only the new movement.
        sender.MyPerson.X = sender.Left - picMain.Left
        sender.MyPerson.Y = sender.Top - picMain.Top
        ReDrawFamilyTreeLine()
        AdjustmentScrollBarForCornerMouse()
    End Sub

    'AddLeft,Topを元にもとの箇所から移動する
    'SkipIDで指定されたObject(人)だけは移動しない。-1なら全て移動する
    Private Sub PersonMovePersonEvent(ByVal AddLeft As Long, ByVal AddTop As Long, Optional ByVal SkipID As Integer = -1)
        ' Shifts the model X/Y of each selected person by the delta and places its control at
        ' model position plus picMain's offset. With SkipID -1 no selected entry is skipped.
        Dim xLeft As Long = AddLeft
        Dim yTop As Long = AddTop
        Dim pAllIndex As String = GetSelectPersonAllIndex()
        If pAllIndex = "" Then
            Exit Sub
        End If
        Dim strAllSelectPerson() As String = Split(GetSelectPersonAllIndex(), ",")
        If strAllSelectPerson Is Nothing Then
            Exit Sub
        End If
        For Each strSinglePerson As String In strAllSelectPerson
            ' Entries are indexes into objPerson, compared with SkipID as numbers after Val.
            If SkipID <> Val(strSinglePerson) Then
                objPerson(Val(strSinglePerson)).MyPerson.X = objPerson(Val(strSinglePerson)).MyPerson.X + xLeft
                objPerson(Val(strSinglePerson)).MyPerson.Y = objPerson(Val(strSinglePerson)).MyPerson.Y + yTop
                objPerson(Val(strSinglePerson)).Left = objPerson(Val(strSinglePerson)).MyPerson.X + picMain.Left
                objPerson(Val(strSinglePerson)).Top = objPerson(Val(strSinglePerson)).MyPerson.Y + picMain.Top
            End If
        Next

    End Sub

    'AddLeft,Topを元にもとの箇所から移動する
    'SkipIDで指定された動線だけは移動しない。-1なら全て移動する
    Private Sub PersonMoveRelationEvent(ByVal AddLeft As Long, ByVal AddTop As Long, Optional ByVal SkipID As Integer = -1)
        ' Same shift as PersonMovePersonEvent, but for the relations listed in
        ' sRelationMultiSelect, moving both the xRelation model and the objRelation control.
        Dim xLeft As Long = AddLeft
        Dim yTop As Long = AddTop
        If sRelationMultiSelect = "" Then
            Exit Sub
        End If
        Dim strAllSelectPerson() As String = Split(sRelationMultiSelect, ",")
        If strAllSelectPerson Is Nothing Then
            Exit Sub
        End If
        For Each strSinglePerson As String In strAllSelectPerson
            If SkipID <> Val(strSinglePerson) Then
                xRelation(Val(strSinglePerson)).X = xRelation(Val(strSinglePerson)).X + xLeft
                xRelation(Val(strSinglePerson)).Y = xRelation(Val(strSinglePerson)).Y + yTop
                objRelation(Val(strSinglePerson)).Left = xRelation(Val(strSinglePerson)).X + picMain.Left
                objRelation(Val(strSinglePerson)).Top = xRelation(Val(strSinglePerson)).Y + picMain.Top
            End If
        Next

    End Sub
    Private Sub evtPerson_MovePersonEndEvent(ByVal sender As Object) Handles evtPerson.MovePersonEndEvent
        Dim lLeft As Long = sender.Left - picMain.Left - sender.MyPerson.X
        Dim lTop As Long = sender.Top - picMain.Top - sender.MyPerson.Y

        ' The group is first moved by the raw drag delta, exactly as during the drag.
        PersonMovePersonEvent(lLeft, lTop)
        PersonMoveRelationEvent(lLeft, lTop)

        If mnuDispGrid.Checked = True And xSetting.Base_NotSnapToGrid = False Then
            ' RevisionMovePerson snaps the dragged card and writes the snap offset back into
            ' lLeft/lTop through ByRef. The other selected persons, skipping the index equal to
            ' the sender's ID, and the relations then get the same offset, so the group keeps its
            ' layout.
            RevisionMovePerson(sender, lLeft, lTop)
            PersonMovePersonEvent(lLeft, lTop, sender.MyPerson.ID)
            PersonMoveRelationEvent(lLeft, lTop)
        End If

        ReDrawFamilyTreeLine()
        ' The frame is readjusted only here at the end of the drag; during the drag only the
        ' scroll bars are adjusted.
        AdjustmentChangeFrame(False)
    End Sub

    Public Sub RevisionMovePerson(ByVal sender As Object, Optional ByRef lLeft As Long = 0, Optional ByRef lTop As Long = 0)
        Dim nIndex As Integer = sender.Tag
        Dim nLeft As Single = picMain.Left
        Dim bStop As Boolean

        Do
            ' Each loop ends only if nLeft grows, so fDrawPer must be positive.
            nLeft = nLeft + 10 * fDrawPer
            bStop = objPerson(nIndex).Left <= nLeft + 5 * fDrawPer
            If bStop Then
                lLeft = CSng(nLeft - objPerson(nIndex).Left)
                Exit Do
            End If
        Loop


        Dim nTop As Single = picMain.Top
        Do
            nTop = nTop + 10 * fDrawPer
            bStop = objPerson(nIndex).Top <= nTop + 5 * fDrawPer
            If bStop Then
                lTop = CSng(nTop - objPerson(nIndex).Top)
                Exit Do
            End If
        Loop

        objPerson(nIndex).Left = objPerson(nIndex).Left + lLeft
        objPerson(nIndex).Top = objPerson(nIndex).Top + lTop
        ' The model position is read back from the sender's screen position relative to picMain
        ' after the snap.
        xPerson(nIndex).X = sender.Left - picMain.Left
        xPerson(nIndex).Y = sender.Top - picMain.Top

    End Sub

    Private Sub mnuDelPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelPerson.Click
        DeletePerson()

    End Sub

    Public Sub SendPerson(ByVal inPerson As clsPerson)
        ' Makes inPerson the one shown in the person form and redraws the form with bNotUpdateFlag
        ' set.
        xNowPerson = inPerson
        bNotUpdateFlag = True
        RedrawPersonForm(xNowPerson)
        bNotUpdateFlag = False
    End Sub

    Private Sub btnNewPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewPerson.Click
        MakeNewPerson()
    End Sub

    Public Sub MakeNewPerson(Optional ByVal xMakePerson As clsPerson = Nothing)
        ' The new person is appended at index xPerson.Length, so IDs match array indexes; with
        ' three persons the new ID is 3 and the array grows to 0..3.
        Dim newID As Integer = GetNewID()

        'データの領域拡保
        ReDim Preserve xPerson(newID)
        'オブジェクト作成
        xPerson(newID) = New clsPerson
        'データの初期設定
        SetNewPerson(xPerson(newID), newID, xMakePerson)
        'フォームを作成したオブジェクトにする。
        xNowPerson = xPerson(newID)

        bNotUpdateFlag = True
        RedrawPersonForm(xNowPerson)
        bNotUpdateFlag = False

        'ctrlPersonへのコピー
        UpdatePerson(newID)

        '家級図上に描写
        UpdateDrawPerObjectPerson(newID, fDrawPer, fDrawPer)

        ' After drawing, the selection is reset so that the new card is the only one selected.
        ReduceZOrder()

        'すべてのマルチセレクトを外す
        ClearSelectBackColor()
        ClearMultiSelectAll()

        'マルチセレクトに登録する。
        objPerson(newID).MultiSelected = True

        'マルチセレクト
        MultiSelectAll()

        'クリックできることを知らせるために「光」をつける
        objPerson(newID).SelectPerson()
        AdjustmentChangeFrame(False)
    End Sub

    ''' <summary>
    ''' Returns the number of persons, or 0 when xPerson is Nothing, which is the next free index.
    ''' </summary>
    Public Function GetNewID() As Integer
        If xPerson Is Nothing Then
            GetNewID = 0
            Exit Function
        End If
        GetNewID = xPerson.Length
    End Function

End Class
