' Manages the stacking order of the tree's person, family and relation objects and several menu
' actions around the same data: ID tidying dialogs, event editing, the distribution package, and
' the person list and chronology outputs. The two stacking menu items push the current object to
' an extreme ZOrder and then call ReduceZOrder. ReduceZOrder renumbers every object from 1 upward
' and calls BringToFront in that order, so the highest number ends up frontmost. The ID dialogs
' and the export work on the shared xPerson, xFamily and xRelation arrays. After the ID dialogs,
' MakeObjectAll rebuilds the canvas and restacks it. ExportDistribute snapshots the arrays,
' rewrites picture paths for the package, saves, copies the files, then restores the snapshot and
' saves again.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "プロパティ"
    '無料版かどうか

    '個人プロパティ

    '家族プロパティ

    '関係プロパティ

    '設定情報
#End Region

    '******************************************************************************
    ' 処理名：ReduceZOrder
    ' 処理説明：ZOrderの数字を詰める
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub ReduceZOrder()
        ' Min is the running new ZOrder; it also serves as the last filled index of ZOrderCode and
        ' ZOrderID, whose slot 0 stays unused.
        Dim Min As Integer = 0
        Dim ZOrderID() As Integer
        Dim check As Boolean
        Dim ZOrderCode() As String = Nothing

        Dim MaxZOrder As Integer = 0

        ZOrderID = Nothing

        Dim i As Integer

        ' An empty Tag marks an object as not yet renumbered. Every object is reset here so that
        ' the passes below can each claim an object only once.
        If IsNothing(xPerson) = False Then
            For Each obj As clsPerson In xPerson
                obj.Tag = ""
            Next
        End If
        If IsNothing(xFamily) = False Then
            For Each obj As clsFamily In xFamily
                obj.Tag = ""
            Next
        End If
        If IsNothing(xRelation) = False Then
            For Each obj As clsRelation In xRelation
                obj.Tag = ""
            Next
        End If

        ' The old maximum is read before any renumbering, because it bounds the scan over the old
        ' values below.
        MaxZOrder = GetZorderMaxCount()

        'p
        If IsNothing(xPerson) = False Then
            For Each obj As clsPerson In xPerson
                ' A claimed object gets Tag "1", and its kind letter and ID are recorded at the
                ' same index, so the BringToFront loop can find its control later.
                If obj.Tag = "" And obj.ZOrder = 0 Then
                    Min = Min + 1
                    obj.ZOrder = Min
                    obj.Tag = "1"
                    ' ReDim Preserve grows both arrays by one slot for each claimed object,
                    ' keeping the earlier entries.
                    ReDim Preserve ZOrderCode(Min)
                    ZOrderCode(Min) = "p"
                    ReDim Preserve ZOrderID(Min)
                    ZOrderID(Min) = obj.ID
                End If
            Next
        End If
        'f
        If IsNothing(xFamily) = False Then
            For Each obj As clsFamily In xFamily
                If obj.Tag = "" And obj.ZOrder = 0 Then
                    Min = Min + 1
                    obj.ZOrder = Min
                    obj.Tag = "1"
                    ReDim Preserve ZOrderCode(Min)
                    ZOrderCode(Min) = "f"
                    ReDim Preserve ZOrderID(Min)
                    ZOrderID(Min) = obj.ID
                End If
            Next
        End If
        'r
        If IsNothing(xRelation) = False Then
            For Each obj As clsRelation In xRelation
                If obj.Tag = "" And obj.ZOrder = 0 Then
                    Min = Min + 1
                    obj.ZOrder = Min
                    obj.Tag = "1"
                    ReDim Preserve ZOrderCode(Min)
                    ZOrderCode(Min) = "r"
                    ReDim Preserve ZOrderID(Min)
                    ZOrderID(Min) = obj.ID
                End If
            Next
        End If

        check = False
        ' Second pass: walks the old values 1 to MaxZOrder in ascending order, so the relative
        ' order is kept but the gaps close. For example, ZOrders 3, 7 and 500 become 1, 2 and 3
        ' when nothing sits at 0.
        For j As Integer = 1 To MaxZOrder
            ' check is reset for each value. Once one object with old value j is claimed, the
            ' family and relation lists are not searched for that j, so at most one object is
            ' taken per value, and persons win.
            check = False

            If check = False Then
                If IsNothing(xPerson) = False Then
                    For Each obj As clsPerson In xPerson
                        If obj.Tag = "" And obj.ZOrder = j Then
                            Min = Min + 1
                            obj.ZOrder = Min
                            obj.Tag = "1"
                            ReDim Preserve ZOrderCode(Min)
                            ZOrderCode(Min) = "p"
                            ReDim Preserve ZOrderID(Min)
                            ZOrderID(Min) = obj.ID

                            check = True
                            Exit For
                        End If
                    Next
                End If
            End If

            If check = False Then
                If IsNothing(xFamily) = False Then
                    For Each obj As clsFamily In xFamily
                        If obj.Tag = "" And obj.ZOrder = j Then
                            Min = Min + 1
                            obj.ZOrder = Min
                            obj.Tag = "1"
                            check = True
                            ReDim Preserve ZOrderCode(Min)
                            ZOrderCode(Min) = "f"
                            ReDim Preserve ZOrderID(Min)
                            ZOrderID(Min) = obj.ID

                            Exit For
                        End If
                    Next
                End If
            End If

            If check = False Then
                If IsNothing(xRelation) = False Then
                    For Each obj As clsRelation In xRelation
                        If obj.Tag = "" And obj.ZOrder = j Then
                            Min = Min + 1
                            obj.ZOrder = Min
                            obj.Tag = "1"
                            ReDim Preserve ZOrderCode(Min)
                            ZOrderCode(Min) = "r"
                            ReDim Preserve ZOrderID(Min)
                            ZOrderID(Min) = obj.ID

                            check = True

                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        ' Brings the controls forward in ascending new ZOrder, so each call covers the ones before
        ' it and the highest number ends on top. With person A at 0, relation R at 1 and family F
        ' at 500, the order is A, R, F, and F ends frontmost.
        If IsNothing(ZOrderCode) = False Then
            For i = 1 To ZOrderCode.Length - 1
                If ZOrderCode(i) = "p" Then
                    objPerson(ZOrderID(i)).BringToFront()
                End If
                If ZOrderCode(i) = "f" Then
                    ' For families and relations the picture control is brought forward before the
                    ' object control, so the object sits just above its own picture.
                    objFamilyPic(ZOrderID(i)).BringToFront()
                    objFamily(ZOrderID(i)).BringToFront()
                End If
                If ZOrderCode(i) = "r" Then
                    objRelationPic(ZOrderID(i)).BringToFront()
                    objRelation(ZOrderID(i)).BringToFront()
                End If
            Next
        End If
    End Sub

    '******************************************************************************
    ' 処理名：GetZorderMaxCount
    ' 処理説明：現在表示されているオブジェクトの最大のZOrderの数を求める
    ' 引数説明：なし
    ' 戻り値　：最大のZOrder
    '******************************************************************************
    Private Function GetZorderMaxCount() As Integer
        ' Starts at 0, so with no objects, or with all of them at 0, the result is 0 and
        ' ReduceZOrder's second pass does not run.
        Dim ZOrderMax As Integer = 0

        If IsNothing(xPerson) = False Then
            For Each obj As clsPerson In xPerson
                '　現在の最大値より大きいものが有れば更新
                If obj.ZOrder >= ZOrderMax Then
                    ZOrderMax = obj.ZOrder
                End If
            Next
        End If
        If IsNothing(xFamily) = False Then
            For Each obj As clsFamily In xFamily
                '　現在の最大値より大きいものが有れば更新
                If obj.ZOrder >= ZOrderMax Then
                    ZOrderMax = obj.ZOrder
                End If
            Next
        End If
        If IsNothing(xRelation) = False Then
            For Each obj As clsRelation In xRelation
                '　現在の最大値より大きいものが有れば更新
                If obj.ZOrder >= ZOrderMax Then
                    ZOrderMax = obj.ZOrder
                End If
            Next
        End If

        Return ZOrderMax
    End Function

    '******************************************************************************
    ' 処理名：cmnuZOrderTop_Click
    ' 処理説明：一番前面へ
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub cmnuZOrderTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuZOrderTop.Click
        ' The selected edit tab decides which kind of object the menu acts on: 0 for person, 1 for
        ' family, 2 for relation. Any other tab changes nothing but still restacks.
        Select Case tabEdit.SelectedIndex
            Case 0
                If xNowPerson Is Nothing Then Exit Sub

                ' 500 is above every number ReduceZOrder hands out while there are fewer than 500
                ' objects, so this object is met last in the ascending scan and brought to the
                ' front.
                xPerson(xNowPerson.ID).ZOrder = 500
            Case 1
                If xNowFamily Is Nothing Then Exit Sub
                xFamily(xNowFamily.ID).ZOrder = 500
            Case 2
                If xNowRelation Is Nothing Then Exit Sub
                xRelation(xNowRelation.ID).ZOrder = 500

        End Select

        ReduceZOrder()
    End Sub

    '******************************************************************************
    ' 処理名：cmnuZOrderBack_Click
    ' 処理説明：一番後ろへ
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub cmnuZOrderBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuZOrderBack.Click
        ' Setting ZOrder to 0 puts the object in ReduceZOrder's first pass. After a previous
        ' renumbering, no other object holds 0, so it gets number 1 and becomes the backmost.
        Select Case tabEdit.SelectedIndex
            Case 0
                If xNowPerson Is Nothing Then Exit Sub
                xPerson(xNowPerson.ID).ZOrder = 0

            Case 1
                If xNowFamily Is Nothing Then Exit Sub
                xFamily(xNowFamily.ID).ZOrder = 0

            Case 2
                If xNowRelation Is Nothing Then Exit Sub
                xRelation(xNowRelation.ID).ZOrder = 0

        End Select

        ReduceZOrder()
    End Sub

    ''' <summary>
    ''' Option 0 clears and locks the text box and its button. The other three options clear the
    ''' text and unlock both. Each of the four handlers then calls UpdateRelation(-1).
    ''' </summary>
    Private Sub optRelationApp0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRelationApp0.CheckedChanged
        txtRelationApp.Text = ""
        txtRelationApp.Enabled = False
        btnRelationApp.Enabled = False

        UpdateRelation(-1)
    End Sub
    Private Sub optRelationApp1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRelationApp1.CheckedChanged
        txtRelationApp.Text = ""
        txtRelationApp.Enabled = True
        btnRelationApp.Enabled = True
        UpdateRelation(-1)
    End Sub
    Private Sub optRelationApp2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRelationApp2.CheckedChanged
        txtRelationApp.Text = ""
        txtRelationApp.Enabled = True
        btnRelationApp.Enabled = True
        UpdateRelation(-1)
    End Sub
    Private Sub optRelationApp3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRelationApp3.CheckedChanged
        txtRelationApp.Text = ""
        txtRelationApp.Enabled = True
        btnRelationApp.Enabled = True
        UpdateRelation(-1)
    End Sub

    '******************************************************************************
    ' 処理名：mnuEditPersonID_Click
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub mnuEditPersonID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditPersonID.Click
        Dim f As ListEditDialog

        ' The dialog receives references to all three arrays, not just the listed one. The form
        ' takes back all three only when the user clicks OK.
        f = New ListEditDialog
        f.DialogTitle = "個人IDの整理"
        f.m_Person = xPerson
        f.m_Family = xFamily
        f.m_Relation = xRelation

        ' PutList receives the person array, so this dialog lists persons. The family and relation
        ' handlers below pass their own arrays.
        f.PutList(xPerson)

        If f.ShowDialog(Me) = DialogResult.OK Then
            xPerson = f.m_Person
            xFamily = f.m_Family
            xRelation = f.m_Relation

            ' The arrays may now hold different objects or IDs, so all the canvas controls are
            ' rebuilt from them.
            MakeObjectAll()
        End If

        f.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：mnuEditFamilyID_Click
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub mnuEditFamilyID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditFamilyID.Click
        Dim f As ListEditDialog

        f = New ListEditDialog
        f.DialogTitle = "家族IDの整理"
        f.m_Person = xPerson
        f.m_Family = xFamily
        f.m_Relation = xRelation

        f.PutList(xFamily)

        If f.ShowDialog(Me) = DialogResult.OK Then
            xPerson = f.m_Person
            xFamily = f.m_Family
            xRelation = f.m_Relation

            MakeObjectAll()
        End If

        f.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：mnuEditRelationID_Click
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub mnuEditRelationID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditRelationID.Click
        Dim f As ListEditDialog

        f = New ListEditDialog
        f.DialogTitle = "関係IDの整理"
        f.m_Person = xPerson
        f.m_Family = xFamily
        f.m_Relation = xRelation

        f.PutList(xRelation)

        If f.ShowDialog(Me) = DialogResult.OK Then
            xPerson = f.m_Person
            xFamily = f.m_Family
            xRelation = f.m_Relation

            MakeObjectAll()
        End If

        f.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：MakeObjectAll
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub MakeObjectAll()
        ' Rebuilds the person, family and relation controls, then the connecting lines, and drops
        ' the current selection so that no panel shows an object that may have changed.
        MakePerson(-1, False)
        MakeFamily(-1, False)
        MakeRelation(-1, False)

        ReDrawFamilyTreeLine()

        xNowPerson = Nothing
        RedrawPersonForm(Nothing)

        xNowFamily = Nothing
        RedrawFamilyForm(Nothing)

        xNowRelation = Nothing
        RedrawRelationForm(Nothing)

        ' Restacking comes last because it calls BringToFront on the controls that the Make calls
        ' above have just created.
        ReduceZOrder()
    End Sub

    '******************************************************************************
    ' 処理名：btnEvent_Click
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub btnEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEvent.Click
        Dim f As EventEdit
        Dim result As Boolean

        f = New EventEdit
        ' The current person goes into the dialog, and whatever the dialog holds afterwards is
        ' written back into the array at that person's ID, whatever the dialog result.
        f.m_Person = xNowPerson
        result = f.ShowDialog(Me)

        xPerson(xNowPerson.ID) = f.m_Person

        f.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：mnuExportDistribution_Click
    ' 処理説明：配布用家系図の出力
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub mnuExportDistribution_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportDistribution.Click
        ExportDistribute()
    End Sub

    '******************************************************************************
    ' 処理名：ExportDistribute
    ' 処理説明：配布パッケージの作成
    '   個人や関係などの背景画像及び写真を全てコピー
    '   家系図ファイルをコピー
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub ExportDistribute()
        Dim xComPerson() As clsPerson
        Dim xComFamily() As clsFamily
        Dim xComRelation() As clsRelation

        Dim i As Integer
        Dim j As Integer

        Dim sNameFileName As String = ""
        Dim sDirectoryName As String = ""
        Dim sDestinationPath As String = ""

        Dim sBackupBackGroundPic As String
        Dim sBGFile As String
        Dim sPhotoFile As String
        Dim sFamilyPicFile As String
        Dim sEventPhotoFile As String
        Dim sRelationPicFile As String
        Dim xPackageFiles As New Dictionary(Of String, String)

        ' With no persons loaded there is nothing to package, so the export stops before any
        ' dialog appears.
        If IsNothing(xPerson) = True Then
            MsgBox("配布パッケージを作成する家系図がありません。", MsgBoxStyle.Exclamation, "配布パッケージの作成")
            Exit Sub
        End If

        ' The package is built from the saved file on disk, so unsaved changes must be saved
        ' first. Answering No, or a failed save, cancels the export.
        If CheckChangeFile() = True Then
            Select Case MsgBox("家系図が変更されています。" & vbNewLine & "配布パッケージを作成するためには、保存する必要があります。" & vbNewLine & "家系図を保存しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "配布パッケージの作成")
                Case MsgBoxResult.Yes
                    If SaveFamilyTree(False) = False Then
                        Exit Sub
                    End If
                Case MsgBoxResult.No
                    Exit Sub
            End Select
        End If

        Try
            Dim fdo As New FolderBrowserDialog
            fdo.Description = "配布パッケージを作成するフォルダを選択してください。" & vbNewLine & "家系図ファイルと同じ名前のフォルダが生成され、" & vbNewLine & "配布用の家系図ファイルとイメージファイルがパッケージされます。"

            ' The default destination is the open file's folder. For a path ending "\a.kkz", the
            ' name is "a.kkz", the package folder name is "a", and the path with "a.kkz" removed
            ' is the starting folder.
            sNameFileName = GetFileNameFromFilePath(NowOpenFile)

            sDirectoryName = Replace(sNameFileName, ".kkz", "")
            sDestinationPath = Replace(NowOpenFile, sNameFileName, "") '出力フォルダパスを変更

            If sDestinationPath <> "" Then fdo.SelectedPath = sDestinationPath
            fdo.ShowNewFolderButton = True
            If fdo.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sDestinationPath = fdo.SelectedPath
                If sDestinationPath = "" Then Exit Sub
            Else
                Exit Sub
            End If
        Catch ex As System.Exception
            Exit Sub
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The background path is saved aside because the export rewrites it below, and the Finally
        ' block puts it back.
        sBackupBackGroundPic = sBackGroundPic

        xComPerson = Nothing
        xComFamily = Nothing
        xComRelation = Nothing

        'バックアップを作る
        If IsNothing(xPerson) = False Then
            For i = 0 To xPerson.Length - 1
                ReDim Preserve xComPerson(i)
                xComPerson(i) = New clsPerson
                xComPerson(i) = xPerson(i).DeepCopy

                ' Event entries are deep copied one by one into the copied person, so the backup
                ' has its own event objects.
                If IsNothing(xPerson(i).EventInfo) = False Then
                    For j = 0 To xPerson(i).EventInfo.Length - 1
                        ReDim Preserve xComPerson(i).EventInfo(j)
                        xComPerson(i).EventInfo(j) = New clsEventInfo
                        xComPerson(i).EventInfo(j) = xPerson(i).EventInfo(j).DeepCopy
                    Next
                End If
            Next
        End If
        If IsNothing(xFamily) = False Then
            For i = 0 To xFamily.Length - 1
                ReDim Preserve xComFamily(i)
                xComFamily(i) = New clsFamily
                xComFamily(i) = xFamily(i).DeepCopy
            Next
        End If
        If IsNothing(xRelation) = False Then
            For i = 0 To xRelation.Length - 1
                ReDim Preserve xComRelation(i)
                xComRelation(i) = New clsRelation
                xComRelation(i) = xRelation(i).DeepCopy
            Next
        End If

        Try
            ' The package goes into a subfolder named after the tree file, with a photo folder
            ' under it. Existing folders are reused and existing files are overwritten.
            sDestinationPath = sDestinationPath & "\" & sDirectoryName
            If System.IO.Directory.Exists(sDestinationPath) = False Then System.IO.Directory.CreateDirectory(sDestinationPath)
            If System.IO.Directory.Exists(sDestinationPath & "\photo") = False Then System.IO.Directory.CreateDirectory(sDestinationPath & "\photo")

            ' All images go into one photo folder, with overwrite on. A second image with a name
            ' already taken in this package gets a numbered name, so it does not replace the first.
            If sBackGroundPic <> "" Then
                ' Each picture is copied under its package name, and the live object's path is
                ' rewritten to point inside the package's photo folder. The tree saved next
                ' therefore refers to the copies, not to the original locations.
                sBGFile = GetPackageFileName(ChangeEffectivePath(NowOpenFile, sBackGroundPic), xPackageFiles)
                System.IO.File.Copy(ChangeEffectivePath(NowOpenFile, sBackGroundPic), sDestinationPath & "\photo\" & sBGFile, True)
                sBackGroundPic = "(RelativePath)\photo\" & sBGFile
            End If

            If IsNothing(xPerson) = False Then
                ' Person photos and each event photo of that person go through the same
                ' copy-and-rewrite step. They share xPackageFiles, so a file used by several
                ' objects is copied under one name.
                For Each obj As clsPerson In xPerson
                    If obj.PhotoPath <> "" Then
                        sPhotoFile = GetPackageFileName(ChangeEffectivePath(NowOpenFile, obj.PhotoPath), xPackageFiles)
                        System.IO.File.Copy(ChangeEffectivePath(NowOpenFile, obj.PhotoPath), sDestinationPath & "\photo\" & sPhotoFile, True)
                        obj.PhotoPath = "(RelativePath)\photo\" & sPhotoFile
                    End If

                    If IsNothing(obj.EventInfo) = False Then
                        For Each Event_Renamed As clsEventInfo In obj.EventInfo
                            If Event_Renamed.PhotoPath <> "" Then
                                sEventPhotoFile = GetPackageFileName(ChangeEffectivePath(NowOpenFile, Event_Renamed.PhotoPath), xPackageFiles)
                                System.IO.File.Copy(ChangeEffectivePath(NowOpenFile, Event_Renamed.PhotoPath), sDestinationPath & "\photo\" & sEventPhotoFile, True)
                                Event_Renamed.PhotoPath = "(RelativePath)\photo\" & sEventPhotoFile
                            End If
                        Next
                    End If
                Next
            End If
            If IsNothing(xFamily) = False Then
                For Each obj As clsFamily In xFamily
                    If obj.PicturePath <> "" Then
                        sFamilyPicFile = GetPackageFileName(ChangeEffectivePath(NowOpenFile, obj.PicturePath), xPackageFiles)
                        System.IO.File.Copy(ChangeEffectivePath(NowOpenFile, obj.PicturePath), sDestinationPath & "\photo\" & sFamilyPicFile, True)

                        obj.PicturePath = "(RelativePath)\photo\" & sFamilyPicFile
                    End If
                Next
            End If
            If IsNothing(xRelation) = False Then
                For Each obj As clsRelation In xRelation
                    If obj.PicturePath <> "" Then
                        sRelationPicFile = GetPackageFileName(ChangeEffectivePath(NowOpenFile, obj.PicturePath), xPackageFiles)
                        System.IO.File.Copy(ChangeEffectivePath(NowOpenFile, obj.PicturePath), sDestinationPath & "\photo\" & sRelationPicFile, True)

                        obj.PicturePath = "(RelativePath)\photo\" & sRelationPicFile
                    End If
                Next
            End If

            '家系図ファイル
            SaveFamilyTree(False)

            If System.IO.File.Exists(NowOpenFile) = True Then
                System.IO.File.Copy(NowOpenFile, sDestinationPath & "\" & sNameFileName, True)
            End If
            If System.IO.File.Exists(NowOpenFile & "f") = True Then
                System.IO.File.Copy(NowOpenFile & "f", sDestinationPath & "\" & sNameFileName & "f", True)
            End If
            If System.IO.File.Exists(NowOpenFile & "r") = True Then
                System.IO.File.Copy(NowOpenFile & "r", sDestinationPath & "\" & sNameFileName & "r", True)
            End If
            MsgBox("家系図の配布パッケージが出力されました。" & vbNewLine & vbNewLine & sDestinationPath, MsgBoxStyle.Information, "家系図の配布パッケージを作成")
        Catch ex As Exception
            MsgBox("配布パッケージの出力に失敗しました。", MsgBoxStyle.Critical, "家系図の配布パッケージを作成")
        Finally
            ' Runs on success and on failure: the snapshot taken before the paths were rewritten
            ' replaces the live arrays.
            sBackGroundPic = sBackupBackGroundPic

            xPerson = Nothing
            xFamily = Nothing
            xRelation = Nothing

            xPerson = xComPerson
            xFamily = xComFamily
            xRelation = xComRelation
            ' The cards, the panels and the current objects take the restored objects.
            For i = 0 To xPerson.Length - 1
                objPerson(i).MyPerson = xPerson(i)
            Next
            ' Current selections are re-pointed to the restored objects by using the ID as the
            ' array index, as elsewhere in this class.
            If Not xNowPerson Is Nothing Then xNowPerson = xPerson(xNowPerson.ID)
            If Not xNowFamily Is Nothing Then xNowFamily = xFamily(xNowFamily.ID)
            If Not xNowRelation Is Nothing Then xNowRelation = xRelation(xNowRelation.ID)

            '再度保存
            SaveFamilyTree(False)
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    '******************************************************************************
    ' 処理名：MakeFormName
    ' 処理説明：フォームのタイトルを作成
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub MakeFormName()
        ' The title reads as the app name, an optional "(Free Edition)" tag, a separator, the file
        ' name, and sPublicNo in parentheses when it is not empty.
        Dim sNameFileName As Object
        Dim sFormName As String

        sNameFileName = GetFileNameFromFilePath(NowOpenFile)

        sFormName = "家系図ツールズ"
        If FreeEdition = True Then
            sFormName = sFormName & " (Free Edition) "
        End If
        sFormName = sFormName & "  -  "
        sFormName = sFormName + sNameFileName
        If sPublicNo <> "" Then
            sFormName = sFormName & "(" & sPublicNo & ")"
        End If
        Me.Text = sFormName
    End Sub

    Private Sub mnuPersonHTML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPersonHTML.Click
        PersonHTMLProc()
    End Sub

    Private Sub mnuChronologicalTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChronologicalTable.Click
        ChronologicalTableProc()
    End Sub

    '******************************************************************************
    ' 処理名：toolChronologicalTable_Click
    ' 処理説明：年表の作成
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub toolChronologicalTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolChronologicalTable.Click
        ChronologicalTableProc()
    End Sub


    '******************************************************************************
    ' 処理名：PersonHTMLProc
    ' 処理説明：人物一覧の作成
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub PersonHTMLProc()
        Dim objPersonHtml As PersonHTML

        objPersonHtml = New PersonHTML(xPerson)

        ' The person list is produced only when the dialog returns OK, using the IDs and format
        ' file chosen in it.
        If objPersonHtml.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            'ブラウザに表示
            OutputPersonHTML(objPersonHtml.OutputPersonIDs, objPersonHtml.OutputHtmlFormat)
        End If
        objPersonHtml.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：ChronologicalTableProc
    ' 処理説明：年表の作成
    ' 引数説明：なし
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub ChronologicalTableProc()
        Dim objTable As ChronologicalTable
        ' The chronology dialog gets the persons, the open file path, the settings and the edition
        ' flag, and does its own work; this method only shows it and disposes it.
        objTable = New ChronologicalTable(xPerson, NowOpenFile, xSetting, FreeEdition)

        objTable.ShowDialog(Me)
        objTable.Dispose()
    End Sub

    '******************************************************************************
    ' 処理名：OutputPersonHTML
    ' 処理説明：個人情報のHTML化
    '    個人情報をHTML変換してブラウザに表示
    ' 引数説明：
    '   引数１：outputPersonIDs 出力する個人ID
    '   引数２：FormatFile 書式ファイル名
    ' 戻り値　：なし
    '******************************************************************************
    Private Sub OutputPersonHTML(Optional ByVal outputPersonIDs As String = "", Optional ByVal FormatFile As String = "")
        Dim objHtmlView As clsHtmlView
        Dim sFormatHead As String
        Dim sFormatPerson As String
        Dim sFormatFoot As String
        Dim sHtmlString As String

        Dim fileNo As Integer

        sFormatHead = ""
        sFormatPerson = ""
        sFormatFoot = ""

        ' When the caller gives no format file, the default format is used. The name is always
        ' looked up inside the format directory.
        If FormatFile = "" Then
            FormatFile = CONST_PERSONFORMAT_00
        End If

        'HTML変換クラス
        objHtmlView = New clsHtmlView(xPerson)
        objHtmlView.ViewFilePath = NowOpenFile

        ' getFormat splits the format file into head, per-person and foot parts through its ByRef
        ' arguments. makeHtmlString then joins them for the requested person IDs.
        objHtmlView.getFormat(CONST_PERSONFORMAT_DIR & "\" & FormatFile, sFormatHead, sFormatPerson, sFormatFoot)
        sHtmlString = objHtmlView.makeHtmlString(sFormatHead, sFormatPerson, sFormatFoot, NowOpenFile, outputPersonIDs)

        ' The page goes to one fixed file path and is opened in Output mode, so each run
        ' overwrites the previous list. The shell then opens it for viewing.
        fileNo = FreeFile()
        FileOpen(fileNo, CONST_PERSON_LIST_HTML, OpenMode.Output)
        Print(fileNo, sHtmlString)
        FileClose(fileNo)

        OpenWithShell(CONST_PERSON_LIST_HTML)
    End Sub

    ''' <summary>
    ''' The name a picture takes in the package's photo folder. The same file keeps one name; another
    ''' file whose name is taken gets a number in front, such as "2_face.png".
    ''' </summary>
    Private Function GetPackageFileName(ByVal sSourcePath As String, ByVal xPackageFiles As Dictionary(Of String, String)) As String
        ' A source path already packaged returns its earlier name, so the same file is copied only
        ' once. The key match is exact, while name clashes are checked without regard to case.
        If xPackageFiles.ContainsKey(sSourcePath) Then Return xPackageFiles(sSourcePath)
        Dim sFileName As String = GetFileNameFromFilePath(sSourcePath)
        Dim sName As String = sFileName
        Dim nNo As Integer = 1
        ' Numbering starts at 2 and rises until the name is free. If "face.png" and "2_face.png"
        ' are already taken, another file named "Face.png" becomes "3_Face.png".
        Do While xPackageFiles.Values.Contains(sName, StringComparer.OrdinalIgnoreCase)
            nNo += 1
            sName = nNo & "_" & sFileName
        Loop
        xPackageFiles.Add(sSourcePath, sName)
        Return sName
    End Function

    ''' <summary>
    ''' Selects all persons, relations and families in that order.
    ''' </summary>
    Private Sub MultiSelectAll()
        MultiSelectAllPerson()
        MultiSelectAllRelational()
        MultiSelectAllFamily()

    End Sub

    ''' <summary>
    ''' Persons are cleared through their own routine. For relations and families, only the
    ''' selection strings are emptied here.
    ''' </summary>
    Private Sub ClearMultiSelectAll()
        ClearMultiSelectPerson()

        sRelationMultiSelect = ""
        sFamilyMultiSelect = ""

    End Sub

    Private Sub ClearSelectBackColor()
        ClearSelectPersonBackColor()
        ClearSelectRelationBackColor()
        ClearSelectFamilyBackColor()
    End Sub

    Private Sub webPR_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles webPR.DocumentCompleted
        '完了時にエラーページが表示されていればもう一度表示
        If InStr(webPR.DocumentText, "このページは表示できません") <> 0 Then
            webPR.Navigate(CONST_PRODUCT_PR_URL)
        End If

    End Sub

    Private Sub webPR_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles webPR.Navigated
        If FreeEdition = True Then
            Select Case e.Url.ToString
                Case CONST_FREE_PR_URL, "about:blank", CONST_PRODUCT_PR_URL
                    'PR画面自身の場合は何もしない
                Case Else
                    If (InStr(e.Url.ToString, CONST_PR_GOOGLE_ADS) <> 0) Then
                        'PR画面のリンクをクリックされた場合は 何もしない
                    ElseIf InStr(e.Url.ToString, "ftt_pr") <> 0 Then
                        'PR画面のリンクをクリックされた場合は 何もしない
                    ElseIf InStr(e.Url.ToString, "PR.html") <> 0 Then
                    End If
            End Select

        End If
    End Sub
End Class
