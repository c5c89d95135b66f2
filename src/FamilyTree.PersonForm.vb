' Connects the person-editing panel of the form to the person records held in xPerson.
' RedrawPersonForm copies a selected clsPerson into the controls, or blanks and disables every
' field when it gets Nothing, and rebuilds the spouse, father and mother lists from the other
' people. Each control's Validated, TextChanged, SelectedIndexChanged or ValueChanged handler then
' calls UpdatePerson. UpdatePerson reads every control back into the record found by ID, can
' mirror the spouse link onto the partner, and asks MakePerson to redraw the people it touched.
' SetNewPerson fills a record either with defaults or as a copy of another person, and the
' picture-path handlers resolve image paths against NowOpenFile before they are stored.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region " Private 関数 "

    ''' <summary>
    ''' 人物１のデータを初期化する
    ''' </summary>
    ''' <param name="wPerson">人物１データのポインタ</param>
    ''' <param name="ID">新しくIDの番号</param>
    ''' <remarks>新しく人を作ったときいしようする</remarks>
    Private Sub SetNewPerson(ByRef wPerson As clsPerson, ByVal ID As Integer, Optional ByVal xMakePerson As clsPerson = Nothing)

        ' Places a new record by its ID, so each person is offset by 2 pixels per ID from
        ' picMain's position. For example, ID 3 with picMain.Left = -100 gives X = 3*2 - (-100) =
        ' 106. ZOrder 500 and an empty Tag are set on both paths below.
        With wPerson
            .ID = ID
            .X = ID * 2 - picMain.Left
            .Y = ID * 2 - picMain.Top
            .ZOrder = 500

            .Tag = ""

            ' With no template, the record gets blank text, the default photo path and display
            ' size from xSetting, the current time as birthday, and -1 in every spouse and parent
            ' ID, which the rest of this file reads as no link.
            If xMakePerson Is Nothing = True Then
                .Horizontal = False
                .LastName = ""
                .LastNameX = ""
                .FirstName = ""
                .FirstNameX = ""
                .NickName = ""
                .HideNickName = False
                .PhotoPath = xSetting.Person_DefPicPath
                .BirthDay = Now()
                .Death = False
                .DeathDay = ""
                .HideAge = False

                .UnknownBirthDay = False

                .Blood = ""
                .Sex = 0
                .SpouseID = -1
                .DadID = -1
                .MamID = -1

                .LinePercentSpouse = "50"
                .LinePercentDadMam = "50"

                .TypeOwn = -1

                .ZipCode = ""
                .Address = ""
                .TelNumber = ""
                .CellphoneNumber = ""

                .UpdateDT = Now()
                .Memo = ""

                .DispSize = xSetting.Person_DefDispSize
            Else
                ' With a template, every listed field is copied, including Version and the spouse
                ' and parent IDs, so the new person starts with the same links. Only ID, position,
                ' ZOrder and Tag come from this call, and EventInfo is set to Nothing rather than
                ' copied.
                .Version = xMakePerson.Version

                .Horizontal = xMakePerson.Horizontal
                .LastName = xMakePerson.LastName
                .LastNameX = xMakePerson.LastNameX
                .FirstName = xMakePerson.FirstName
                .FirstNameX = xMakePerson.FirstNameX
                .NickName = xMakePerson.NickName
                .HideNickName = xMakePerson.HideNickName
                .PhotoPath = xMakePerson.PhotoPath
                .BirthDay = xMakePerson.BirthDay
                .Death = xMakePerson.Death
                .DeathDay = xMakePerson.DeathDay
                .HideAge = xMakePerson.HideAge

                .UnknownBirthDay = xMakePerson.UnknownBirthDay

                .Blood = xMakePerson.Blood
                .Sex = xMakePerson.Sex
                .SpouseID = xMakePerson.SpouseID
                .DadID = xMakePerson.DadID
                .MamID = xMakePerson.MamID

                .LinePercentSpouse = xMakePerson.LinePercentSpouse
                .LinePercentDadMam = xMakePerson.LinePercentDadMam

                .TypeOwn = xMakePerson.TypeOwn

                .ZipCode = xMakePerson.ZipCode
                .Address = xMakePerson.Address
                .TelNumber = xMakePerson.TelNumber
                .CellphoneNumber = xMakePerson.CellphoneNumber

                .UpdateDT = xMakePerson.UpdateDT

                .Memo = xMakePerson.Memo
                .DispSize = xMakePerson.DispSize

                .EventInfo = Nothing
            End If
        End With

    End Sub

    ''' <summary>
    ''' 人物の画面をセット
    ''' </summary>
    Private Sub RedrawPersonForm(ByRef wPerson As clsPerson)
        ' Holds the shown person's ID, or -1 when nothing is selected. The relation lists below
        ' use it to leave out the person being edited, and they list everyone when no one is
        ' selected.
        Dim NowSelectedID As Integer

        ' Every block below follows one pattern: with no person the control is emptied and
        ' disabled, otherwise it is filled from the record and enabled. Setting Text, Checked,
        ' SelectedIndex or Value here raises the change handlers further down, and each of those
        ' calls UpdatePerson.
        If wPerson Is Nothing = True Then
            btnDelPerson.Enabled = False
        Else
            btnDelPerson.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            txtID.Enabled = False
            txtID.Text = ""
            NowSelectedID = -1
        Else
            txtID.Text = wPerson.ID
            txtID.Enabled = True
            NowSelectedID = wPerson.ID
        End If

        If wPerson Is Nothing = True Then
            chkPersonVertical.Enabled = False
            chkPersonVertical.Checked = False
        Else
            chkPersonVertical.Enabled = True
            ' The check box shows the inverse of Horizontal, and UpdatePerson inverts it back when
            ' saving.
            chkPersonVertical.Checked = Not wPerson.Horizontal
        End If

        If wPerson Is Nothing = True Then
            txtLastName.Enabled = False
            txtLastName.Text = ""
        Else
            txtLastName.Text = wPerson.LastName
            txtLastName.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtFirstName.Enabled = False
            txtFirstName.Text = ""
        Else
            txtFirstName.Text = wPerson.FirstName
            txtFirstName.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtLastNameX.Enabled = False
            txtLastNameX.Text = ""
        Else
            txtLastNameX.Text = wPerson.LastNameX
            txtLastNameX.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtFirstNameX.Enabled = False
            txtFirstNameX.Text = ""
        Else
            txtFirstNameX.Text = wPerson.FirstNameX
            txtFirstNameX.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtNickName.Enabled = False
            txtNickName.Text = ""

            chkPersonHideNickName.Enabled = False
            chkPersonHideNickName.Checked = False
        Else
            txtNickName.Text = wPerson.NickName
            txtNickName.Enabled = True

            chkPersonHideNickName.Enabled = True
            chkPersonHideNickName.Checked = wPerson.HideNickName
        End If


        If wPerson Is Nothing = True Then
            txtPicPath.Enabled = False
            btnOpenFileDialog.Enabled = False
            txtPicPath.Text = ""
            picFace.Image = Nothing
        Else
            txtPicPath.Text = wPerson.PhotoPath
            ' The previous image is cleared first, so a path that ChangeEffectivePath cannot
            ' resolve leaves the picture box empty rather than showing the last person's photo.
            picFace.Image = Nothing
            If ChangeEffectivePath(NowOpenFile, wPerson.PhotoPath) <> "" Then
                picFace.Image = ChangeEffectiveImage(NowOpenFile, wPerson.PhotoPath)
            End If
            txtPicPath.Enabled = True
            btnOpenFileDialog.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtBirthDay.Enabled = False
            btnBirthDayWareki.Enabled = False
            txtBirthDay.Text = ""
            txtAge.Text = ""
            chkPersonHideAge.Enabled = False
            chkPersonHideAge.Checked = False

            chkUnknownBirthDay.Enabled = False
            chkUnknownBirthDay.Checked = False
        Else
            txtBirthDay.Text = wPerson.BirthDay
            txtBirthDay.Enabled = True
            btnBirthDayWareki.Enabled = True
            txtAge.Text = wPerson.GetAgeString()
            chkPersonHideAge.Enabled = True
            chkPersonHideAge.Checked = wPerson.HideAge

            chkUnknownBirthDay.Enabled = True
            chkUnknownBirthDay.Checked = wPerson.UnknownBirthDay
        End If


        If wPerson Is Nothing = True Then
            chkDeath.Enabled = False
            chkDeath.Checked = False
            txtDeathDay.Visible = False
            btnDeathDayWareki.Visible = False
        Else
            chkDeath.Checked = wPerson.Death
            chkDeath.Enabled = True

            ' Death-day controls are shown only for a deceased person. Their Enabled state is set
            ' separately in the next block.
            If chkDeath.Checked = True Then
                txtDeathDay.Visible = True
                btnDeathDayWareki.Visible = True
            Else
                txtDeathDay.Visible = False
                btnDeathDayWareki.Visible = False
            End If
        End If


        If wPerson Is Nothing = True Then
            txtDeathDay.Enabled = False
            btnDeathDayWareki.Enabled = False
            txtDeathDay.Text = ""
        Else
            txtDeathDay.Text = wPerson.DeathDay
            txtDeathDay.Enabled = True
            btnDeathDayWareki.Enabled = True
        End If

        ' Hides the birthday, age and wareki button when the birthday is unknown. With no person,
        ' their visibility is left as it was.
        If wPerson Is Nothing = False Then
            VisibleUnknownBirthDay(Not wPerson.UnknownBirthDay)
        End If

        If wPerson Is Nothing = True Then
            cmbBlood.Enabled = False
            cmbBlood.SelectedIndex = 0
        Else
            ' Blood type is stored as text and mapped to fixed combo positions. The round trip
            ' through UpdatePerson, which stores cmbBlood.Text, depends on the items being blank,
            ' A, B, O, AB in that order. Any other stored value shows index 0.
            Select Case wPerson.Blood
                Case "A"
                    cmbBlood.SelectedIndex = 1
                Case "B"
                    cmbBlood.SelectedIndex = 2
                Case "O"
                    cmbBlood.SelectedIndex = 3
                Case "AB"
                    cmbBlood.SelectedIndex = 4
                Case Else
                    cmbBlood.SelectedIndex = 0
            End Select
            cmbBlood.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            cmbSex.Enabled = False
            cmbSex.SelectedIndex = 0 ' PERSON_SEX_BLANK
        Else
            ' Only sex codes 1 and 2 have their own entries; any other value, including 0, selects
            ' index 0.
            Select Case wPerson.Sex
                Case 1
                    cmbSex.SelectedIndex = 1
                Case 2
                    cmbSex.SelectedIndex = 2
                Case Else
                    cmbSex.SelectedIndex = 0
            End Select
            cmbSex.Enabled = True
        End If

        ' The list is rebuilt before the selection is made, because AddIDCombo clears it.
        ' SearchComboIndex then finds the entry by the number before the full-width colon. If that
        ' person is no longer listed it returns -1, which shows no selection.
        AddIDCombo(cmbSpouse, NowSelectedID)
        If wPerson Is Nothing = True Then
            cmbSpouse.Enabled = False
            cmbSpouse.SelectedIndex = -1
        Else
            If wPerson.SpouseID < 0 Then
                cmbSpouse.SelectedIndex = -1
            Else
                cmbSpouse.SelectedIndex = SearchComboIndex(cmbSpouse, wPerson.SpouseID)
            End If
            cmbSpouse.Enabled = True
        End If

        AddIDCombo(cmbDad, NowSelectedID)
        If wPerson Is Nothing = True Then
            cmbDad.Enabled = False
            cmbDad.SelectedIndex = -1
        Else
            If wPerson.DadID < 0 Then
                cmbDad.SelectedIndex = -1
            Else
                cmbDad.SelectedIndex = SearchComboIndex(cmbDad, wPerson.DadID)
            End If
            cmbDad.Enabled = True
        End If

        AddIDCombo(cmbMam, NowSelectedID)
        If wPerson Is Nothing = True Then
            cmbMam.Enabled = False
            cmbMam.SelectedIndex = -1
        Else
            If wPerson.MamID < 0 Then
                cmbMam.SelectedIndex = -1
            Else
                cmbMam.SelectedIndex = SearchComboIndex(cmbMam, wPerson.MamID)
            End If
            cmbMam.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            lblLinePercentSpouse.Visible = False
            nudLinePercentSpouse.Visible = False
            lblLinePercentDadMam.Visible = False
            nudLinePercentDadMam.Visible = False
            nudLinePercentSpouse.Value = 50
            nudLinePercentDadMam.Value = 50
        Else
            ' The line-percent controls are shown only when Person_LineKind is 0, and then only
            ' the parent one, as Base_LinePercent says. Their values are still loaded from the
            ' record in every case, with Val turning the stored strings into numbers, so "50"
            ' becomes 50.
            If xSetting.Person_LineKind = 0 Then
                lblLinePercentSpouse.Visible = False
                nudLinePercentSpouse.Visible = False
                lblLinePercentDadMam.Visible = xSetting.Base_LinePercent
                nudLinePercentDadMam.Visible = xSetting.Base_LinePercent
            Else
                lblLinePercentSpouse.Visible = False
                nudLinePercentSpouse.Visible = False
                lblLinePercentDadMam.Visible = False
                nudLinePercentDadMam.Visible = False
                nudLinePercentSpouse.Value = 50
                nudLinePercentDadMam.Value = 50
            End If
            lblLinePercentSpouse.Enabled = True
            nudLinePercentSpouse.Enabled = True
            lblLinePercentDadMam.Enabled = True
            nudLinePercentDadMam.Enabled = True

            nudLinePercentSpouse.Value = Val(wPerson.LinePercentSpouse)
            nudLinePercentDadMam.Value = Val(wPerson.LinePercentDadMam)
        End If

        If wPerson Is Nothing = True Then
            txtZipCode.Enabled = False
            txtZipCode.Text = ""
        Else
            txtZipCode.Text = wPerson.ZipCode
            txtZipCode.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            txtAddress.Enabled = False
            txtAddress.Text = ""
        Else
            txtAddress.Text = wPerson.Address
            txtAddress.Enabled = True
        End If

        ' Tested after the address is filled, so with no person the map button is disabled. When
        ' an address exists, the button's state follows License.
        If txtAddress.Text = "" Then
            btnMap.Enabled = False
        Else
            btnMap.Enabled = License
        End If

        If wPerson Is Nothing = True Then
            txtTelNumber.Enabled = False
            txtTelNumber.Text = ""
        Else
            txtTelNumber.Text = wPerson.TelNumber
            txtTelNumber.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            txtCellphoneNumber.Enabled = False
            txtCellphoneNumber.Text = ""
        Else
            txtCellphoneNumber.Text = wPerson.CellphoneNumber
            txtCellphoneNumber.Enabled = True
        End If


        If wPerson Is Nothing = True Then
            txtMemo.Enabled = False
            txtMemo.Text = ""
        Else
            txtMemo.Text = wPerson.Memo
            txtMemo.Enabled = True
        End If

        If wPerson Is Nothing = True Then
            btnEvent.Enabled = False
        Else
            btnEvent.Enabled = License
        End If

        If wPerson Is Nothing = True Then
            cmbDispSize.Enabled = False
            ' DispSize is used directly as the combo index, which is why UpdatePerson limits it to
            ' the four CONST_DISP_SIZE values.
            cmbDispSize.SelectedIndex = CONST_DISP_SIZE0
        Else
            cmbDispSize.SelectedIndex = wPerson.DispSize
            cmbDispSize.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the index of the first entry whose text before the full-width colon has the numeric
    ''' value ID, in the format built by AddIDCombo. For "12：" followed by a name, Split gives "12"
    ''' and Val gives 12. If no entry matches it returns -1, which clears the combo's selection.
    ''' </summary>
    Private Function SearchComboIndex(ByVal cmb As ComboBox, ByVal ID As Integer) As Integer
        Dim i As Integer
        Dim sString() As String
        Dim Max As Integer
        Dim wID As Integer = -1

        Max = cmb.Items.Count - 1
        For i = 0 To Max
            sString = Split(cmb.Items.Item(i).ToString, "：")
            If Val(sString(0)) = ID Then
                wID = i
                Exit For
            End If
        Next i

        Return wID

    End Function

    ''' <summary>
    ''' Fills a relation combo with one "ID：LastName FirstName" entry per person in xPerson, in
    ''' collection order. It skips NotMakeID so a person cannot be chosen as their own relative. A
    ''' blank entry is always added last: the KeyDown handlers select it on Delete, and UpdatePerson
    ''' turns it into -1. When xPerson is Nothing, the blank entry is the only item.
    ''' </summary>
    Private Sub AddIDCombo(ByRef cmb As ComboBox, ByVal NotMakeID As Integer)
        cmb.Items.Clear()
        If xPerson Is Nothing = False Then
            For Each wPerson As clsPerson In xPerson
                If wPerson.ID <> NotMakeID Then
                    cmb.Items.Add(CStr(wPerson.ID) & "：" & wPerson.LastName & " " & wPerson.FirstName)
                End If
            Next


        End If
        cmb.Items.Add("")

    End Sub



    ''' <summary>
    ''' 選択中の人物を更新
    ''' </summary>
    Private Sub UpdatePerson(Optional ByVal InUpdateID As Integer = -1)
        ' The Old*ID variables name other people whose records this call changes, so they can be
        ' redrawn after the edited person. Only OldSpouseID is assigned in this method.
        Dim OldSpouseID As Integer = -1
        Dim OldDadID As Integer = -1
        Dim OldMamID As Integer = -1
        Dim sString() As String
        Dim nowID As Integer
        Dim OkCheck As Boolean = False
        Dim wPerson As clsPerson
        Dim wCmbSpouse As Integer
        Dim wCmbDad As Integer
        Dim wCmbMam As Integer

        ' The handlers below call this on every control change, including the changes
        ' RedrawPersonForm makes while filling the panel. Apart from needing a selected person,
        ' bNotUpdateFlag is the only gate on writing the controls back.
        If xNowPerson Is Nothing = False Then
            If bNotUpdateFlag = False Then
                OkCheck = True
            End If
        End If
        If OkCheck = False Then Exit Sub

        ' An InUpdateID of -1 means the selected person; any other value writes the panel's
        ' contents into that person instead. The record is taken from xPerson using the ID as its
        ' index.
        If InUpdateID = -1 Then
            nowID = xNowPerson.ID
        Else
            nowID = InUpdateID
        End If
        wPerson = xPerson(nowID)
        With wPerson

            .ID = nowID
            .Horizontal = Not chkPersonVertical.Checked
            .LastName = txtLastName.Text
            .LastNameX = txtLastNameX.Text
            .FirstName = txtFirstName.Text
            .FirstNameX = txtFirstNameX.Text
            .NickName = txtNickName.Text
            .HideNickName = chkPersonHideNickName.Checked

            .PhotoPath = txtPicPath.Text
            ' "    /  /" is the date field's text with no digits typed. An empty birthday becomes
            ' the current time, while an empty death day below is stored as an empty string.
            If txtBirthDay.Text = "    /  /" Then
                .BirthDay = Now()
            Else
                .BirthDay = CDate(txtBirthDay.Text)
            End If
            .Death = chkDeath.Checked
            If .Death = True Then
                txtDeathDay.Visible = True
                btnDeathDayWareki.Visible = True
                If txtDeathDay.Text = "    /  /" Then
                    .DeathDay = ""
                Else
                    .DeathDay = txtDeathDay.Text
                End If
            Else
                txtDeathDay.Visible = False
                btnDeathDayWareki.Visible = False
                .DeathDay = ""
            End If
            .HideAge = chkPersonHideAge.Checked

            .UnknownBirthDay = chkUnknownBirthDay.Checked
            ' Visibility is updated here as well, so changing the unknown-birthday check shows or
            ' hides the date fields at once.
            VisibleUnknownBirthDay(Not .UnknownBirthDay)


            .Blood = cmbBlood.Text
            ' Indexes 1 and 2 are stored as the sex code itself, matching the mapping in
            ' RedrawPersonForm. Any other index, including -1, stores 0.
            Select Case cmbSex.SelectedIndex
                Case 1, 2
                    .Sex = cmbSex.SelectedIndex
                Case Else
                    .Sex = 0
            End Select

            wCmbSpouse = cmbSpouse.SelectedIndex
            If wCmbSpouse = -1 Then
                .SpouseID = -1
            Else
                sString = Split(cmbSpouse.SelectedItem.ToString, "：")
                ' The trailing blank entry splits into a single empty string. Under
                ' Base_AutoSpouse, the old partner is unlinked only if it still points back at
                ' this person, so a partner already linked to someone else is left alone.
                If sString(0) = "" Then
                    If xSetting.Base_AutoSpouse Then
                        If .SpouseID > -1 AndAlso xPerson(.SpouseID).SpouseID = .ID Then
                            OldSpouseID = .SpouseID
                            xPerson(.SpouseID).SpouseID = -1
                        End If
                    End If
                    .SpouseID = -1
                Else
                    ' Choosing a partner under Base_AutoSpouse also writes this ID into the
                    ' partner's record. For example, person 4 choosing "7：..." gives 4→7 and 7→4,
                    ' and remembers 7 so that person is redrawn below.
                    .SpouseID = Val(sString(0))
                    If xSetting.Base_AutoSpouse Then
                        xPerson(.SpouseID).SpouseID = .ID
                        OldSpouseID = .SpouseID
                    End If
                End If
            End If

            ' Parent links are one-way: only this person's DadID and MamID change. The blank entry
            ' or no selection stores -1.
            wCmbDad = cmbDad.SelectedIndex
            If wCmbDad = -1 Then
                .DadID = -1
            Else
                sString = Split(cmbDad.SelectedItem.ToString, "：")
                If sString(0) = "" Then
                    .DadID = -1
                Else
                    .DadID = Val(sString(0))
                End If
            End If

            wCmbMam = cmbMam.SelectedIndex
            If wCmbMam = -1 Then
                .MamID = -1
            Else
                sString = Split(cmbMam.SelectedItem.ToString, "：")
                If sString(0) = "" Then
                    .MamID = -1
                Else
                    .MamID = Val(sString(0))
                End If
            End If


            ' Line percentages are stored as strings, the reverse of the Val conversion in
            ' RedrawPersonForm.
            .LinePercentSpouse = CStr(nudLinePercentSpouse.Value)
            .LinePercentDadMam = CStr(nudLinePercentDadMam.Value)

            ' TypeOwn is reset to -1 on every save from the panel.
            .TypeOwn = -1

            .ZipCode = txtZipCode.Text
            .Address = txtAddress.Text
            .TelNumber = txtTelNumber.Text
            .CellphoneNumber = txtCellphoneNumber.Text


            .UpdateDT = Now()

            .Memo = txtMemo.Text

            ' Any index outside the four display sizes, including -1 for no selection, falls back
            ' to CONST_DISP_SIZE2.
            Select Case cmbDispSize.SelectedIndex
                Case CONST_DISP_SIZE0, CONST_DISP_SIZE1, CONST_DISP_SIZE2, CONST_DISP_SIZE3
                    .DispSize = cmbDispSize.SelectedIndex
                Case Else
                    .DispSize = CONST_DISP_SIZE2
            End Select

        End With

        ' The edited person is redrawn first, then any partner changed above, and
        ' AdjustmentChangeFrame(False) runs last.
        Call MakePerson(nowID, True)


        If OldSpouseID > -1 Then
            Call MakePerson(OldSpouseID, True)
        End If


        If OldDadID > -1 Then
            Call MakePerson(OldDadID, True)
        End If
        If OldMamID > -1 Then
            Call MakePerson(OldMamID, True)
        End If
        Call AdjustmentChangeFrame(False)

    End Sub

    ''' <summary>
    ''' bVisible is the inverse of the unknown-birthday flag. Death-day controls are reset from
    ''' chkDeath on every call, so hiding the birthday never hides a recorded death day, and showing
    ''' it never shows one for a living person.
    ''' </summary>
    Private Sub VisibleUnknownBirthDay(ByVal bVisible As Boolean)
        txtBirthDay.Visible = bVisible
        btnBirthDayWareki.Visible = bVisible
        txtAge.Visible = bVisible

        txtDeathDay.Visible = chkDeath.Checked
        btnDeathDayWareki.Visible = chkDeath.Checked

    End Sub

    ''' <summary>
    ''' テキストボックスから変更イベント
    ''' </summary>
    Private Sub txtLastName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastName.Validated
        ' Name fields write back on Validated, after focus leaves the box, rather than on each
        ' keystroke.
        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' テキストボックスから変更イベント
    ''' </summary>
    Private Sub txtFirstName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.Validated
        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' Same write-back as the other name fields.
    ''' </summary>
    Private Sub txtLastNameX_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastNameX.Validated
        Call UpdatePerson()

    End Sub

    Private Sub txtFirstNameX_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstNameX.Validated
        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' 選択中の人物を更新
    ''' </summary>
    Private Sub txtNickName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNickName.Validated
        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' Face photo path: it is checked, the image is reloaded, then the path is saved.
    ''' </summary>
    Private Sub txtPicPath_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPicPath.Validated

        ' An empty path, or one that ChangeEffectivePath cannot resolve against NowOpenFile, is
        ' replaced with CONST_DEFAULT_IMAGE. This handler therefore never stores a blank
        ' PhotoPath.
        If txtPicPath.Text <> "" Then
            If ChangeEffectivePath(NowOpenFile, txtPicPath.Text) = "" Then
                txtPicPath.Text = CONST_DEFAULT_IMAGE
            End If
        Else
            txtPicPath.Text = CONST_DEFAULT_IMAGE
        End If

        picFace.Image = ChangeEffectiveImage(NowOpenFile, txtPicPath.Text)

        Call UpdatePerson()

    End Sub

    Private Sub txtFamilyPic_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyPic.Validated

        ' Unlike the face photo, an unresolvable family picture is cleared rather than replaced,
        ' and its picture box is emptied. UpdateFamily(-1) then stores the result.
        If txtFamilyPic.Text <> "" Then
            If ChangeEffectivePath(NowOpenFile, txtFamilyPic.Text) = "" Then
                txtFamilyPic.Text = ""
            End If
        Else
            txtFamilyPic.Text = ""
        End If

        If txtFamilyPic.Text = "" Then
            picFamilyPic.Image = Nothing
        Else
            picFamilyPic.Image = ChangeEffectiveImage(NowOpenFile, txtFamilyPic.Text)
        End If

        Call UpdateFamily(-1)

    End Sub

    Private Sub txtRelationPic_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationPic.Validated

        ' Same rule as the family picture: an unresolvable path is cleared and the result is
        ' passed to UpdateRelation(-1).
        If txtRelationPic.Text <> "" Then
            If ChangeEffectivePath(NowOpenFile, txtRelationPic.Text) = "" Then
                txtRelationPic.Text = ""
            End If
        Else
            txtRelationPic.Text = ""
        End If

        If txtRelationPic.Text = "" Then
            picRelationPic.Image = Nothing
        Else
            picRelationPic.Image = ChangeEffectiveImage(NowOpenFile, txtRelationPic.Text)
        End If

        Call UpdateRelation(-1)

    End Sub

    Private Sub txtRelationApp_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtRelationApp.Validated
        Call UpdateRelation(-1)

    End Sub

    ''' <summary>
    ''' TextChanged and Validated both call UpdateRelation, so this text is written on every
    ''' keystroke as well as when leaving the field.
    ''' </summary>
    Private Sub txtRelationApp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelationApp.TextChanged

        Call UpdateRelation(-1)

    End Sub

    Private Sub txtBirthDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBirthDay.TextChanged

        ' Only a complete 10-character text such as "2001/04/05" that IsDate accepts is saved, so
        ' partial typing does not overwrite the stored birthday. The age is then refreshed from
        ' the updated record.
        If txtBirthDay.Text.Length = 10 Then
            If IsDate(txtBirthDay.Text) = True Then
                Call UpdatePerson()
                If xNowPerson Is Nothing = True Then
                    Exit Sub
                End If
                txtAge.Text = xNowPerson.GetAgeString
            End If
        End If

    End Sub

    Private Sub txtDeathDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeathDay.TextChanged

        ' Same rule as the birthday: the record is saved and the age recomputed only once a
        ' complete, valid death date has been typed.
        If txtDeathDay.Text.Length = 10 Then
            If IsDate(txtDeathDay.Text) = True Then
                Call UpdatePerson()
                If xNowPerson Is Nothing = True Then
                    Exit Sub
                End If
                txtAge.Text = xNowPerson.GetAgeString
            End If
        End If

    End Sub

    Private Sub txtBirthDay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBirthDay.Validating

        ' An invalid date is replaced with the stored birthday and focus stays in the field. Any
        ' text that is not exactly 10 characters also keeps focus.
        If IsDate(txtBirthDay.Text) = False Then
            txtBirthDay.Text = xNowPerson.BirthDay
            e.Cancel = True
        End If
        If txtBirthDay.Text.Length <> 10 Then
            e.Cancel = True
        End If

    End Sub

    Private Sub txtDeathDay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDeathDay.Validating

        ' The empty mask is accepted so a death date can be left blank; anything else must be a
        ' valid 10-character date.
        If txtDeathDay.Text <> "    /  /" Then
            If IsDate(txtDeathDay.Text) = False Then
                txtDeathDay.Text = xNowPerson.DeathDay
                e.Cancel = True
            End If
            If txtDeathDay.Text.Length <> 10 Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub chkDeath_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDeath.CheckedChanged
        ' Toggling the check fills the death day with the current time before UpdatePerson stores
        ' it. When the box is unchecked, UpdatePerson stores an empty death day and hides the
        ' field.
        txtDeathDay.Text = Now()
        Call UpdatePerson()
        If xNowPerson Is Nothing = True Then
            Exit Sub
        End If

        txtAge.Text = xNowPerson.GetAgeString

    End Sub

    Private Sub cmbBlood_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBlood.SelectedIndexChanged

        ' The stored value is the combo's text, not its index.
        Call UpdatePerson()
    End Sub

    Private Sub cmbSex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSex.SelectedIndexChanged
        Call UpdatePerson()

    End Sub

    Private Sub cmbSpouse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSpouse.KeyDown
        ' Delete selects the blank entry that AddIDCombo always adds last. Through
        ' SelectedIndexChanged and UpdatePerson, that clears the spouse link.
        Select Case e.KeyData
            Case Keys.Delete
                cmbSpouse.SelectedIndex = cmbSpouse.Items.Count - 1
        End Select

    End Sub

    Private Sub cmbSpouse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSpouse.SelectedIndexChanged

        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' Each change of the numeric value is written back at once.
    ''' </summary>
    Private Sub nudLinePercentSpouse_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLinePercentSpouse.ValueChanged
        Call UpdatePerson()

    End Sub

    Private Sub nudLinePercentDadMam_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLinePercentDadMam.ValueChanged

        Call UpdatePerson()

    End Sub

    Private Sub cmbDad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDad.KeyDown
        ' Delete selects the trailing blank entry, which UpdatePerson saves as DadID -1.
        Select Case e.KeyData
            Case Keys.Delete
                cmbDad.SelectedIndex = cmbDad.Items.Count - 1
        End Select

    End Sub

    Private Sub cmbDad_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDad.SelectedIndexChanged
        Call UpdatePerson()

    End Sub

    Private Sub cmbMam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMam.KeyDown
        ' Delete selects the trailing blank entry, which UpdatePerson saves as MamID -1.
        Select Case e.KeyData
            Case Keys.Delete
                cmbMam.SelectedIndex = cmbMam.Items.Count - 1
        End Select

    End Sub

    Private Sub cmbMam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMam.SelectedIndexChanged
        Call UpdatePerson()

    End Sub


    ''' <summary>
    ''' Contact fields are saved on Validated, like the name fields.
    ''' </summary>
    Private Sub txtZipCode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZipCode.Validated
        Call UpdatePerson()

    End Sub

    ''' <summary>
    ''' After saving, the map button is not refreshed here; RedrawPersonForm sets it from the
    ''' address text.
    ''' </summary>
    Private Sub txtAddress_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddress.Validated
        Call UpdatePerson()

    End Sub

    Private Sub txtTelNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelNumber.Validated
        Call UpdatePerson()

    End Sub

    Private Sub txtCellphoneNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCellphoneNumber.Validated
        Call UpdatePerson()

    End Sub

    Private Sub txtMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Validated
        Call UpdatePerson()

    End Sub

    Private Sub cmbDispSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDispSize.SelectedIndexChanged
        ' Any index outside the display-size constants is saved as CONST_DISP_SIZE2 by
        ' UpdatePerson.
        Call UpdatePerson()

    End Sub

    Private Sub mnuMyURL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMyURL.Click
        OpenWithShell(CONST_MY_URL)
    End Sub

    Private Sub btnOpenFileDialog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenFileDialog.Click
        ' Choosing the photo file is handled by OpenFacePicFileDialog.
        Call OpenFacePicFileDialog()

    End Sub

#End Region

End Class
