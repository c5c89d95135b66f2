' Handles the main form's menu, toolbar, context-menu and button events. These cover adding
' margins around the drawing, looking up an address on a map, and picking people, families and
' relations from list dialogs. They also create and delete items, switch the info panel, open help
' and export all data to an Excel template. Throughout, tabEdit.SelectedIndex values 0, 1 and 2
' mean person, family and relation, and most handlers set that tab before delegating to shared
' form routines such as MakeNewFamily, DeleteObject or DfoultPositionEdit. Selections come back
' from ListDialog as text and are turned into integers with Val. Each integer indexes both a data
' collection and its matching control array, so the two must stay aligned.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "メンバ変数"

    '個人


    '家族

    '関係

    '更新フラグ
    'True：各フォームの更新を通知するイベントをスキップする

    '環境変数


#End Region

#Region "余白追加"
    ''' <summary>
    ''' 余白追加処理
    ''' </summary>
    ''' <param name="UpLeft">0:左、1:上、2:下、3:右</param>
    ''' <remarks></remarks>
    Private Sub AddSpaceLeftUpProc(ByVal UpLeft As Integer)
        ' Amount of space the user entered; for left and top it may be rounded up before use.
        Dim i As Integer
        Dim frmAS As AddSpacePoint
        Dim sMessage As String = ""

        ' Only the label shown in the dialog depends on these cases; an UpLeft outside 0 to 3
        ' leaves the label empty.
        If UpLeft = 0 Then sMessage = "左の余白"
        If UpLeft = 1 Then sMessage = "上の余白"
        If UpLeft = 2 Then sMessage = "下の余白"
        If UpLeft = 3 Then sMessage = "右の余白"

        frmAS = New AddSpacePoint(100, sMessage)
        ' Cancelling disposes the dialog and leaves the drawing untouched; on OK the value is read
        ' before Dispose, because it cannot be read afterwards.
        If frmAS.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            i = frmAS.SpaceValue
            frmAS.Dispose()
        Else
            frmAS.Dispose()
            Exit Sub
        End If

        ' Left and top margins are made by moving every person and relation right or down. Bottom
        ' and right margins only enlarge the frame in the Else branch.
        If UpLeft = 0 Or UpLeft = 1 Then
            ' With the grid shown and snapping on, the shift is rounded up to the next multiple of
            ' 8 so moved items stay on grid points: 100 becomes 104, while 96 and 0 stay
            ' unchanged.
            If (Me.mnuDispGrid.Checked = True) And (Me.xSetting.Base_NotSnapToGrid = False) Then
                Do
                    If i Mod 8 = 0 Then Exit Do
                    i = i + 1
                Loop
            End If
            ' Set when at least one collection exists; if neither people nor relations are loaded,
            ' nothing is redrawn.
            Dim bUpdSts As Boolean = False

            '個人
            If Me.xPerson IsNot Nothing Then
                Dim ff As clsPerson
                For Each ff In Me.xPerson
                    If UpLeft = 0 Then ff.X = ff.X + i

                    If UpLeft = 1 Then ff.Y = ff.Y + i
                Next
                bUpdSts = True
            End If

            '関係
            If Me.xRelation IsNot Nothing Then
                Dim rr As clsRelation
                For Each rr In Me.xRelation
                    If UpLeft = 0 Then rr.X = rr.X + i

                    If UpLeft = 1 Then rr.Y = rr.Y + i
                Next
                bUpdSts = True
            End If

            If Not bUpdSts Then Exit Sub

            ' After the coordinates change, people, families and relations are rebuilt in that
            ' order, and the resize frame is adjusted last.
            Me.MakePerson(-1, True)
            Me.MakeFamily(-1, True)
            Me.MakeRelation(-1, True)
            Me.AdjustmentChangeFrame(False)
        Else
            ' nFrameX and nFrameY are frame offsets inside picMain, so the handle is placed by
            ' adding picMain's position. No grid rounding is applied to these two sides.
            If UpLeft = 2 Then Me.nFrameY = Me.nFrameY + i
            If UpLeft = 3 Then Me.nFrameX = Me.nFrameX + i

            Me.picChangeFrame.Left = Me.nFrameX + Me.picMain.Left
            Me.picChangeFrame.Top = Me.nFrameY + Me.picMain.Top
        End If
    End Sub

#End Region

#Region "住所ボタン・ＩＤボタン操作"
    ''' <summary>
    ''' Builds a map search URL from the address text by percent-encoding its UTF-8 bytes, then
    ''' hands it to OpenWithShell.
    ''' </summary>
    Private Sub btnMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMap.Click
        Dim GoogleMapSearchURL As String
        Dim EncodeFix As String


        '文字コード指定
        Dim s As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        Dim b As Byte() = s.GetBytes(txtAddress.Text)
        '16進数表記の文字列にする（-も入れる）
        EncodeFix = Replace("-" & System.BitConverter.ToString(b), "-", "%")
        ' Each byte now takes exactly three characters, so "%20" can only match a whole space
        ' byte; "%41%20%42" becomes "%41+%42".
        EncodeFix = Replace(EncodeFix, "%20", "+")

        GoogleMapSearchURL = "http://local.google.co.jp/maps?f=q&hl=ja&q=" & EncodeFix & _
        "&ie=UTF8&z=16&om=1&iwloc=addr"

        OpenWithShell(GoogleMapSearchURL)

    End Sub
#End Region

#Region "PreView"
    Private Sub toolPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPrintPreview.Click
        PrintPreviewProc()
    End Sub

#End Region

#Region "個人ボタン"

    ''' <summary>
    ''' Lists all people for a single choice. The chosen value goes through Val, and the result
    ''' indexes both objPerson and xPerson, so a non-numeric value would select index 0.
    ''' </summary>
    Private Sub btnID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnID.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "個人IDの一覧"
        dlg.SelectMode = SelectionMode.One
        dlg.PutList(Me.xPerson)

        dlg.FormLeft = Cursor.Position.X
        dlg.FormTop = Cursor.Position.Y

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Existing highlighting and multi-selection are cleared before the chosen person is
            ' selected and sent to the edit form.
            Me.ClearSelectBackColor()
            Me.ClearMultiSelectAll()

            Me.MultiSelectAll()
            Me.objPerson(CInt(Val(dlg.SelectValues))).SelectPerson()
            Me.SendPerson(Me.xPerson(CInt(Val(dlg.SelectValues))))
        End If

        dlg.Dispose()
    End Sub
#End Region

#Region "家族ボタン"


    ''' <summary>
    ''' Same pattern for families, except that the edit form is refilled from the chosen family
    ''' before its control is selected.
    ''' </summary>
    Private Sub btnFamilyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFamilyID.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "家族IDの一覧"
        dlg.SelectMode = SelectionMode.One
        dlg.PutList(Me.xFamily)

        dlg.FormLeft = Cursor.Position.X
        dlg.FormTop = Cursor.Position.Y

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' xNowFamily must be set first, because the lines below read its ID and pass it to
            ' RedrawFamilyForm.
            Me.xNowFamily = Me.xFamily(CInt(Val(dlg.SelectValues)))
            Me.ClearSelectBackColor()
            Me.ClearMultiSelectAll()

            Me.sFamilyMultiSelect = Me.xNowFamily.ID
            ' The flag is raised only while the edit fields are refilled programmatically, so
            ' their change events don't write back to the family.
            Me.bNotUpdateFlag = True
            Me.RedrawFamilyForm(Me.xNowFamily)
            Me.bNotUpdateFlag = False

            Me.MultiSelectAll()
            Me.objFamily(CInt(Val(dlg.SelectValues))).Select()
        End If

        dlg.Dispose()

    End Sub
#End Region

#Region "関係ボタン"

    ''' <summary>
    ''' Relation counterpart of btnFamilyID_Click; xNowRelation is set first, and the flag guards
    ''' the redraw in the same way.
    ''' </summary>
    Private Sub btnRelationID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelationID.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "関係IDの一覧"
        dlg.SelectMode = SelectionMode.One
        dlg.PutList(Me.xRelation)

        dlg.FormLeft = Cursor.Position.X
        dlg.FormTop = Cursor.Position.Y

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.xNowRelation = Me.xRelation(CInt(Val(dlg.SelectValues)))
            Me.ClearSelectBackColor()
            Me.ClearMultiSelectAll()

            Me.sRelationMultiSelect = Me.xNowRelation.ID
            Me.bNotUpdateFlag = True
            Me.RedrawRelationForm(Me.xNowRelation)
            Me.bNotUpdateFlag = False

            Me.MultiSelectAll()
            Me.objRelation(CInt(Val(dlg.SelectValues))).Select()
        End If

        dlg.Dispose()
    End Sub



    ''' <summary>
    ''' Multi-choice picker for a family's member IDs. The current text is passed in so existing
    ''' members appear preselected, and the text box is overwritten only on OK.
    ''' </summary>
    Private Sub btnFamilySelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFamilySelect.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "家族とする個人IDの一覧"
        dlg.SelectMode = SelectionMode.MultiSimple
        dlg.PutList(Me.xPerson)
        dlg.SelectValues = Me.txtFamilyIDs.Text

        ' Subtracting the dialog width opens it to the left of the cursor.
        dlg.FormLeft = Cursor.Position.X - dlg.Width
        dlg.FormTop = Cursor.Position.Y
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtFamilyIDs.Text = dlg.SelectValues
        End If

        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same picker for the relation's member IDs, written back to txtRelationIDs only on OK.
    ''' </summary>
    Private Sub btnRilationSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRilationSelect.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "関係とする個人IDの一覧"
        dlg.SelectMode = SelectionMode.MultiSimple
        dlg.PutList(Me.xPerson)
        dlg.SelectValues = Me.txtRelationIDs.Text

        dlg.FormLeft = Cursor.Position.X - dlg.Width
        dlg.FormTop = Cursor.Position.Y
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtRelationIDs.Text = dlg.SelectValues
        End If

        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same picker for the first arrow ID list, kept in txtArrowIDs1.
    ''' </summary>
    Private Sub btnArrowIDs1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArrowIDs1.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "関係とする個人IDの一覧(→)"
        dlg.SelectMode = SelectionMode.MultiSimple
        dlg.PutList(Me.xPerson)
        dlg.SelectValues = Me.txtArrowIDs1.Text

        dlg.FormLeft = Cursor.Position.X - dlg.Width
        dlg.FormTop = Cursor.Position.Y
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtArrowIDs1.Text = dlg.SelectValues
        End If

        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same picker for the second arrow ID list, kept in txtArrowIDs2.
    ''' </summary>
    Private Sub btnArrowIDs2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArrowIDs2.Click
        Dim dlg As ListDialog

        dlg = New ListDialog
        dlg.DialogTitle = "関係とする個人IDの一覧(→)"
        dlg.SelectMode = SelectionMode.MultiSimple
        dlg.PutList(Me.xPerson)
        dlg.SelectValues = Me.txtArrowIDs2.Text

        dlg.FormLeft = Cursor.Position.X - dlg.Width
        dlg.FormTop = Cursor.Position.Y
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtArrowIDs2.Text = dlg.SelectValues
        End If

        dlg.Dispose()
    End Sub
#End Region

#Region "新しい家族を作成"
    ''' <summary>
    ''' The tab is switched first so the new family is created while the family edit page is active.
    ''' </summary>
    Private Sub toolNewFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNewFamily.Click
        Me.tabEdit.SelectedIndex = 1
        MakeNewFamily(Nothing)
    End Sub

#End Region

#Region "新しい関係を作成"
    Private Sub toolNewRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNewRelation.Click
        Me.tabEdit.SelectedIndex = 2
        MakeNewRelation(Nothing)
    End Sub

    ''' <summary>
    ''' Context-menu counterpart of the person creation command; it switches to tab 0 before calling
    ''' NewPerson.
    ''' </summary>
    Private Sub cmnuNewPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNewPerson.Click
        Me.tabEdit.SelectedIndex = 0
        NewPerson()
    End Sub

    Private Sub cmnuNewFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNewFamily.Click
        Me.tabEdit.SelectedIndex = 1
        MakeNewFamily(Nothing)
    End Sub

    Private Sub cmnuNewRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNewRelation.Click
        Me.tabEdit.SelectedIndex = 2
        MakeNewRelation(Nothing)
    End Sub


    ''' <summary>
    ''' Context menu entry for a top margin; codes follow AddSpaceLeftUpProc, where 1 is top and 0
    ''' is left.
    ''' </summary>
    Private Sub cmnuAddSpaceUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddSpaceUp.Click
        AddSpaceLeftUpProc(1)
    End Sub

    Private Sub cmnuAddSpaceLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddSpaceLeft.Click
        AddSpaceLeftUpProc(0)
    End Sub

    Private Sub mnuNewFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFamily.Click
        Me.tabEdit.SelectedIndex = 1
        MakeNewFamily(Nothing)
    End Sub

    Private Sub mnuNewRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewRelation.Click
        Me.tabEdit.SelectedIndex = 2
        MakeNewRelation(Nothing)
    End Sub
#End Region

#Region "削除"
    ''' <summary>
    ''' Every delete entry calls the same DeleteObject. mnuEdit_Click enables, and cmnuMain_Opening
    ''' shows, only the entry that matches the active tab.
    ''' </summary>
    Private Sub mnuDelFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelFamily.Click
        DeleteObject()
    End Sub

    Private Sub mnuDelRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelRelation.Click
        DeleteObject()
    End Sub

    ''' <summary>
    ''' Before the context menu appears, the active tab's current item is clicked so commands apply
    ''' to it, and only the entries for that tab are shown.
    ''' </summary>
    Private Sub cmnuMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmnuMain.Opening
        Dim mlt As Boolean

        mlt = False
        ' Multi-selection state is captured before the simulated click, so that click cannot
        ' change it.
        If MultiSelectFlag() = True Then mlt = True

        ' The current item of the active tab, when there is one, is clicked first so the menu acts
        ' on it, keeping any multi-selection when one exists.
        Select Case tabEdit.SelectedIndex
            Case 0
                ' Here the current item's ID, not a list position, indexes the control array, so
                ' IDs must match array indices.
                If Not xNowPerson Is Nothing Then ClickPerson(objPerson(xNowPerson.ID), False, True, True, mlt)

            Case 1
                If Not xNowFamily Is Nothing Then ClickFamily(objFamily(xNowFamily.ID), False, True, True, mlt)

            Case 2
                If Not xNowRelation Is Nothing Then ClickRelation(objRelation(xNowRelation.ID), False, True, True, mlt)

        End Select

        bNotMouseUpSelect = True
        ' Every tab-specific entry is hidden first, and then only the active tab's entries are
        ' shown. Selecting a family's people is offered only on the family tab.
        cmnuDelPerson.Visible = False
        cmnuDelFamily.Visible = False
        cmnuDelRelation.Visible = False
        cmnuSelectFamilyPerson.Visible = False

        Select Case tabEdit.SelectedIndex
            Case 0
                cmnuDelPerson.Visible = True

            Case 1
                cmnuDelFamily.Visible = True
                cmnuSelectFamilyPerson.Visible = True

            Case 2
                cmnuDelRelation.Visible = True

        End Select
    End Sub

#Region "編集メニュー"
    ''' <summary>
    ''' The delete items are disabled first; a tab index outside 0 to 2 leaves all three disabled.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        mnuDelPerson.Enabled = False
        mnuDelFamily.Enabled = False
        mnuDelRelation.Enabled = False

        Select Case tabEdit.SelectedIndex
            Case 0
                mnuDelPerson.Enabled = True

            Case 1
                mnuDelFamily.Enabled = True

            Case 2
                mnuDelRelation.Enabled = True

        End Select
    End Sub

    Private Sub cmnuDelPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelPerson.Click
        DeleteObject()
    End Sub

    Private Sub cmnuDelFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelFamily.Click
        DeleteObject()
    End Sub

    Private Sub cmnuDelRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelRelation.Click
        DeleteObject()
    End Sub

#End Region


#End Region

#Region "拡大縮小"
    'Resize
    Private Sub FamilyTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Static, so it keeps the timestamp of the last layout across calls. During a continuous
        ' resize, DfoultPositionEdit runs at most once for each distinct second stamp. On the
        ' first call the empty value never matches, so layout runs.
        Static bScreenResize As String

        If bScreenResize <> Format(Now, "yyyyMMddhhmmss") Then
            DfoultPositionEdit()
            bScreenResize = Format(Now, "yyyyMMddhhmmss")
        End If
    End Sub

    ''' <summary>
    ''' Lays the form out once more when the user finishes dragging, covering changes skipped by the
    ''' per-second check in Resize.
    ''' </summary>
    Private Sub FamilyTree_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        DfoultPositionEdit()
    End Sub

#End Region

#Region "HELP・バージョン情報"

    ''' <summary>
    ''' Opens the help address, and when the webPR browser is visible, also downloads fresh ad
    ''' content and saves it to CONST_PRODUCT_PR_URL.
    ''' </summary>
    Private Sub mnuHelpOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpOnline.Click
        Dim xHTML As clsHTML
        Dim sRet As String
        Dim FILE As clsFile
        Dim bRtn As Boolean

        OpenWithShell(CONST_HELP_URL)

        If Me.webPR.Visible = True Then
            '広告取得
            xHTML = New clsHTML()
            sRet = xHTML.GetHtml(CONST_GET_PR_URL, Nothing)

            ' An empty response leaves the saved content unchanged.
            If sRet <> "" Then
                FILE = New clsFile()
                bRtn = FILE.WriteFile(CONST_PRODUCT_PR_URL, sRet)
            End If
        End If
    End Sub

#End Region

#Region "メニューの表示切替"
    Private Sub mnuDispInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispInfo.Click
        DispInfoMenu(mnuDispInfo.Checked)
    End Sub

    Private Sub toolDispInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolDispInfo.Click
        DispInfoMenu(toolDispInfo.Checked)
    End Sub

    ''' <summary>
    ''' Keeps the menu item and toolbar button in step. Both are set to the opposite of the value
    ''' passed, so they always end up agreeing, and then the layout is recalculated.
    ''' </summary>
    Private Sub DispInfoMenu(ByVal Checked As Boolean)
        Static bDispInfoMenuChange As Boolean
        Dim bData As Boolean = True

        ' Static guard against re-entry while the two Checked states are being set.
        If bDispInfoMenuChange = True Then Exit Sub

        bDispInfoMenuChange = True
        Select Case Checked
            Case False
                Me.toolDispInfo.Checked = True
                Me.mnuDispInfo.Checked = True

            Case True
                Me.toolDispInfo.Checked = False
                Me.mnuDispInfo.Checked = False

        End Select
        bDispInfoMenuChange = False

        DfoultPositionEdit()
    End Sub

#End Region

#Region "EXCELへエクスポート"
    ''' <summary>
    ''' Fills the four sheets of an Excel template through late-bound COM, pasting tab-separated
    ''' text from the clipboard onto each one.
    ''' </summary>
    Private Sub mnuExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportExcel.Click
        Dim aStringPerson As String
        Dim aStringEvent As String
        Dim aStringFamily As String
        Dim aStringRelation As String
        Dim excel As Object
        Dim book As Object
        Dim sheet As Object

        Try
            ' Export stops only when all three collections are Nothing; loaded but empty
            ' collections are still exported.
            If Me.xPerson Is Nothing And Me.xFamily Is Nothing And Me.xRelation Is Nothing Then
                MsgBox("出力する情報がありません。", MsgBoxStyle.Critical, "EXCELへエクスポート")
                Exit Sub
            End If

            excel = CreateObject("Excel.Application")
            Try
                ' In Excel's Workbooks.Open, the second argument 0 is UpdateLinks, so external
                ' links are not updated. Any failure here is reported as a missing template.
                book = excel.Workbooks.Open(CONST_EXPORT_FILE, 0)
            Catch ex As Exception
                MsgBox("エクスポート用のテンプレートファイル(家系図のエクスポート.XLT)が見つかりません。", MsgBoxStyle.Critical, "EXCELへエクスポート")
                Exit Sub
            End Try

            ' Excel is shown and left open with the filled workbook for the user.
            excel.Application.Visible = True

            System.Threading.Thread.Sleep(30)

            ' Each sheet follows the same steps. The text is put on the clipboard, the sheet is
            ' activated and A1 selected, and a short pause with DoEvents lets messages be
            ' processed before Paste. Excel then splits tabs into columns and lines into rows.
            aStringPerson = GetPersonInfoTAB()
            ' The sheet names must exist in the template; a missing one throws, and the outer
            ' Catch reports the failure.
            sheet = book.Worksheets("個人情報")
            Clipboard.SetDataObject(aStringPerson)
            sheet.Activate()
            sheet.Range("A1").Select()
            System.Threading.Thread.Sleep(5)
            Windows.Forms.Application.DoEvents()
            sheet.Paste()

            ' AutoFit covers only columns A to Z and rows 1 to 1000; cells beyond those ranges
            ' keep the template's sizes.
            sheet.Range("A:Z").EntireColumn.AutoFit()
            sheet.Range("1:1000").EntireRow.AutoFit()

            ' An empty DataObject replaces the exported text, so it doesn't stay on the clipboard
            ' between sheets or after the export.
            Clipboard.SetDataObject(New DataObject)
            sheet = Nothing

            ' Events go to the second sheet with the same paste steps.
            aStringEvent = GetEventInfoTAB()
            sheet = book.Worksheets("イベント情報")
            Clipboard.SetDataObject(aStringEvent)
            sheet.Activate()
            sheet.Range("A1").Select()
            System.Threading.Thread.Sleep(5)
            Windows.Forms.Application.DoEvents()
            sheet.Paste()

            sheet.Range("A:Z").EntireColumn.AutoFit()
            sheet.Range("1:1000").EntireRow.AutoFit()

            Clipboard.SetDataObject(New DataObject)
            sheet = Nothing

            ' Families go to the third sheet.
            aStringFamily = GetFamilyInfoTAB()
            sheet = book.Worksheets("家族情報")
            Clipboard.SetDataObject(aStringFamily)
            sheet.Activate()
            sheet.Range("A1").Select()
            System.Threading.Thread.Sleep(5)
            Windows.Forms.Application.DoEvents()
            sheet.Paste()

            sheet.Range("A:Z").EntireColumn.AutoFit()
            sheet.Range("1:1000").EntireRow.AutoFit()

            Clipboard.SetDataObject(New DataObject)
            sheet = Nothing

            ' Relations go to the fourth and last sheet.
            aStringRelation = GetRelationInfoTAB()
            sheet = book.Worksheets("関係情報")
            Clipboard.SetDataObject(aStringRelation)
            sheet.Activate()
            sheet.Range("A1").Select()
            System.Threading.Thread.Sleep(5)
            Windows.Forms.Application.DoEvents()
            sheet.Paste()

            sheet.Range("A:Z").EntireColumn.AutoFit()
            sheet.Range("1:1000").EntireRow.AutoFit()

            Clipboard.SetDataObject(New DataObject)
            sheet = Nothing

            System.Threading.Thread.Sleep(2)
            Windows.Forms.Application.DoEvents()
            ' The workbook is left with the person sheet active.
            book.Worksheets("個人情報").Activate()
        Catch ex As Exception
            MsgBox("EXCELへのエクスポートに失敗しました。", MsgBoxStyle.Critical, "EXCELへエクスポート")
        End Try

    End Sub
#End Region
End Class
