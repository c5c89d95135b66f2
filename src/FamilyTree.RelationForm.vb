' Handles family and relation editing on the tree form. Clicks update a comma-separated
' multi-selection string and load the clicked family into the editor, and edit-control events
' write values back. Relations live in xRelation, indexed by ID. MakeNewRelation appends one,
' fills it, shows it in the editor and commits it through UpdateRelation. MakeRelation then builds
' or refreshes each relation's Label and PictureBox in the parallel arrays objRelation and
' objRelationPic. The shared bNotUpdateFlag must be True while the editors are filled, so change
' events raised by filling them do not write half-loaded values back.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Walks objPerson in order and returns the MyPerson.ID of the first control whose Selected is
    ''' True. It returns -1 when objPerson is Nothing or when no control is selected.
    ''' </summary>
    Private Function GetSelectPersonIndex() As Integer

        GetSelectPersonIndex = -1

        If objPerson IsNot Nothing Then
            For Each wPerson As ctrlPerson In objPerson
                If wPerson.Selected = True Then
                    GetSelectPersonIndex = wPerson.MyPerson.ID
                    Exit For
                End If
            Next
        End If

    End Function


    ''' <summary>
    ''' Routes a family label click to ClickFamily as a click event, with neither forced selection
    ''' nor forced Shift.
    ''' </summary>
    Private Sub evtFamily_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles evtFamily.Click

        Call ClickFamily(sender, False, True, False, False)

    End Sub


    ''' <summary>
    ''' Updates sFamilyMultiSelect, a comma-separated list of family Tags, from a click, then loads
    ''' the clicked family. With Ctrl or Shift held, or with CompelShiftKey, a click event toggles
    ''' the Tag in the list; CompelSelect keeps an already-listed Tag instead of removing it.
    ''' Without modifiers the list is reset to just this Tag. The exception is a press on a Tag that
    ''' is already listed and is not a mouse-up, which leaves the group as it is.
    ''' </summary>
    Private Sub ClickFamily(ByVal sender As Object, Optional ByVal MuseUpEvent As Boolean = False, Optional ByVal ClickEvent As Boolean = False, Optional ByVal CompelSelect As Boolean = False, Optional ByVal CompelShiftKey As Boolean = False)

        Call ClearSelectBackColor()

        Dim wKeyControlFlag As Integer

        ' ModifierKeys is compared for equality, so only Ctrl alone or Shift alone counts.
        ' Ctrl+Shift together is a different value, falls to Case Else and acts as a plain click.
        Select Case Control.ModifierKeys
            Case Keys.Control, Keys.Shift
                wKeyControlFlag = 1
            Case Else
                wKeyControlFlag = 0
        End Select

        Dim wMultiFlag As Boolean
        Dim wIndex As Integer
        Dim wStr As String

        If wKeyControlFlag <> 0 Then
            wMultiFlag = True
        Else
            wMultiFlag = False
            If CompelShiftKey = True Then
                wMultiFlag = True
            End If
        End If

        ' With a modifier held, only a ClickEvent call changes the list; other callers just reload
        ' the clicked family.
        If wMultiFlag = True Then

            If ClickEvent = True Then
                ' Wrapping both sides in commas makes the search match whole entries. For the list
                ' "1,12" and Tag "2", ",1,12," does not contain ",2,", so 2 is not taken as
                ' present.
                wIndex = InStr("," & sFamilyMultiSelect & ",", "," & sender.Tag & ",")

                ' A Tag not yet listed is appended, with a separating comma only when the list is
                ' non-empty. Under CompelSelect a Tag already listed is left where it is.
                If wIndex = 0 Or CompelSelect = True Then
                    If wIndex = 0 Then
                        If sFamilyMultiSelect <> "" Then
                            sFamilyMultiSelect = sFamilyMultiSelect & ","
                        End If
                        sFamilyMultiSelect = sFamilyMultiSelect & sender.Tag
                    End If
                Else
                    ' Removal example: for the list "3,7,9" and Tag 7, ",3,7,9," becomes ",3,9,",
                    ' and Mid strips the outer commas to leave "3,9". A list with no comma is a
                    ' single entry, and it is cleared only when it equals the Tag.
                    If InStr(sFamilyMultiSelect, ",") > 0 Then
                        wStr = Replace("," & sFamilyMultiSelect & ",", "," & sender.Tag & ",", ",")
                        sFamilyMultiSelect = Mid(wStr, 2, Len(wStr) - 2)
                    Else
                        If sFamilyMultiSelect = sender.Tag Then
                            sFamilyMultiSelect = ""
                        End If
                    End If
                End If

            End If

        Else
            ' On a plain click the list becomes just the clicked Tag when that Tag is not listed,
            ' or on any mouse-up. A press on a family already in a multi-selection keeps the whole
            ' group selected.
            If InStr("," & sFamilyMultiSelect & ",", "," & sender.Tag & ",") = 0 Or MuseUpEvent = True Then
                Call ClearMultiSelectAll()
                sFamilyMultiSelect = sender.Tag
            End If

        End If

        ' The clicked family is loaded into the editor whether its Tag was just added to the list
        ' or removed from it.
        Call SelectFamilyObject(sender.Tag)


        Call MultiSelectAll()

        Me.tabMain.Focus()

    End Sub


    ''' <summary>
    ''' Switches the edit tab to page 1, makes xFamily(ID) the current family, fills the family
    ''' editor and selects the family's control. ID arrives as the string Tag and is converted
    ''' implicitly for the array and control lookups.
    ''' </summary>
    Private Sub SelectFamilyObject(ByVal ID As String)

        Me.tabEdit.SelectedIndex = 1

        xNowFamily = xFamily(ID)

        ' While this flag is True, GetChangeFamilyIndex returns -1. Change events raised as
        ' RedrawFamilyForm fills the controls therefore cannot act as edits. Clearing the flag
        ' afterwards is required, or later real edits would be ignored too.
        bNotUpdateFlag = True

        Call RedrawFamilyForm(xNowFamily)

        bNotUpdateFlag = False

        objFamily(ID).Select()

    End Sub

    Private Sub txtFamilyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyName.GotFocus
        ' Clears the placeholder default family name when the box gets focus, so typing starts
        ' from an empty field, and switches the text to black.
        If Me.txtFamilyName.Text = "新規家族" Then Me.txtFamilyName.Text = ""
        Me.txtFamilyName.ForeColor = Color.Black
    End Sub

    Private Sub txtFamilyName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyName.Validated

        ' Text fields commit through UpdateFamily(-1), which targets the current family, once they
        ' pass validation on leaving. The numeric and combo controls below commit on every change.
        Call UpdateFamily(-1)

    End Sub


    Private Sub txtFamilyIDs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyIDs.Validated

        Call UpdateFamily(-1)

    End Sub

    Private Sub txtFamilyMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFamilyMemo.Validated

        Call UpdateFamily(-1)

    End Sub


    Private Sub nudFamilyPenBold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFamilyPenBold.ValueChanged

        Call UpdateFamily(-1)

    End Sub

    Private Sub cmbFamilyPenDashStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFamilyPenDashStyle.SelectedIndexChanged

        Call UpdateFamily(-1)

    End Sub

    Private Sub btnFamilyBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamilyBackColor.Click

        ' The dialog opens on the current family's background colour: RGB packs the components
        ' into a Win32 colour value, which FromWin32 turns into a Color. On OK the new components
        ' are written into the family chosen by GetChangeFamilyIndex, and MakeFamily rebuilds it.
        ' Cancel leaves everything unchanged.
        Dim wColor As ColorDialog
        Dim wIndex As Integer
        wColor = New ColorDialog

        With xNowFamily.BackClor
            wColor.Color = ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With

        If wColor.ShowDialog() = DialogResult.OK Then
            wIndex = GetChangeFamilyIndex()
            With xFamily(wIndex).BackClor
                .R = wColor.Color.R
                .B = wColor.Color.B
                .G = wColor.Color.G
            End With
            Call MakeFamily(wIndex, True)
        End If

    End Sub


    ''' <summary>
    ''' Returns the ID of the family an edit applies to: InUpdateID when given, otherwise the
    ''' current family's ID. It returns -1 when there is no current family or while bNotUpdateFlag
    ''' is True.
    ''' </summary>
    Private Function GetChangeFamilyIndex(Optional ByVal InUpdateID As Integer = -1) As Integer

        Dim wUpdateID As Integer
        Dim wExitFlag As Boolean

        GetChangeFamilyIndex = -1

        wExitFlag = False

        If xNowFamily IsNot Nothing Then
            If bNotUpdateFlag = False Then
                wExitFlag = True
            End If
        End If
        If wExitFlag = False Then
            Exit Function
        End If

        If InUpdateID = -1 Then
            wUpdateID = xNowFamily.ID
        Else
            wUpdateID = InUpdateID
        End If

        GetChangeFamilyIndex = wUpdateID

    End Function

    Private Sub btnFamilyForeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamilyForeColor.Click

        ' Same flow as the background colour button, but it reads and writes the family's text
        ' colour, ForeClor.
        Dim wColor As ColorDialog
        Dim wIndex As Integer

        wColor = New ColorDialog

        With xNowFamily.ForeClor
            wColor.Color = ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With

        If wColor.ShowDialog = DialogResult.OK Then
            wIndex = GetChangeFamilyIndex()
            With xFamily(wIndex).ForeClor
                .R = wColor.Color.R
                .B = wColor.Color.B
                .G = wColor.Color.G
            End With
            Call MakeFamily(wIndex, True)
        End If


    End Sub


    Private Sub btnFamilyPenColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamilyPenColor.Click

        ' Same flow again, applied to the colour of the family's frame pen.
        Dim wColor As ColorDialog
        Dim wIndex As Integer

        wColor = New ColorDialog

        With xNowFamily.FramePen.Color
            wColor.Color = ColorTranslator.FromWin32(RGB(.R, .G, .B))
        End With

        If wColor.ShowDialog = DialogResult.OK Then
            wIndex = GetChangeFamilyIndex()
            With xFamily(wIndex).FramePen.Color
                .R = wColor.Color.R
                .B = wColor.Color.B
                .G = wColor.Color.G
            End With
            Call MakeFamily(wIndex, True)
        End If

    End Sub


    Private Sub btnNewRelation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewRelation.Click

        Call MakeNewRelation()

    End Sub
    ''' <summary>
    ''' Appends a relation at the next ID, fills it from defaults or copies it from xMakeRelation,
    ''' loads it into the editor and commits it. RedrawRelationForm runs with bNotUpdateFlag True so
    ''' that filling the controls does not trigger UpdateRelation partway through.
    ''' UpdateRelation(ID) then reads the control values back into the relation and builds its label
    ''' through MakeRelation. Finally the relation multi-selection is replaced by just the new
    ''' relation.
    ''' </summary>
    Public Sub MakeNewRelation(Optional ByVal xMakeRelation As clsRelation = Nothing)


        Dim ID As Integer
        ' The new ID equals the current length, so ReDim Preserve grows the array by exactly one
        ' and keeps the existing entries. With 3 relations, ID is 3 and the array becomes 0 to 3.
        ID = GetNewRelationID()
        ReDim Preserve xRelation(ID)
        xRelation(ID) = New clsRelation
        Call SetNewRelation(xRelation(ID), ID, xMakeRelation)
        xNowRelation = xRelation(ID)

        bNotUpdateFlag = True

        Call RedrawRelationForm(xNowRelation)

        bNotUpdateFlag = False

        Call UpdateRelation(ID)
        Call UpdateDrawPerObjectRelation(ID, fDrawPer, fDrawPer)

        Call ReduceZOrder()

        Call ClearSelectBackColor()
        Call ClearMultiSelectAll()
        ' The selection string holds relation IDs; here it is set to the single new ID after the
        ' previous selection is cleared.
        sRelationMultiSelect = xNowRelation.ID
        Call MultiSelectAll()

        Call AdjustmentChangeFrame(False)

    End Sub


    ''' <summary>
    ''' Returns 0 when there is no array yet, and otherwise the array length. For n relations the
    ''' result is n, so each ID equals its array position.
    ''' </summary>
    Public Function GetNewRelationID() As Integer

        If xRelation Is Nothing Then
            GetNewRelationID = 0
        Else
            GetNewRelationID = xRelation.Length
        End If

    End Function


    ''' <summary>
    ''' Initializes a newly created relation. ID, position, ZOrder 500 and an empty Tag are always
    ''' set. Everything else comes either from defaults or from xMakeRelation, copied field by
    ''' field. The defaults are the placeholder name, silver background and pen, black text, pen
    ''' width 1, line style 1, LineKind 1, split "50" and AppOpt 0. Version and Font are set only in
    ''' the copy branch.
    ''' </summary>
    Private Sub SetNewRelation(ByRef wRelation As clsRelation, ByVal ID As Integer, Optional ByVal xMakeRelation As clsRelation = Nothing)

        With wRelation
            .ID = ID
            ' X and Y are stored relative to picMain, and MakeRelation adds picMain's offset back.
            ' A new label therefore starts at 2×ID pixels in both directions within its container;
            ' for ID 5 that is Left 10 and Top 10. Successive new relations step diagonally.
            .X = .ID * 2 - picMain.Left
            .Y = .ID * 2 - picMain.Top
            .ZOrder = 500
            .Tag = ""
            If xMakeRelation Is Nothing Then
                .Name = "新規関係"
                .Vertical = False
                .Memo = ""
                .RelationIDs = ""
                .ArrowIDs1 = ""
                .ArrowIDs2 = ""
                .BackClor.R = Color.Silver.R
                .BackClor.B = Color.Silver.B
                .BackClor.G = Color.Silver.G
                .ForeClor.R = Color.Black.R
                .ForeClor.B = Color.Black.B
                .ForeClor.G = Color.Black.G
                .Pen.Color.R = Color.Silver.R
                .Pen.Color.B = Color.Silver.B
                .Pen.Color.G = Color.Silver.G
                .Pen.Bold = 1
                .Pen.Line = 1
                .PicturePath = ""
                .LineKind = 1
                .LinePercentRelation = "50"
                .AppOpt = 0
                .AppPath = ""
            Else
                .Version = xMakeRelation.Version
                .Name = xMakeRelation.Name
                .Vertical = xMakeRelation.Vertical
                .Memo = xMakeRelation.Memo
                .RelationIDs = xMakeRelation.RelationIDs
                .ArrowIDs1 = xMakeRelation.ArrowIDs1
                .ArrowIDs2 = xMakeRelation.ArrowIDs2
                .BackClor.R = xMakeRelation.BackClor.R
                .BackClor.B = xMakeRelation.BackClor.B
                .BackClor.G = xMakeRelation.BackClor.G
                .ForeClor.R = xMakeRelation.ForeClor.R
                .ForeClor.B = xMakeRelation.ForeClor.B
                .ForeClor.G = xMakeRelation.ForeClor.G
                .Pen.Color.R = xMakeRelation.Pen.Color.R
                .Pen.Color.B = xMakeRelation.Pen.Color.B
                .Pen.Color.G = xMakeRelation.Pen.Color.G
                .Pen.Bold = xMakeRelation.Pen.Bold
                .Pen.Line = xMakeRelation.Pen.Line
                .PicturePath = xMakeRelation.PicturePath
                .LineKind = xMakeRelation.LineKind
                .LinePercentRelation = xMakeRelation.LinePercentRelation
                .Font.Name = xMakeRelation.Font.Name
                .Font.Size = xMakeRelation.Font.Size
                .Font.Bold = xMakeRelation.Font.Bold
                .Font.Italic = xMakeRelation.Font.Italic
                .Font.Underline = xMakeRelation.Font.Underline
                .AppOpt = xMakeRelation.AppOpt
                .AppPath = xMakeRelation.AppPath
            End If

        End With


    End Sub


    ''' <summary>
    ''' Loads a relation into the editor controls, or disables and blanks them when wRelation is
    ''' Nothing. Setting Text, Value, Checked and SelectedIndex raises change events, so callers set
    ''' bNotUpdateFlag around this call. The arrow ID fields and the picture path controls are
    ''' enabled only when License is True.
    ''' </summary>
    Private Sub RedrawRelationForm(ByRef wRelation As clsRelation)

        Dim ID As Integer

        If wRelation Is Nothing Then
            Me.btnDelRelation.Enabled = False
        Else
            Me.btnDelRelation.Enabled = True
        End If

        'ID
        If wRelation Is Nothing Then
            Me.txtRelationID.Enabled = False
            Me.txtRelationID.Text = ""
            ID = -1
        Else
            Me.txtRelationID.Text = wRelation.ID
            Me.txtRelationID.Enabled = True
            ID = wRelation.ID
        End If

        'Name
        If wRelation Is Nothing Then
            Me.txtRelationName.Enabled = False
            Me.txtRelationName.Text = ""
            Me.chkRelationVertical.Enabled = False
            Me.chkRelationVertical.Checked = False

        Else
            Me.txtRelationName.Text = wRelation.Name
            Me.txtRelationName.Enabled = True
            If Me.txtRelationName.Text = "新規関係" Then
                Me.txtRelationName.ForeColor = Color.Gray
            Else
                Me.txtRelationName.ForeColor = Color.Black
            End If
            Me.chkRelationVertical.Enabled = True
            Me.chkRelationVertical.Checked = wRelation.Vertical
        End If

        'Memo
        If wRelation Is Nothing Then
            Me.txtRelationMemo.Enabled = False
            Me.txtRelationMemo.Text = ""
        Else
            Me.txtRelationMemo.Text = wRelation.Memo
            Me.txtRelationMemo.Enabled = True
        End If

        'RelationIDs
        If wRelation Is Nothing Then
            Me.txtRelationIDs.Enabled = False
            Me.txtRelationIDs.Text = ""
            Me.btnRilationSelect.Enabled = False
        Else
            Me.txtRelationIDs.Text = wRelation.RelationIDs
            Me.txtRelationIDs.Enabled = True
            Me.btnRilationSelect.Enabled = True
        End If

        'ArrowIDs1
        If wRelation Is Nothing Then
            Me.txtArrowIDs1.Enabled = False
            Me.txtArrowIDs1.Text = ""
            Me.btnArrowIDs1.Enabled = False
        Else
            Me.txtArrowIDs1.Text = wRelation.ArrowIDs1
            Me.txtArrowIDs1.Enabled = Me.License
            Me.btnArrowIDs1.Enabled = Me.License
        End If

        'ArrowIDs2
        If wRelation Is Nothing Then
            Me.txtArrowIDs2.Enabled = False
            Me.txtArrowIDs2.Text = ""
            Me.btnArrowIDs2.Enabled = False
        Else
            Me.txtArrowIDs2.Text = wRelation.ArrowIDs2
            Me.txtArrowIDs2.Enabled = Me.License
            Me.btnArrowIDs2.Enabled = Me.License
        End If

        'BackColor
        If wRelation Is Nothing Then
            Me.btnRelationBackColor.Enabled = False
        Else
            Me.btnRelationBackColor.Enabled = True
        End If

        'ForeColor
        If wRelation Is Nothing Then
            Me.btnRelationForeColor.Enabled = False
        Else
            Me.btnRelationForeColor.Enabled = True
        End If

        'Font
        If wRelation Is Nothing Then
            Me.btnRelationFont.Enabled = False
        Else
            Me.btnRelationFont.Enabled = True
        End If

        'PenColor
        If wRelation Is Nothing Then
            Me.btnRelationPenColor.Enabled = False
        Else
            Me.btnRelationPenColor.Enabled = True
        End If

        'PenBold
        If wRelation Is Nothing Then
            Me.nudRelationPenBold.Enabled = False
            Me.nudRelationPenBold.Value = 1
        Else
            Me.nudRelationPenBold.Value = wRelation.Pen.Bold
            Me.nudRelationPenBold.Enabled = True
        End If

        'PenDashStyle
        If wRelation Is Nothing Then
            Me.cmbRelationPenDashStyle.Enabled = False
            Me.cmbRelationPenDashStyle.SelectedIndex = 0
        Else
            ' Pen.Line and LineKind are used directly as combo indices, so the stored values must
            ' lie within each combo's item range.
            Me.cmbRelationPenDashStyle.SelectedIndex = wRelation.Pen.Line
            Me.cmbRelationPenDashStyle.Enabled = True
        End If

        'LineKind
        If wRelation Is Nothing Then
            Me.cmbRelationLineKind.Enabled = False
            Me.cmbRelationLineKind.SelectedIndex = 0
        Else
            Me.cmbRelationLineKind.SelectedIndex = wRelation.LineKind
            Me.cmbRelationLineKind.Enabled = True
        End If

        'LinePercentRelation
        If wRelation Is Nothing Then
            Me.lblLinePercentRelation.Visible = False
            Me.nudLinePercentRelation.Visible = False
            Me.nudLinePercentRelation.Value = 50
        Else
            ' The split-percentage control is shown only for LineKind 0, and only when the
            ' Base_LinePercent setting is on. Its value is loaded regardless. Val turns the stored
            ' string into a number, so "50" becomes 50.
            If wRelation.LineKind = 0 Then
                Me.lblLinePercentRelation.Visible = xSetting.Base_LinePercent
                Me.nudLinePercentRelation.Visible = xSetting.Base_LinePercent
            Else
                Me.lblLinePercentRelation.Visible = False
                Me.nudLinePercentRelation.Visible = False
            End If
            Me.lblLinePercentRelation.Enabled = True
            Me.nudLinePercentRelation.Enabled = True
            Me.nudLinePercentRelation.Value = Val(wRelation.LinePercentRelation)
        End If

        'PicturePath
        If wRelation Is Nothing Then
            Me.txtRelationPic.Enabled = False
            Me.btnRelationPic.Enabled = False
            Me.txtRelationPic.Text = ""
            Me.picRelationPic.Image = Nothing
        Else
            Me.txtRelationPic.Text = wRelation.PicturePath
            Me.picRelationPic.Image = Nothing

            ' The preview image is loaded only when ChangeEffectivePath resolves the stored path
            ' against NowOpenFile to a non-empty result. Otherwise the preview stays empty.
            If wRelation.PicturePath <> "" Then
                If ChangeEffectivePath(NowOpenFile, wRelation.PicturePath) <> "" Then
                    Me.picRelationPic.Image = ChangeEffectiveImage(NowOpenFile, wRelation.PicturePath)
                End If
            End If

            Me.txtRelationPic.Enabled = Me.License
            Me.btnRelationPic.Enabled = Me.License
        End If

        'AppOpt
        If wRelation Is Nothing Then
            Me.optRelationApp0.Enabled = False
            Me.optRelationApp1.Enabled = False
            Me.optRelationApp2.Enabled = False
            Me.optRelationApp3.Enabled = False
            Me.txtRelationApp.Enabled = False
            Me.btnRelationApp.Enabled = False

            Me.optRelationApp0.Checked = False
            Me.optRelationApp1.Checked = False
            Me.optRelationApp2.Checked = False
            Me.optRelationApp3.Checked = False
            Me.txtRelationApp.Text = ""
        Else
            Me.optRelationApp0.Enabled = True
            Me.optRelationApp1.Enabled = True
            Me.optRelationApp2.Enabled = True
            Me.optRelationApp3.Enabled = True
            Me.txtRelationApp.Enabled = True
            Me.btnRelationApp.Enabled = True
            ' AppOpt 0 checks the first option and disables the application path box and button.
            ' Values 1 to 3 check the matching option and leave the path controls enabled.
            Select Case wRelation.AppOpt
                Case 0
                    Me.optRelationApp0.Checked = True
                    Me.txtRelationApp.Enabled = False
                    Me.btnRelationApp.Enabled = False
                Case 1
                    Me.optRelationApp1.Checked = True
                Case 2
                    Me.optRelationApp2.Checked = True
                Case 3
                    Me.optRelationApp3.Checked = True
            End Select
            Me.txtRelationApp.Text = wRelation.AppPath
        End If

    End Sub

    ''' <summary>
    ''' Copies every editor control back into xRelation(ID), using the current relation's ID when -1
    ''' is passed. It then rebuilds that relation's label along with the lines and calls
    ''' AdjustmentChangeFrame. It does nothing while there is no current relation or while
    ''' bNotUpdateFlag is True, which keeps RedrawRelationForm's events from writing partly loaded
    ''' values.
    ''' </summary>
    Private Sub UpdateRelation(Optional InUpdateID As Integer = -1)

        Dim wUpdateID As Integer
        Dim wExitFlag As Boolean
        Dim wRelation As clsRelation

        wExitFlag = False

        If xNowRelation IsNot Nothing Then
            If bNotUpdateFlag = False Then
                wExitFlag = True
            End If
        End If
        If wExitFlag = False Then
            Exit Sub
        End If

        If InUpdateID = -1 Then
            wUpdateID = xNowRelation.ID
        Else
            wUpdateID = InUpdateID
        End If

        wRelation = xRelation(wUpdateID)

        'ID
        wRelation.ID = wUpdateID

        'Name
        wRelation.Name = txtRelationName.Text

        'Vertical
        wRelation.Vertical = chkRelationVertical.Checked

        'Memo
        wRelation.Memo = txtRelationMemo.Text

        'RelationIDs
        wRelation.RelationIDs = txtRelationIDs.Text

        'ArrowIDs1
        wRelation.ArrowIDs1 = txtArrowIDs1.Text

        'ArrowIDs2
        wRelation.ArrowIDs2 = txtArrowIDs2.Text

        wRelation.Pen.Bold = Me.nudRelationPenBold.Value
        wRelation.Pen.Line = Me.cmbRelationPenDashStyle.SelectedIndex
        wRelation.LineKind = Me.cmbRelationLineKind.SelectedIndex
        ' The decimal control value goes into the string field LinePercentRelation by implicit
        ' conversion. For example 50 becomes "50", which RedrawRelationForm reads back with Val.
        wRelation.LinePercentRelation = Me.nudLinePercentRelation.Value

        'PicturePath
        wRelation.PicturePath = txtRelationPic.Text

        'AppOpt
        If optRelationApp0.Checked = True Then wRelation.AppOpt = 0
        ' Options are checked in order, and the last checked one decides. If none is checked,
        ' AppOpt keeps its previous value.
        If optRelationApp1.Checked = True Then wRelation.AppOpt = 1
        If optRelationApp2.Checked = True Then wRelation.AppOpt = 2
        If optRelationApp3.Checked = True Then wRelation.AppOpt = 3
        wRelation.AppPath = txtRelationApp.Text

        Call MakeRelation(wUpdateID, True)

        Call AdjustmentChangeFrame(False)

    End Sub


    ''' <summary>
    ''' Creates or refreshes the Label and PictureBox for one relation, or for every relation when
    ''' RelationID is -1. With -1 all existing controls are disposed and objRelation is cleared
    ''' first, so each relation gets new controls. With a single ID, that slot's controls are
    ''' created if missing and otherwise updated in place. Tree lines are redrawn at the end unless
    ''' DrowLine is False.
    ''' </summary>
    Private Sub MakeRelation(Optional ByVal RelationID As Integer = -1, Optional ByVal DrowLine As Boolean = True)

        Dim wStartIndex As Integer
        Dim wEndIndex As Integer
        Dim wIndex As Integer
        Dim wObj As Object
        Dim wNewFlag As Boolean
        Dim wText As String
        Dim wVIndex As Integer
        Dim wFontStyle As FontStyle

        Dim wFont As clsFont


        'ラベル削除
        If RelationID = -1 Then
            If objRelation IsNot Nothing Then
                For Each wObj In objRelation
                    wObj.Dispose()
                Next
                For Each wObj In objRelationPic
                    wObj.Dispose()
                Next
            End If

            objRelation = Nothing
        End If


        If xRelation Is Nothing Then
            Exit Sub
        End If

        If RelationID = -1 Then
            wStartIndex = 0
            wEndIndex = xRelation.Length - 1
        Else
            wStartIndex = RelationID
            wEndIndex = RelationID
        End If

        wNewFlag = False

        ' Both control arrays are resized to match xRelation on every call, keeping existing
        ' entries. A relation just appended by MakeNewRelation therefore finds an empty slot here.
        ReDim Preserve objRelation(xRelation.Length - 1)
        ReDim Preserve objRelationPic(xRelation.Length - 1)

        For wIndex = wStartIndex To wEndIndex

            ' A missing slot gets a new label at the stored position plus picMain's offset. A
            ' 50×50 stretched picture box sits directly above it, with Top reduced by its height.
            ' Event handlers are attached only at creation, so refreshing an existing label does
            ' not attach them twice. Tag stores the array index, which equals the relation ID.
            If objRelation(wIndex) Is Nothing Then
                wNewFlag = True
                objRelation(wIndex) = New System.Windows.Forms.Label
                objRelation(wIndex).Top = xRelation(wIndex).Y + picMain.Top
                objRelation(wIndex).Left = xRelation(wIndex).X + picMain.Left
                objRelationPic(wIndex) = New PictureBox
                objRelationPic(wIndex).Height = 50
                objRelationPic(wIndex).Width = 50
                objRelationPic(wIndex).Top = xRelation(wIndex).Y + picMain.Top - objRelationPic(wIndex).Height
                objRelationPic(wIndex).Left = xRelation(wIndex).X + picMain.Left
                objRelationPic(wIndex).SizeMode = PictureBoxSizeMode.StretchImage
                objRelationPic(wIndex).BorderStyle = BorderStyle.FixedSingle

                AddHandler objRelation(wIndex).Click, AddressOf evtRelation_Click
                AddHandler objRelation(wIndex).DoubleClick, AddressOf evtRelation_DoubleClick
                AddHandler objRelation(wIndex).MouseDown, AddressOf evtRelation_MouseDown
                AddHandler objRelation(wIndex).MouseMove, AddressOf evtRelation_MouseMove
                AddHandler objRelation(wIndex).MouseUp, AddressOf evtRelation_MouseUp
                AddHandler objRelation(wIndex).MouseHover, AddressOf evtRelation_MouseHover

                tabMainPage.Controls.Add(objRelation(wIndex))
                tabMainPage.Controls.Add(objRelationPic(wIndex))

                objRelation(wIndex).AutoSize = True
                ' Mono sizes an auto-sized bordered label without its border and then draws no GDI text in it.
                objRelation(wIndex).UseCompatibleTextRendering = True
                objRelation(wIndex).Cursor = Cursors.SizeAll
                objRelation(wIndex).Tag = wIndex
            End If

            ' The label stays hidden while its text, colours, font and picture are changed, and is
            ' shown again at the end of the loop body.
            objRelation(wIndex).Visible = False

            ' A vertical relation puts one character per line. The name "ABC" becomes "A", "B" and
            ' "C", each followed by CR LF.
            If xRelation(wIndex).Vertical = True Then
                wText = ""
                For wVIndex = 1 To Len(xRelation(wIndex).Name)
                    wText = wText & Mid(xRelation(wIndex).Name, wVIndex, 1) & vbCrLf
                Next
                objRelation(wIndex).Text = wText
            Else
                objRelation(wIndex).Text = xRelation(wIndex).Name
            End If

            'BackColor
            With xRelation(wIndex).BackClor
                objRelation(wIndex).BackColor = ColorTranslator.FromWin32(RGB(.R, .G, .B))
            End With

            'ForeColor
            With xRelation(wIndex).ForeClor
                objRelation(wIndex).ForeColor = ColorTranslator.FromWin32(RGB(.R, .G, .B))
            End With

            objRelation(wIndex).BorderStyle = BorderStyle.FixedSingle

            wFont = xRelation(wIndex).Font
            ' The label's font is captured into the relation when bCopyProcFlag is False and
            ' either a single relation is being built or the stored size is 0. A newly created
            ' label's size is stored as is, while an existing label's size is divided by fDrawPer:
            ' 12 at fDrawPer 1.5 stores 8. Underline comes from AppOpt, and any value above 0
            ' underlines the name.
            If bCopyProcFlag = False And (RelationID <> -1 Or wFont.Size = 0) Then
                If wNewFlag = True Then
                    wFont.Size = Val(objRelation(wIndex).Font.Size)
                Else
                    wFont.Size = Val(objRelation(wIndex).Font.Size) * (1 / fDrawPer)
                End If
                wFont.Name = objRelation(wIndex).Font.Name
                wFont.Italic = objRelation(wIndex).Font.Italic
                wFont.Bold = objRelation(wIndex).Font.Bold
                If xRelation(wIndex).AppOpt > 0 Then
                    wFont.Underline = True
                Else
                    wFont.Underline = False
                End If
            End If
            ' The label's Font is rebuilt from the stored font on every pass, OR-ing together the
            ' Bold, Italic and Underline flags.
            wFontStyle = FontStyle.Regular
            If wFont.Bold = True Then wFontStyle = wFontStyle Or FontStyle.Bold
            If wFont.Italic = True Then wFontStyle = wFontStyle Or FontStyle.Italic
            If wFont.Underline = True Then wFontStyle = wFontStyle Or FontStyle.Underline
            objRelation(wIndex).Font = New System.Drawing.Font(wFont.Name, wFont.Size, wFontStyle)

            ' The picture box is shown only when the relation has a picture path. The image is
            ' loaded through ChangeEffectiveImage relative to NowOpenFile.
            If xRelation(wIndex).PicturePath <> "" Then
                objRelationPic(wIndex).Visible = True
                objRelationPic(wIndex).Image = ChangeEffectiveImage(NowOpenFile, xRelation(wIndex).PicturePath)
            Else
                objRelationPic(wIndex).Visible = False
                objRelationPic(wIndex).Image = Nothing
            End If

            ' Each relation's controls go through UpdateDrawPerObjectRelation with fDrawPer before
            ' the label becomes visible.
            Call UpdateDrawPerObjectRelation(wIndex, fDrawPer, fDrawPer)

            objRelation(wIndex).Visible = True

        Next


        ' picMain is pushed behind the relation labels and pictures that were added to
        ' tabMainPage, so they stay visible on top of it.
        picMain.SendToBack()

        If DrowLine = True Then
            Call ReDrawFamilyTreeLine()
        End If


    End Sub


    ''' <summary>
    ''' Routes a relation click to ClickRelation with the same flags the family click uses.
    ''' </summary>
    Private Sub evtRelation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles evtRelation.Click

        Call ClickRelation(sender, False, True, False, False)

    End Sub

End Class
