' Holds the form's property-panel logic for families, people and relations: file pickers, the
' version and settings dialogs, creating and redrawing families, and person selection. Family
' records live in xFamily, indexed by ID. Each record has a Label in objFamily and a PictureBox in
' objFamilyPic at the same index, built or refreshed by MakeFamily. A new family goes through
' MakeNewFamily, then RedrawFamilyForm (with bNotUpdateFlag raised), then UpdateFamily, which
' writes the panel back and rebuilds that label. Person selection toggles MultiSelected on the
' ctrlPerson controls in objPerson and then re-highlights every selected one.
Option Explicit On

Imports Microsoft.VisualBasic

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "フォーム描画"

    ''' <summary>
    ''' 顔写真ファイル選択ダイアログを表示する。
    ''' </summary>
    Private Sub OpenFacePicFileDialog()
        ' Exceptions from the dialog or from loading the image go to the outer Catch and show a
        ' message. txtPicPath is assigned before the image loads, so it may already hold the new
        ' path by then, but UpdatePerson is not reached.
        Try

            Dim dlg As New OpenFileDialog()
            Dim sPicPath As String = txtPicPath.Text
            ' The last element of the split is the file name. For "C:\img\face.jpg" the parts are
            ' "C:", "img" and "face.jpg", and the dialog is preselected with "face.jpg".
            Dim sRet() As String = Split(sPicPath, "\")
            If sPicPath = "" Then
                dlg.FileName = ""
            Else
                dlg.FileName = sRet(sRet.Length - 1)
            End If
            If sPicPath <> "" Then
                Try
                    ' Takes the text minus the file name and its separating backslash. For
                    ' "C:\img\face.jpg" that is 15 - 8 - 1 = 6 characters, giving "C:\img". For a
                    ' bare name such as "face.jpg" the length is -1, Mid throws, and the inner
                    ' Catch lets the dialog open without an initial directory.
                    dlg.InitialDirectory = Mid(sPicPath, 1, Len(sPicPath) - Len(sRet(sRet.Length - 1)) - 1)
                Catch ex As Exception

                End Try
            End If
            ' Two filter entries, images first and all files second; the first entry is the one
            ' shown when the dialog opens.
            dlg.Filter = "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
            dlg.Title = "イメージ ファイルの選択"
            ' RestoreDirectory puts the process's current directory back after the dialog closes.
            dlg.RestoreDirectory = True
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txtPicPath.Text = dlg.FileName
                ' The image is loaded through ChangeEffectiveImage with the open document's path,
                ' the same helper the family panel uses for stored paths. UpdatePerson runs only
                ' after the text box holds the new path.
                picFace.Image = ChangeEffectiveImage(NowOpenFile, dlg.FileName)
                UpdatePerson()

            End If
        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & ControlChars.CrLf & "ファイル形式が違う可能性などが考えられます。", vbExclamation, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Delegates to the family picture picker.
    ''' </summary>
    Private Sub btnFamilyPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamilyPic.Click
        OpenFamilyPicFileDialog()

    End Sub

    ''' <summary>
    ''' 画像ファイル選択ダイアログを表示する。
    ''' </summary>
    Private Sub OpenFamilyPicFileDialog()
        ' Same path parsing and dialog steps as the face picture, applied to the family fields.
        ' Its final UpdateFamily copies txtFamilyPic.Text into the current family's PicturePath
        ' and rebuilds that family's label and picture.
        Try

            Dim dlg As New OpenFileDialog()
            Dim sPicPath As String = txtFamilyPic.Text
            Dim sRet() As String = Split(sPicPath, "\")
            If sPicPath = "" Then
                dlg.FileName = ""
            Else
                dlg.FileName = sRet(sRet.Length - 1)
            End If
            If sPicPath <> "" Then
                Try
                    dlg.InitialDirectory = Mid(sPicPath, 1, Len(sPicPath) - Len(sRet(sRet.Length - 1)) - 1)
                Catch ex As Exception

                End Try
            End If
            dlg.Filter = "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
            dlg.Title = "イメージ ファイルの選択"
            dlg.RestoreDirectory = True
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txtFamilyPic.Text = dlg.FileName
                picFamilyPic.Image = ChangeEffectiveImage(NowOpenFile, dlg.FileName)
                UpdateFamily()

            End If
        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & ControlChars.CrLf & "ファイル形式が違う可能性などが考えられます。", vbExclamation, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Delegates to the relation picture picker.
    ''' </summary>
    Private Sub btnRelationPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelationPic.Click
        OpenRelationPicFileDialog()

    End Sub

    ''' <summary>
    ''' 画像ファイル選択ダイアログを表示する。
    ''' </summary>
    Private Sub OpenRelationPicFileDialog()
        ' Same steps as the family picker, writing to the relation picture controls and finishing
        ' with UpdateRelation.
        Try

            Dim dlg As New OpenFileDialog()
            Dim sPicPath As String = txtRelationPic.Text
            Dim sRet() As String = Split(sPicPath, "\")
            If sPicPath = "" Then
                dlg.FileName = ""
            Else
                dlg.FileName = sRet(sRet.Length - 1)
            End If
            If sPicPath <> "" Then
                Try
                    dlg.InitialDirectory = Mid(sPicPath, 1, Len(sPicPath) - Len(sRet(sRet.Length - 1)) - 1)
                Catch ex As Exception

                End Try
            End If
            dlg.Filter = "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
            dlg.Title = "イメージ ファイルの選択"
            dlg.RestoreDirectory = True
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txtRelationPic.Text = dlg.FileName
                picRelationPic.Image = ChangeEffectiveImage(NowOpenFile, dlg.FileName)
                UpdateRelation()

            End If
        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & ControlChars.CrLf & "ファイル形式が違う可能性などが考えられます。", vbExclamation, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' アプリケーションを開くファイルを開く
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnRelationApp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRelationApp.Click
        ' Picks the file a relation opens. The filter and title depend on which optRelationApp
        ' option is checked, and only the path is stored; no image is loaded.
        Try

            Dim dlg As New OpenFileDialog()
            Dim sAPPPath As String = txtRelationApp.Text
            Dim sRet() As String = Split(sAPPPath, "\")
            If sAPPPath = "" Then
                dlg.FileName = ""
            Else
                dlg.FileName = sRet(sRet.Length - 1)
            End If
            If sAPPPath <> "" Then
                Try
                    dlg.InitialDirectory = Mid(sAPPPath, 1, Len(sAPPPath) - Len(sRet(sRet.Length - 1)) - 1)
                Catch ex As Exception

                End Try
            End If
            ' With the first option checked the handler returns before any dialog, so the parsing
            ' above has no effect. If no option is checked, the dialog opens with no filter and
            ' the default title.
            If optRelationApp0.Checked = True Then
                Exit Sub

            ElseIf optRelationApp1.Checked = True Then
                dlg.Filter = "家系図 ファイル(*.kkz)|*.kkz"
                dlg.Title = "家系図ファイルの選択"

            ElseIf optRelationApp2.Checked = True Then
                dlg.Filter = "HTML ファイル(*.html;*.htm)|*.html;*.htm"
                dlg.Title = "HTMLファイルの選択"

            ElseIf optRelationApp3.Checked = True Then
                dlg.Filter = "すべてのファイル(*.*)|*.*"
                dlg.Title = "その他ファイルの選択"

            End If
            dlg.RestoreDirectory = True
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' UpdateRelation runs after the text box holds the chosen path.
                txtRelationApp.Text = dlg.FileName
                UpdateRelation()

            End If
        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & ControlChars.CrLf & "ファイル形式が違う可能性などが考えられます。", vbExclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報を表示する。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersion.Click

        ' The version form is built with CONST_VERSION and disposed after it closes, because a
        ' form shown with ShowDialog is not disposed on close.
        Dim FrmVersion As New Version(CONST_VERSION)

        FrmVersion.ShowDialog(Me)
        FrmVersion.Dispose()

    End Sub

    ''' <summary>
    ''' 設定画面を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        ' SettingForm receives a copy of the current settings plus the license and edition flags.
        ' On OK the new settings are stored and applied in order: SetSetting, DrawSetting, repaint
        ' of picMain, MakePerson, then the three property panels redrawn from the current objects.
        ' On cancel, GetSetting is called instead. AdjustmentChangeFrame(False) runs in both
        ' cases.
        Dim frmSetting As New SettingForm(xSetting, Me.License, FreeEdition)
        If frmSetting.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            xSetting = frmSetting.MySetting
            Call SetSetting()
            Call DrawSetting()
            picMain.Refresh()
            Call MakePerson()
            Call RedrawPersonForm(xNowPerson)
            Call RedrawFamilyForm(xNowFamily)
            Call RedrawRelationForm(xNowRelation)
        Else
            Call GetSetting()
        End If
        frmSetting.Dispose()
        AdjustmentChangeFrame(False)
    End Sub

#End Region

#Region "家族"

#Region "関数"

    ''' <summary>
    ''' 家族を追加する。
    ''' </summary>
    Private Sub btnNewFamily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewFamily.Click
        ' Adds a blank family, since no template is passed.
        Call MakeNewFamily()
    End Sub
    ''' <summary>
    ''' 家族を追加する
    ''' </summary>
    ''' <remarks></remarks>
    Sub MakeNewFamily(Optional ByVal xMakeFamily As clsFamily = Nothing)
        ' The new ID is the current array length, so IDs stay equal to array indexes. With
        ' families 0 to 2, NewID is 3 and the array grows to upper bound 3.
        Dim NewID As Integer = GetNewFamilyID()

        ReDim Preserve xFamily(NewID)
        xFamily(NewID) = New clsFamily
        Call SetNewFamily(xFamily(NewID), NewID, xMakeFamily)

        xNowFamily = xFamily(NewID)

        ' UpdateFamily returns without writing while bNotUpdateFlag is True, so filling the panel
        ' cannot copy half-filled control values into the record.
        bNotUpdateFlag = True
        Call RedrawFamilyForm(xNowFamily)
        bNotUpdateFlag = False

        ' Once the panel holds the new record's values, UpdateFamily writes them back and calls
        ' MakeFamily(NewID) to create its label. The label is then scaled by fDrawPer.
        Call UpdateFamily(NewID)
        Call UpdateDrawPerObjectFamily(NewID, fDrawPer, fDrawPer)

        'ユーザーインターフェース
        ReduceZOrder()

        ' Clears every selection, then selects only the new family by setting sFamilyMultiSelect
        ' to its ID before MultiSelectAll.
        ClearSelectBackColor()
        ClearMultiSelectAll()

        sFamilyMultiSelect = xNowFamily.ID
        MultiSelectAll()

        AdjustmentChangeFrame(False)
    End Sub

    ''' <summary>
    ''' 新規IDを取得する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNewFamilyID() As Integer
        ' Returns 0 for an empty list, otherwise one past the highest index.
        If xFamily Is Nothing Then
            Return 0
        Else
            Return xFamily.Length
        End If
    End Function
    ''' <summary>
    ''' 新しいインスタンスに値を設定する。
    ''' </summary>
    ''' <param name="wFamily">対象のインスンス</param>
    ''' <param name="ID">ID</param>
    ''' <param name="xMakeFamily">コピーする元のオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub SetNewFamily(ByRef wFamily As clsFamily, ByVal ID As Integer, Optional ByVal xMakeFamily As clsFamily = Nothing)
        ' ID, ZOrder 500 and an empty Tag are always set, even when a template is given. Without a
        ' template the record gets defaults: red background, black text, a red frame of width 1
        ' and line style 1, with Font left as clsFamily provides it. With a template every other
        ' field is copied member by member, including Version and Font.
        With wFamily
            .ID = ID
            .ZOrder = 500
            .Tag = ""

            If xMakeFamily Is Nothing Then
                '処理無し
                .Name = "新規家族"
                .Memo = ""
                .FamilyIDs = ""

                .BackClor.R = System.Drawing.Color.Red.R
                .BackClor.B = System.Drawing.Color.Red.B
                .BackClor.G = System.Drawing.Color.Red.G

                .ForeClor.R = System.Drawing.Color.Black.R
                .ForeClor.B = System.Drawing.Color.Black.B
                .ForeClor.G = System.Drawing.Color.Black.G

                .FramePen.Color.R = System.Drawing.Color.Red.R
                .FramePen.Color.B = System.Drawing.Color.Red.B
                .FramePen.Color.G = System.Drawing.Color.Red.G

                .FramePen.Bold = 1
                .FramePen.Line = 1
                .PicturePath = ""

            Else

                .Version = xMakeFamily.Version
                .Name = xMakeFamily.Name
                .Memo = xMakeFamily.Memo
                .FamilyIDs = xMakeFamily.FamilyIDs

                .BackClor.R = xMakeFamily.BackClor.R
                .BackClor.B = xMakeFamily.BackClor.B
                .BackClor.G = xMakeFamily.BackClor.G

                .ForeClor.R = xMakeFamily.ForeClor.R
                .ForeClor.B = xMakeFamily.ForeClor.B
                .ForeClor.G = xMakeFamily.ForeClor.G

                .FramePen.Color.R = xMakeFamily.FramePen.Color.R
                .FramePen.Color.B = xMakeFamily.FramePen.Color.B
                .FramePen.Color.G = xMakeFamily.FramePen.Color.G

                .FramePen.Bold = xMakeFamily.FramePen.Bold
                .FramePen.Line = xMakeFamily.FramePen.Line
                .PicturePath = xMakeFamily.PicturePath

                .Font.Name = xMakeFamily.Font.Name
                .Font.Size = xMakeFamily.Font.Size
                .Font.Bold = xMakeFamily.Font.Bold
                .Font.Italic = xMakeFamily.Font.Italic
                .Font.Underline = xMakeFamily.Font.Underline

            End If

        End With
    End Sub
    ''' <summary>
    ''' 家族プロパティフォームにデータを描画する
    ''' </summary>
    ''' <param name="wFamily">対象のインスンス</param>
    ''' <remarks></remarks>
    Private Sub RedrawFamilyForm(ByRef wFamily As clsFamily)

        Dim FamilyID As Integer

        ' Every control is disabled and cleared when there is no family; otherwise each is filled
        ' from the record and enabled.
        If wFamily Is Nothing Then
            btnDelFamily.Enabled = False
        Else
            btnDelFamily.Enabled = True
        End If

        If wFamily Is Nothing Then
            txtFamilyID.Enabled = False
            txtFamilyID.Text = ""
            FamilyID = -1
        Else
            txtFamilyID.Text = wFamily.ID
            txtFamilyID.Enabled = True
            FamilyID = wFamily.ID
        End If
        If wFamily Is Nothing Then
            txtFamilyName.Enabled = False
            txtFamilyName.Text = ""
        Else
            txtFamilyName.Text = wFamily.Name
            txtFamilyName.Enabled = True
            ' The default name is shown in gray so an unrenamed family stands out.
            If txtFamilyName.Text = "新規家族" Then
                txtFamilyName.ForeColor = System.Drawing.Color.Gray
            Else
                txtFamilyName.ForeColor = System.Drawing.Color.Black
            End If
        End If
        If wFamily Is Nothing Then
            txtFamilyMemo.Enabled = False
            txtFamilyMemo.Text = ""
        Else
            txtFamilyMemo.Text = wFamily.Memo
            txtFamilyMemo.Enabled = True
        End If

        If wFamily Is Nothing Then
            txtFamilyIDs.Enabled = False
            txtFamilyIDs.Text = ""
            btnFamilySelect.Enabled = False
        Else
            txtFamilyIDs.Text = wFamily.FamilyIDs
            txtFamilyIDs.Enabled = True
            btnFamilySelect.Enabled = True
        End If

        If wFamily Is Nothing Then
            btnFamilyBackColor.Enabled = False
        Else
            btnFamilyBackColor.Enabled = True

        End If
        If wFamily Is Nothing Then
            btnFamilyForeColor.Enabled = False
        Else
            btnFamilyForeColor.Enabled = True

        End If
        If wFamily Is Nothing Then
            btnFamilyFont.Enabled = False
        Else
            btnFamilyFont.Enabled = True
        End If
        If wFamily Is Nothing Then
            btnFamilyPenColor.Enabled = False
        Else
            btnFamilyPenColor.Enabled = True
        End If

        If wFamily Is Nothing Then
            nudFamilyPenBold.Enabled = False
            ' With no family, the pen width falls back to 1 and the dash style to index 0.
            nudFamilyPenBold.Value = 1
        Else
            nudFamilyPenBold.Value = wFamily.FramePen.Bold
            nudFamilyPenBold.Enabled = True
        End If

        If wFamily Is Nothing Then
            cmbFamilyPenDashStyle.Enabled = False
            cmbFamilyPenDashStyle.SelectedIndex = 0
        Else
            ' The line style is stored as the combo index; UpdateFamily writes SelectedIndex
            ' straight back.
            cmbFamilyPenDashStyle.SelectedIndex = wFamily.FramePen.Line
            cmbFamilyPenDashStyle.Enabled = True
        End If

        If wFamily Is Nothing Then
            txtFamilyPic.Enabled = False
            btnFamilyPic.Enabled = False
            txtFamilyPic.Text = ""
            picFamilyPic.Image = Nothing
        Else
            txtFamilyPic.Text = wFamily.PicturePath
            ' The picture is cleared first. It is loaded only when the stored path is non-empty
            ' and ChangeEffectivePath returns something non-empty, so a path that resolves to ""
            ' leaves the box blank.
            picFamilyPic.Image = Nothing

            If wFamily.PicturePath <> "" Then
                If ChangeEffectivePath(NowOpenFile, wFamily.PicturePath) <> "" Then
                    picFamilyPic.Image = ChangeEffectiveImage(NowOpenFile, wFamily.PicturePath)
                End If
            End If
            ' The picture path controls are enabled only when License is True.
            txtFamilyPic.Enabled = License
            btnFamilyPic.Enabled = License
        End If

    End Sub
    ''' <summary>
    ''' 家族オブジェクトを更新する
    ''' </summary>
    ''' <param name="InUpdateID">更新するID</param>
    Private Sub UpdateFamily(Optional ByVal InUpdateID As Integer = -1)

        ' Despite its name, ErrFlag True means "go ahead". It is set only when a current family
        ' exists and bNotUpdateFlag is False, so even a call with an explicit ID does nothing
        ' without a current family.
        Dim ErrFlag As Boolean = False
        Dim UpdateID As Integer

        If xNowFamily Is Nothing Then
            '処理無し
        Else

            If bNotUpdateFlag = True Then
                '処理を行わない
            Else
                ErrFlag = True
            End If
        End If
        If ErrFlag = False Then Exit Sub

        ' -1 means the current family; MakeNewFamily passes the new ID explicitly.
        If InUpdateID = -1 Then
            UpdateID = xNowFamily.ID
        Else
            UpdateID = InUpdateID
        End If

        '更新
        With xFamily(UpdateID)

            ' Only text, memo, member IDs, pen and picture path come from the panel; colors and
            ' font are left as stored.
            .ID = UpdateID
            .Name = txtFamilyName.Text
            .Memo = txtFamilyMemo.Text
            .FamilyIDs = txtFamilyIDs.Text
            .FramePen.Bold = nudFamilyPenBold.Value
            .FramePen.Line = cmbFamilyPenDashStyle.SelectedIndex
            .PicturePath = txtFamilyPic.Text

        End With
        '描画処理
        Call MakeFamily(UpdateID)

        AdjustmentChangeFrame(False)

    End Sub

#End Region

#Region "描画"

    ''' <summary>
    ''' 家族のオブジェクトを作成する
    ''' </summary>
    ''' <param name="FamilyID"></param>
    ''' <remarks></remarks>
    Private Sub MakeFamily(Optional ByVal FamilyID As Integer = -1, Optional ByVal DrowLine As Boolean = True)
        ' FamilyID -1 rebuilds every family: all labels and pictures are disposed and objFamily is
        ' cleared, so each slot is recreated below. A specific ID refreshes just that index.
        Dim NewFamilyFlag As Boolean

        Dim Start_i As Integer
        Dim End_i As Integer
        Dim wRow As Object

        If FamilyID = -1 Then

            If (objFamily Is Nothing) = False Then
                For Each wRow In objFamily
                    wRow.Dispose()
                Next

                For Each wRow In objFamilyPic
                    wRow.Dispose()
                Next
            End If

            objFamily = Nothing
        End If

        If xFamily Is Nothing Then
            '処理無し
        Else
            If FamilyID = -1 Then
                Start_i = 0
                End_i = xFamily.Length - 1
            Else
                Start_i = FamilyID
                End_i = FamilyID
            End If
            NewFamilyFlag = False

            ' Both control arrays are grown to match xFamily with existing entries preserved.
            ' Slots that are Nothing are the ones that get new controls.
            ReDim Preserve objFamily(xFamily.Length - 1)
            ReDim Preserve objFamilyPic(xFamily.Length - 1)

            For i As Integer = Start_i To End_i
                ' New controls start offset 2 px per ID from picMain's corner, so ID 5 lands 10 px
                ' right and down. Its picture sits 50 px above the label.
                If objFamily(i) Is Nothing Then
                    NewFamilyFlag = True
                    objFamily(i) = New System.Windows.Forms.Label
                    objFamily(i).Top = (xFamily(i).ID * 2) + picMain.Top
                    objFamily(i).Left = (xFamily(i).ID * 2) + picMain.Left

                    objFamily(i).Visible = False

                    objFamilyPic(i) = New PictureBox
                    objFamilyPic(i).Height = 50
                    objFamilyPic(i).Width = 50
                    objFamilyPic(i).Top = (xFamily(i).ID * 2) + picMain.Top - objFamilyPic(i).Height
                    objFamilyPic(i).Left = (xFamily(i).ID * 2) + picMain.Left
                    objFamilyPic(i).Visible = False
                    objFamilyPic(i).SizeMode = PictureBoxSizeMode.StretchImage
                    objFamilyPic(i).BorderStyle = BorderStyle.FixedSingle

                    AddHandler objFamily(i).Click, AddressOf evtFamily_Click
                    AddHandler objFamily(i).DoubleClick, AddressOf evtFamily_DoubleClick
                    AddHandler objFamily(i).MouseHover, AddressOf evtFamily_MouseHover
                    AddHandler objFamily(i).MouseDown, AddressOf evtFamily_MouseDown
                    AddHandler objFamily(i).MouseUp, AddressOf evtFamily_MouseUp

                    Me.tabMainPage.Controls.Add(objFamily(i)) '追加
                    Me.tabMainPage.Controls.Add(objFamilyPic(i))

                    objFamily(i).AutoSize = True
                    ' Mono sizes an auto-sized bordered label without its border and then draws no GDI text in it.
                    objFamily(i).UseCompatibleTextRendering = True
                    objFamily(i).Cursor = System.Windows.Forms.Cursors.Hand

                    ' Tag holds the array index i of this label.
                    objFamily(i).Tag = i

                End If

                '再描画処理
                objFamily(i).Visible = False
                objFamily(i).Text = xFamily(i).Name
                With xFamily(i).BackClor
                    ' RGB packs the stored components and FromWin32 turns them back into a Color.
                    objFamily(i).BackColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
                End With
                With xFamily(i).ForeClor
                    objFamily(i).ForeColor = System.Drawing.ColorTranslator.FromWin32(RGB(.R, .G, .B))
                End With
                objFamily(i).BorderStyle = BorderStyle.FixedSingle

                With xFamily(i).Font
                    ' The label's current font is copied into the record only when not copying,
                    ' and only when either a single family is being made or the stored size is 0.
                    ' A new label's size is taken as is. An existing one is divided by fDrawPer to
                    ' recover the unscaled size: 18 at fDrawPer 1.5 stores 12. Underline is never
                    ' captured here.
                    If bCopyProcFlag = False And (FamilyID <> -1 Or .Size = 0) Then

                        If NewFamilyFlag = True Then
                            .Size = Val(objFamily(i).Font.Size)
                        Else
                            .Size = Val(objFamily(i).Font.Size) * (1 / fDrawPer)
                        End If
                        .Name = objFamily(i).Font.Name
                        .Italic = objFamily(i).Font.Italic
                        .Bold = objFamily(i).Font.Bold
                    Else

                    End If
                    Dim wFontStyle As FontStyle = FontStyle.Regular
                    If .Bold = True Then wFontStyle = wFontStyle Or FontStyle.Bold
                    If .Italic = True Then wFontStyle = wFontStyle Or FontStyle.Italic
                    If .Underline = True Then wFontStyle = wFontStyle Or FontStyle.Underline

                    ' The label's font is always rebuilt from the stored fields, whether or not
                    ' they were just captured.
                    objFamily(i).Font = New Font(.Name, .Size, wFontStyle)

                End With
                '写真の設定
                If xFamily(i).PicturePath <> "" Then
                    objFamilyPic(i).Image = ChangeEffectiveImage(NowOpenFile, xFamily(i).PicturePath)
                Else
                    objFamilyPic(i).Image = Nothing
                End If

                ' Scaling by fDrawPer is applied on every pass, for new and existing labels alike.
                Call UpdateDrawPerObjectFamily(i, fDrawPer, fDrawPer)

                objFamily(i).Visible = True
            Next

            ' Sending picMain to the back keeps the labels and pictures above the drawing surface.
            Me.picMain.SendToBack()

            ' Callers pass DrowLine False to skip the redraw of connecting lines by
            ' ReDrawFamilyTreeLine.
            If DrowLine = True Then
                '線を再度描画する。
                Call ReDrawFamilyTreeLine()
            End If

        End If
    End Sub

#End Region

#End Region

#Region "個人"

#Region "コントロールイベント"

    ''' <summary>
    ''' 個人のClickAllイベント（クリックイベントを一括で受ける)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub evtPerson_ClickAllEvent(ByVal sender As Object) Handles evtPerson.ClickAllEvent
        ' A click counts as a click event, with no forced selection and no forced multi-select.
        Call ClickPerson(sender, False, True, False, False)
    End Sub

    Private Sub ClickPerson(ByVal sender As Object, Optional ByVal MuseUpEvent As Boolean = False _
                               , Optional ByVal ClickEvent As Boolean = False _
                               , Optional ByVal CompelSelect As Boolean = False _
                               , Optional ByVal CompelShiftKey As Boolean = False)

        ' Switches the edit tabs to the first page.
        tabEdit.SelectedIndex = 0


        Call ClearSelectBackColor()
        Dim bShiftKeyFlag As Boolean
        ' Only exactly Ctrl or exactly Shift matches. Ctrl+Shift together equals neither key, so
        ' it counts as a plain click.
        Select Case Control.ModifierKeys
            Case Windows.Forms.Keys.Control, Windows.Forms.Keys.Shift
                bShiftKeyFlag = True

            Case Else
                bShiftKeyFlag = False

        End Select
        Dim bMultiFlag As Boolean

        If bShiftKeyFlag = True Then
            bMultiFlag = True
        Else
            bMultiFlag = False
            If CompelShiftKey = True Then
                bMultiFlag = True
            End If
        End If

        ' In multi mode a click event toggles the sender, or forces it on when CompelSelect is
        ' set; without ClickEvent nothing changes. In single mode the selection is cleared and the
        ' sender selected alone if it was unselected or this is a mouse-up. Clicking an
        ' already-selected person otherwise keeps the current group.
        If bMultiFlag = True Then

            If ClickEvent = True Then
                If Not sender.MultiSelected Or CompelSelect Then
                    sender.MultiSelected = True
                Else
                    sender.MultiSelected = False
                End If
            End If
        Else
            If Not sender.MultiSelected Or MuseUpEvent Then
                Call ClearMultiSelectAll()
                sender.MultiSelected = True
            Else

            End If
        End If

        ' The panel shows the clicked person by ID even if the click just deselected it. The
        ' highlight is repainted next, then the sender is marked as selected.
        Call SendPerson(xPerson(sender.MyPerson.ID))

        Call MultiSelectAll()

        sender.SelectPerson()

        tabMain.Focus()

    End Sub

#End Region

#Region "描画"
    ''' <summary>
    ''' 全ての選択状態を解除する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearSelectPersonBackColor()

        ' Resets every person control to the configured person background color.
        Dim tmpBackColor As clsRGB
        If objPerson Is Nothing Then
            '処理無し
        Else
            tmpBackColor = xSetting.Person_BackColor
            For Each wPerson As ctrlPerson In objPerson
                Call wPerson.ClearPerson(System.Drawing.ColorTranslator.FromWin32(RGB(tmpBackColor.R, tmpBackColor.G, tmpBackColor.B)))
            Next
            tmpBackColor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 選択中の個人オブジェクトを個人マルチ選択状態にする。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiSelectAllPerson()
        ' Does nothing when MultiSelectFlag returns False. Otherwise only controls with
        ' MultiSelected set get the multi-select look.
        If MultiSelectFlag() = False Then Exit Sub

        If objPerson Is Nothing Then
            '処理無し
        Else
            For Each wPerson As ctrlPerson In objPerson
                If wPerson.MultiSelected = True Then wPerson.MaltiSelectPerson()
            Next
        End If
    End Sub
    ''' <summary>
    ''' 個人オブジェクトの個人マルチ選択状態を解除する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearMultiSelectPerson()
        ' Clears only the flag; the appearance is left to the color-reset routines.
        If objPerson Is Nothing Then
            '処理無し
        Else
            For Each wPerson As ctrlPerson In objPerson
                wPerson.MultiSelected = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' 選択中の個人インデックスをカンマ(,)で区切って全て取得する
    ''' </summary>
    ''' <returns>取得したインデックス</returns>
    ''' <remarks></remarks>
    Private Function GetSelectPersonAllIndex() As String
        ' IDs are listed in objPerson order, with a comma only before the second and later ones.
        ' Persons 2 and 7 selected gives "2,7"; none selected gives "".
        Dim Ret As String = ""
        If objPerson Is Nothing = False Then
            For Each wPerson As ctrlPerson In objPerson
                If wPerson.MultiSelected = True Then
                    If Ret <> "" Then Ret &= ","
                    Ret &= wPerson.MyPerson.ID
                End If
            Next
        End If
        Return Ret
    End Function

#End Region

#End Region

End Class
