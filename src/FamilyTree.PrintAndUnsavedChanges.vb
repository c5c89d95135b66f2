' Handles printing, page setup and print preview for the family-tree form, resetting to a new
' tree, and detecting unsaved edits. The two print-size functions scan the person controls and
' relation labels, optionally limited to one family, to find the printed extent and its start
' offset. NewFamilyTree first asks CheckSaveChangeFile, which relies on CheckChangeFile to compare
' the live arrays and settings with their xCopy counterparts. Only when the user may proceed is
' the tree cleared, seeded with one person, family and relation, redrawn, and passed to
' DeepCopyFamilyTree. Printing, preview and page setup all use the form's single PrintDocument, so
' settings chosen in one carry over to the others.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "home型を持つもの"

#End Region

    ''' <summary>
    ''' ドキュメントの横幅を得る
    ''' </summary>
    ''' <param name="DispPersonFlag">人を印刷する場合TRUE</param>
    ''' <param name="DispRelationFlag">関係を印刷する場合TRUE</param>
    ''' <param name="DispFamilyID">一つの家族を印刷する場合、その家族番号を指定</param>
    ''' <returns>印刷する場合の幅</returns>
    Private Function GetPrintDocumentWidth(Optional ByVal DispPersonFlag As Boolean = True, _
                                            Optional ByVal DispRelationFlag As Boolean = True, _
                                            Optional ByVal DispFamilyID As Integer = -1, _
                                            Optional ByRef PrintDocumentStart As Single = 0) As Single
        ' Running maximum of the right edges; it starts at 0, so elements lying wholly at negative
        ' X never raise it.
        Dim nMaxX As String
        Dim nMinX As Single
        Dim objPerson1 As ctrlPerson
        Dim objRelation1 As System.Windows.Forms.Label
        Dim sFamilyIDCheck As String

        ' 99999 is a starting value larger than any expected X, so the first matching element
        ' lowers it; if nothing matches it stays, and the margin step below turns it into 99994.
        nMinX = 99999
        nMaxX = 0

        ' An empty check string is passed when no family is chosen; otherwise the family's
        ' FamilyIDs list is wrapped in commas, so "3,7" becomes ",3,7,", leaving every ID
        ' delimited on both sides.
        sFamilyIDCheck = ""
        If DispFamilyID >= 0 Then
            sFamilyIDCheck = "," & xFamily(DispFamilyID).FamilyIDs & ","
        End If

        If DispPersonFlag Then
            If Not (objPerson Is Nothing) Then
                For Each objPerson1 In objPerson
                    ' A person's horizontal extent comes from the data position MyPerson.X plus
                    ' the control's Width, not from the control's Left.
                    If CheckPrintPerson(sFamilyIDCheck, objPerson1.MyPerson.ID) Then
                        If (objPerson1.MyPerson.X + objPerson1.Width) > nMaxX Then
                            nMaxX = objPerson1.MyPerson.X + objPerson1.Width
                        End If

                        If nMinX > objPerson1.MyPerson.X Then
                            nMinX = objPerson1.MyPerson.X
                        End If
                    End If
                Next
            End If
        End If

        If DispRelationFlag Then
            If Not (objRelation Is Nothing) Then
                For Each objRelation1 In objRelation
                    ' A relation label is tested with its RelationIDs, ArrowIDs1 and ArrowIDs2
                    ' joined by commas, read from the xRelation entry indexed by the label's Tag;
                    ' its extent comes from the label's own Left and Width.
                    If CheckPrintPerson(sFamilyIDCheck, xRelation(objRelation1.Tag).RelationIDs & "," & xRelation(objRelation1.Tag).ArrowIDs1 & "," & xRelation(objRelation1.Tag).ArrowIDs2) Then
                        If (objRelation1.Left + objRelation1.Width) > nMaxX Then
                            nMaxX = objRelation1.Left + objRelation1.Width
                        End If

                        If nMinX > objRelation1.Left Then
                            nMinX = objRelation1.Left
                        End If
                    End If
                Next
            End If
        End If

        ' Adds a 5-unit margin on each side. Example: persons at X=100 and X=300, each 80 wide,
        ' give min 100 and max 380, which become 95 and 385.
        nMinX = nMinX - 5
        nMaxX = nMaxX + 5

        ' For one family the page starts at the left margin and spans only that group, so the
        ' example yields start 95 and width 290; otherwise the start is 0 and the width runs from
        ' the origin to the right edge.
        If DispFamilyID >= 0 Then
            PrintDocumentStart = nMinX

            GetPrintDocumentWidth = nMaxX - nMinX
        Else
            PrintDocumentStart = 0
            GetPrintDocumentWidth = nMaxX
        End If

        '家族を指定しないときは、全体を印刷する
        If DispFamilyID = -1 Then
            ' Only exactly -1 reaches this branch, which replaces the computed width with the
            ' whole frame width nFrameX, so the scan matters for the result only when a family is
            ' chosen; other negative IDs keep the origin-based maximum.
            GetPrintDocumentWidth = nFrameX
        End If

    End Function

    ''' <summary>
    ''' ドキュメントの高さを得る
    ''' </summary>
    ''' <param name="DispPersonFlag">人を印刷する場合TRUE</param>
    ''' <param name="DispRelationFlag">関係を印刷する場合TRUE</param>
    ''' <param name="DispFamilyID">一つの家族を印刷する場合、その家族番号を指定</param>
    Private Function GetPrintDocumentHeight(Optional ByVal DispPersonFlag As Boolean = True, _
                                            Optional ByVal DispRelationFlag As Boolean = True, _
                                            Optional ByVal DispFamilyID As Integer = -1, _
                                            Optional ByRef PrintDocumentStart As Single = 0) As Single
        Dim nMaxY As String
        Dim nMinY As Single

        Dim objPerson1 As ctrlPerson
        Dim objRelation1 As System.Windows.Forms.Label
        Dim sFamilyIDCheck As String

        ' Same starting values as the width scan, on the Y axis: 99999 for the minimum and 0 for
        ' the maximum.
        nMinY = 99999
        nMaxY = 0

        sFamilyIDCheck = ""
        If DispFamilyID >= 0 Then
            sFamilyIDCheck = "," & xFamily(DispFamilyID).FamilyIDs & ","
        End If

        If DispPersonFlag Then
            If Not (objPerson Is Nothing) Then
                For Each objPerson1 In objPerson
                    ' Same filter as the width scan; the vertical extent uses MyPerson.Y plus the
                    ' control's Height, and for relations the label's Top and Height.
                    If CheckPrintPerson(sFamilyIDCheck, objPerson1.MyPerson.ID) Then
                        If (objPerson1.MyPerson.Y + objPerson1.Height) > nMaxY Then
                            nMaxY = objPerson1.MyPerson.Y + objPerson1.Height
                        End If
                        If nMinY > objPerson1.MyPerson.Y Then
                            nMinY = objPerson1.MyPerson.Y
                        End If
                    End If
                Next
            End If
        End If

        If DispRelationFlag Then
            If Not (objRelation Is Nothing) Then
                For Each objRelation1 In objRelation
                    If CheckPrintPerson(sFamilyIDCheck, xRelation(objRelation1.Tag).RelationIDs & "," & xRelation(objRelation1.Tag).ArrowIDs1 & "," & xRelation(objRelation1.Tag).ArrowIDs2) Then
                        If (objRelation1.Top + objRelation1.Height) > nMaxY Then
                            nMaxY = objRelation1.Top + objRelation1.Height
                        End If

                        If nMinY > objRelation1.Top Then
                            nMinY = objRelation1.Top
                        End If
                    End If
                Next
            End If
        End If

        ' The vertical margin is 15 on each side rather than 5, so a family spanning Y 200 to 360
        ' gives start 185 and height 190.
        nMinY = nMinY - 15
        nMaxY = nMaxY + 15

        If DispFamilyID >= 0 Then
            PrintDocumentStart = nMinY

            GetPrintDocumentHeight = nMaxY - nMinY
        Else
            PrintDocumentStart = 0
            GetPrintDocumentHeight = nMaxY
        End If

        '家族を指定しないときは、全体を印刷する
        If DispFamilyID = -1 Then
            ' As with the width, exactly -1 means the whole frame, nFrameY, whatever the scan
            ' found.
            GetPrintDocumentHeight = nFrameY
        End If

    End Function

    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        PrintPreviewProc()
    End Sub
    ''' <summary>
    ''' Binds the shared PrintDocument to the preview dialog and shows it modally over this form.
    ''' </summary>
    Private Sub PrintPreviewProc()
        ' ドキュメントの割り当てと表示
        PrintPreviewDialog.Document = PrintDocument
        ' Mono's preview leaves its own controller on the document, so the printer's is put back afterwards.
        Dim Controller As System.Drawing.Printing.PrintController = PrintDocument.PrintController
        ' Any exception while the preview renders is reported as a print failure instead of
        ' propagating; the controller restore after the Try block runs on both the normal and the
        ' error path.
        Try
            PrintPreviewDialog.ShowDialog(Me)
        Catch ex As Exception
            MsgBox("印刷に失敗しました。プリンタなどの設定が正しいか確かめてください。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "印刷エラー(プレビューから)")
        End Try
        PrintDocument.PrintController = Controller
    End Sub
    Private Sub mnuPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintSetup.Click
        ' A new dialog is created on each click, but it edits the shared PrintDocument's settings,
        ' so the choices persist for later preview and printing.
        Dim PageSetupDialog As New PageSetupDialog
        ' ドキュメントの割り当てと表示
        PageSetupDialog.Document = PrintDocument
        ' Makes the dialog show margins in millimetres, converting to and from the document's
        ' hundredths of an inch.
        PageSetupDialog.EnableMetric = True
        ' コモン・ダイアログの表示
        PageSetupDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Before the preview appears, it is placed at the top-left corner and sized to the primary
    ''' screen's working area, which excludes the taskbar.
    ''' </summary>
    Private Sub PrintPreviewDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog.Load
        PrintPreviewDialog.Top = 0
        PrintPreviewDialog.Left = 0
        PrintPreviewDialog.Width = Screen.PrimaryScreen.WorkingArea.Width
        PrintPreviewDialog.Height = Screen.PrimaryScreen.WorkingArea.Height
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        PrintProc()
    End Sub
    Private Sub toolPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPrint.Click
        PrintProc()
    End Sub
    ''' <summary>
    ''' Sends the shared PrintDocument straight to the printer without a print dialog; any exception
    ''' becomes an error message box, so the menu and toolbar handlers never see it.
    ''' </summary>
    Private Sub PrintProc()
        Try
            PrintDocument.Print()
        Catch ex As Exception
            MsgBox("印刷に失敗しました。", MsgBoxStyle.Critical, "印刷エラー")
        End Try
    End Sub

    Private Sub toolNewFamilyTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNewFamilyTree.Click
        NewFamilyTree()
    End Sub
    Private Sub mnuNewFamilyTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFamilyTree.Click
        NewFamilyTree()
    End Sub
    ''' <summary>
    ''' Replaces the open tree with a fresh one; nothing is cleared if the unsaved-changes check
    ''' returns False, that is, on Cancel or on a failed save.
    ''' </summary>
    Private Sub NewFamilyTree()
        '全部消去
        If CheckSaveChangeFile() = False Then
            Exit Sub
        End If

        ' Each record array is dropped together with its current-selection reference, so no
        ' selection is left pointing into discarded data.
        xPerson = Nothing
        xNowPerson = Nothing

        xFamily = Nothing
        xNowFamily = Nothing

        xRelation = Nothing
        xNowRelation = Nothing

        ' Frame size, public number and background picture are reset too; CheckChangeFile compares
        ' each of these against its copy.
        nFrameX = 0
        nFrameY = 0

        sPublicNo = ""

        ' Both public-open entries, the menu item and the toolbar drop-down, are hidden as the
        ' public number is cleared.
        mnuPublicOpen.Visible = False
        tooldownPublicOpen.Visible = False

        sBackGroundPic = ""

        '人、家族、関係を最低一つ作成しておく
        MakePerson(-1, True)
        MakeFamily(-1, True)
        MakeRelation(-1, True)

        ' The flag is raised only around the three redraw calls and lowered right after them, so
        ' it covers the form refresh and nothing later.
        bNotUpdateFlag = True

        RedrawPersonForm(xNowPerson)
        RedrawFamilyForm(xNowFamily)
        RedrawRelationForm(xNowRelation)

        bNotUpdateFlag = False

        AdjustmentChangeFrame(False)

        ' This exact name is the new-file marker that CheckChangeFile tests for, so the two
        ' strings have to stay identical.
        NowOpenFile = "新規家系図.kkz"

        tabMain.TabPages(0).Text = NowOpenFile

        MakeFormName()

        ' Runs after every reset and seed step above, and before the final repaint of picMain.
        DeepCopyFamilyTree()

        picMain.Refresh()
    End Sub
    ''' <summary>
    ''' Returns True when the caller may discard the current tree: there are no changes, the user
    ''' answers No, or the save after Yes succeeds. Cancel or a failed SaveFamilyTree(False) leaves
    ''' by Exit Function before the result is assigned, so the Boolean default False is returned.
    ''' </summary>
    Private Function CheckSaveChangeFile() As Boolean
        Dim nAns As Microsoft.VisualBasic.MsgBoxResult
        Dim ret As Boolean

        ret = False
        If CheckChangeFile() Then
            ' Yes means save and then proceed, No means proceed without saving, and Cancel aborts
            ' the caller's action.
            nAns = MsgBox("家系図が変更されています。" & vbCrLf & "保存して終了しますか？", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "終了確認")
            Select Case nAns
                Case MsgBoxResult.No
                    '保存はしない
                Case MsgBoxResult.Yes
                    If SaveFamilyTree(False) = False Then
                        Exit Function
                    End If
                Case MsgBoxResult.Cancel
                    Exit Function
            End Select
        End If

        ' Reached on the no-change path and after the No answer or a successful Yes.
        ret = True

        CheckSaveChangeFile = ret

    End Function
    ''' <summary>
    ''' Returns True when anything kept in the tree differs from the xCopy baseline. The result is
    ''' preset to True, so every early Exit Function means changed; False comes only from the
    ''' all-Nothing case or from passing every comparison.
    ''' </summary>
    Private Function CheckChangeFile() As Boolean
        Dim ret As Boolean
        Dim nPersonID As Integer
        Dim nChildID As Integer
        Dim nPersonDimension As Integer
        Dim nUserDimension As Integer
        Dim nFamilyDimension As Integer
        Dim nRelationDimension As Integer

        ret = True
        CheckChangeFile = True

        ' Under the new-file name, any non-Nothing array counts as a change without comparing it
        ' to the copies, so a new tree holding records always prompts before being discarded.
        If NowOpenFile = "新規家系図.kkz" Then
            If xPerson Is Nothing = False Then Exit Function
            If xFamily Is Nothing = False Then Exit Function
            If xRelation Is Nothing = False Then Exit Function
        End If

        ' If every live and copy array is Nothing there is no data on either side, so nothing has
        ' changed.
        If xPerson Is Nothing And xCopyPerson Is Nothing And _
            xFamily Is Nothing And xCopyFamily Is Nothing And _
            xRelation Is Nothing And xCopyRelation Is Nothing Then
            ret = False
            GoTo Exit_CheckChangeFile
        End If
        ' An array that exists on one side only counts as a change; after these checks each pair
        ' is either both Nothing or both present.
        If xPerson Is Nothing = False And xCopyPerson Is Nothing Then
            Exit Function
        End If
        If xPerson Is Nothing And xCopyPerson Is Nothing = False Then
            Exit Function
        End If

        If xFamily Is Nothing = False And xCopyFamily Is Nothing Then
            Exit Function
        End If
        If xFamily Is Nothing And xCopyFamily Is Nothing = False Then
            Exit Function
        End If

        If xRelation Is Nothing = False And xCopyRelation Is Nothing Then
            Exit Function
        End If
        If xRelation Is Nothing And xCopyRelation Is Nothing = False Then
            Exit Function
        End If

        ' Tree-wide settings: the frame size, public number and background picture must all match
        ' their copies.
        If nCopyFrameX <> nFrameX Then
            Exit Function
        End If
        If nCopyFrameY <> nFrameY Then
            Exit Function
        End If

        If sCopyPublicNo <> sPublicNo Then
            Exit Function
        End If

        If sCopyBackGroundPic <> sBackGroundPic Then
            Exit Function
        End If


        ' Lengths are checked first, so the element loops below can index both arrays over the
        ' same range.
        If xCopyPerson Is Nothing = False And xPerson Is Nothing = False Then
            If xCopyPerson.Length <> xPerson.Length Then
                Exit Function
            End If
        End If

        If xCopyFamily Is Nothing = False And xFamily Is Nothing = False Then
            If xCopyFamily.Length <> xFamily.Length Then
                Exit Function
            End If
        End If

        If xCopyRelation Is Nothing = False And xRelation Is Nothing = False Then
            If xCopyRelation.Length <> xRelation.Length Then
                Exit Function
            End If
        End If

        nPersonID = 0
        nChildID = 0

        If xCopyPerson Is Nothing = False And xPerson Is Nothing = False Then
            ' Records are matched by index, not by ID, so reordering the array counts as a change
            ' even if no record's content changed. Example: identical persons except one X moved
            ' from 100 to 110 exits at the X comparison with True.
            For nPersonDimension = 0 To xPerson.Length - 1
                If xPerson(nPersonDimension).ID <> xCopyPerson(nPersonDimension).ID Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).Horizontal <> xCopyPerson(nPersonDimension).Horizontal Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).LastName <> xCopyPerson(nPersonDimension).LastName Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).LastNameX <> xCopyPerson(nPersonDimension).LastNameX Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).FirstName <> xCopyPerson(nPersonDimension).FirstName Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).FirstNameX <> xCopyPerson(nPersonDimension).FirstNameX Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).NickName <> xCopyPerson(nPersonDimension).NickName Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).HideNickName <> xCopyPerson(nPersonDimension).HideNickName Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).PhotoPath <> xCopyPerson(nPersonDimension).PhotoPath Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).BirthDay <> xCopyPerson(nPersonDimension).BirthDay Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).Death <> xCopyPerson(nPersonDimension).Death Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).DeathDay <> xCopyPerson(nPersonDimension).DeathDay Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).HideAge <> xCopyPerson(nPersonDimension).HideAge Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).UnknownBirthDay <> xCopyPerson(nPersonDimension).UnknownBirthDay Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).Blood <> xCopyPerson(nPersonDimension).Blood Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).Sex <> xCopyPerson(nPersonDimension).Sex Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).SpouseID <> xCopyPerson(nPersonDimension).SpouseID Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).DadID <> xCopyPerson(nPersonDimension).DadID Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).MamID <> xCopyPerson(nPersonDimension).MamID Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).LinePercentSpouse <> xCopyPerson(nPersonDimension).LinePercentSpouse Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).LinePercentDadMam <> xCopyPerson(nPersonDimension).LinePercentDadMam Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).TypeOwn <> xCopyPerson(nPersonDimension).TypeOwn Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).ZipCode <> xCopyPerson(nPersonDimension).ZipCode Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).Address <> xCopyPerson(nPersonDimension).Address Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).TelNumber <> xCopyPerson(nPersonDimension).TelNumber Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).CellphoneNumber <> xCopyPerson(nPersonDimension).CellphoneNumber Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).Memo <> xCopyPerson(nPersonDimension).Memo Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).X <> xCopyPerson(nPersonDimension).X Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).Y <> xCopyPerson(nPersonDimension).Y Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).DispSize <> xCopyPerson(nPersonDimension).DispSize Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).ZOrder <> xCopyPerson(nPersonDimension).ZOrder Then
                    Exit Function
                End If

                ' EventInfo follows the same pattern one level down: presence on both sides, then
                ' equal length, then each entry's Day, Name, PhotoPath and Memo compared by index.
                If xPerson(nPersonDimension).EventInfo Is Nothing = False And xCopyPerson(nPersonDimension).EventInfo Is Nothing Then
                    Exit Function
                End If
                If xPerson(nPersonDimension).EventInfo Is Nothing And xCopyPerson(nPersonDimension).EventInfo Is Nothing = False Then
                    Exit Function
                End If

                If xPerson(nPersonDimension).EventInfo Is Nothing = False And xCopyPerson(nPersonDimension).EventInfo Is Nothing = False Then
                    If xPerson(nPersonDimension).EventInfo.Length <> xCopyPerson(nPersonDimension).EventInfo.Length Then
                        Exit Function
                    End If
                End If

                If xCopyPerson(nPersonDimension).EventInfo Is Nothing = False And xPerson(nPersonDimension).EventInfo Is Nothing = False Then
                    For nUserDimension = 0 To xPerson(nPersonDimension).EventInfo.Length - 1
                        If xPerson(nPersonDimension).EventInfo(nUserDimension).Day <> xCopyPerson(nPersonDimension).EventInfo(nUserDimension).Day Then
                            Exit Function
                        End If
                        If xPerson(nPersonDimension).EventInfo(nUserDimension).Name <> xCopyPerson(nPersonDimension).EventInfo(nUserDimension).Name Then
                            Exit Function
                        End If
                        If xPerson(nPersonDimension).EventInfo(nUserDimension).PhotoPath <> xCopyPerson(nPersonDimension).EventInfo(nUserDimension).PhotoPath Then
                            Exit Function
                        End If
                        If xPerson(nPersonDimension).EventInfo(nUserDimension).Memo <> xCopyPerson(nPersonDimension).EventInfo(nUserDimension).Memo Then
                            Exit Function
                        End If
                    Next nUserDimension
                End If
            Next nPersonDimension
        End If

        If xCopyFamily Is Nothing = False And xFamily Is Nothing = False Then
            For nFamilyDimension = 0 To xFamily.Length - 1
                If xFamily(nFamilyDimension).ID <> xCopyFamily(nFamilyDimension).ID Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).Name <> xCopyFamily(nFamilyDimension).Name Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).Memo <> xCopyFamily(nFamilyDimension).Memo Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).FamilyIDs <> xCopyFamily(nFamilyDimension).FamilyIDs Then
                    Exit Function
                End If

                ' Colours are compared by R, G and B only, so two colours that differ only in
                ' alpha count as equal.
                If xFamily(nFamilyDimension).BackClor.R <> xCopyFamily(nFamilyDimension).BackClor.R Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).BackClor.G <> xCopyFamily(nFamilyDimension).BackClor.G Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).BackClor.B <> xCopyFamily(nFamilyDimension).BackClor.B Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).ForeClor.R <> xCopyFamily(nFamilyDimension).ForeClor.R Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).ForeClor.G <> xCopyFamily(nFamilyDimension).ForeClor.G Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).ForeClor.B <> xCopyFamily(nFamilyDimension).ForeClor.B Then
                    Exit Function
                End If

                ' The frame pen is compared by its colour channels, Bold and Line.
                If xFamily(nFamilyDimension).FramePen.Color.R <> xCopyFamily(nFamilyDimension).FramePen.Color.R Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).FramePen.Color.G <> xCopyFamily(nFamilyDimension).FramePen.Color.G Then
                    Exit Function
                End If
                If xFamily(nFamilyDimension).FramePen.Color.B <> xCopyFamily(nFamilyDimension).FramePen.Color.B Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).FramePen.Bold <> xCopyFamily(nFamilyDimension).FramePen.Bold Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).FramePen.Line <> xCopyFamily(nFamilyDimension).FramePen.Line Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).PicturePath <> xCopyFamily(nFamilyDimension).PicturePath Then
                    Exit Function
                End If

                If xFamily(nFamilyDimension).ZOrder <> xCopyFamily(nFamilyDimension).ZOrder Then
                    Exit Function
                End If
            Next nFamilyDimension
        End If

        ' Relations get the same index-by-index comparison, covering the ID lists, colours, pen,
        ' LineKind, LinePercentRelation, position, PicturePath, AppOpt, AppPath and ZOrder.
        If xCopyRelation Is Nothing = False And xRelation Is Nothing = False Then
            For nRelationDimension = 0 To xRelation.Length - 1
                If xRelation(nRelationDimension).ID <> xCopyRelation(nRelationDimension).ID Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Name <> xCopyRelation(nRelationDimension).Name Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Vertical <> xCopyRelation(nRelationDimension).Vertical Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Memo <> xCopyRelation(nRelationDimension).Memo Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).RelationIDs <> xCopyRelation(nRelationDimension).RelationIDs Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).ArrowIDs1 <> xCopyRelation(nRelationDimension).ArrowIDs1 Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).ArrowIDs2 <> xCopyRelation(nRelationDimension).ArrowIDs2 Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).BackClor.R <> xCopyRelation(nRelationDimension).BackClor.R Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).BackClor.G <> xCopyRelation(nRelationDimension).BackClor.G Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).BackClor.B <> xCopyRelation(nRelationDimension).BackClor.B Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).ForeClor.R <> xCopyRelation(nRelationDimension).ForeClor.R Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).ForeClor.G <> xCopyRelation(nRelationDimension).ForeClor.G Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).ForeClor.B <> xCopyRelation(nRelationDimension).ForeClor.B Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Pen.Color.R <> xCopyRelation(nRelationDimension).Pen.Color.R Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).Pen.Color.G <> xCopyRelation(nRelationDimension).Pen.Color.G Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).Pen.Color.B <> xCopyRelation(nRelationDimension).Pen.Color.B Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Pen.Bold <> xCopyRelation(nRelationDimension).Pen.Bold Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Pen.Line <> xCopyRelation(nRelationDimension).Pen.Line Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).LineKind <> xCopyRelation(nRelationDimension).LineKind Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).LinePercentRelation <> xCopyRelation(nRelationDimension).LinePercentRelation Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).X <> xCopyRelation(nRelationDimension).X Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).Y <> xCopyRelation(nRelationDimension).Y Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).PicturePath <> xCopyRelation(nRelationDimension).PicturePath Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).AppOpt <> xCopyRelation(nRelationDimension).AppOpt Then
                    Exit Function
                End If
                If xRelation(nRelationDimension).AppPath <> xCopyRelation(nRelationDimension).AppPath Then
                    Exit Function
                End If

                If xRelation(nRelationDimension).ZOrder <> xCopyRelation(nRelationDimension).ZOrder Then
                    Exit Function
                End If
            Next nRelationDimension
        End If

        ' Reached only when every comparison matched.
        ret = False

Exit_CheckChangeFile:
        CheckChangeFile = ret

    End Function
    ''' <summary>
    ''' Calls SaveFamilyTree with True, whereas the unsaved-changes prompt calls it with False; the
    ''' Boolean result is ignored here.
    ''' </summary>
    Private Sub mnuAddSaveFamilyTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddSaveFamilyTree.Click
        SaveFamilyTree(True)
    End Sub

#Region "家族名操作"

    ''' <summary>
    ''' When the box is left empty, the grey placeholder 新規家族 is written back before
    ''' UpdateFamily(-1) is called; non-empty text is left untouched.
    ''' </summary>
    Private Sub txtFamilyName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyName.LostFocus
        '家族名のテキストからフォーカスが外れたとき呼ばれる

        If txtFamilyName.Text = "" Then
            txtFamilyName.Text = "新規家族"
            txtFamilyName.ForeColor = Color.Gray
            UpdateFamily(-1)
        End If

    End Sub

#End Region

#Region "関連名操作"

    ''' <summary>
    ''' Same handling as the family name: an empty box gets the grey placeholder 新規関係 before
    ''' UpdateRelation(-1) is called.
    ''' </summary>
    Private Sub txtRelationName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationName.LostFocus
        '関連名のテキストからフォーカスが外れたとき呼ばれる

        If txtRelationName.Text = "" Then
            txtRelationName.Text = "新規関係"
            txtRelationName.ForeColor = Color.Gray
            UpdateRelation(-1)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The Up menu passes 1 and the Left menu passes 0 to the shared AddSpaceLeftUpProc.
    ''' </summary>
    Private Sub mnuAddSpaceUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddSpaceUp.Click
        AddSpaceLeftUpProc(1)
    End Sub

    Private Sub mnuAddSpaceLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddSpaceLeft.Click
        AddSpaceLeftUpProc(0)
    End Sub

End Class
