' Handles the main form's startup, shutdown, settings and person deletion. Startup settles the
' edition and license, moves aside a leftover backup folder, loads settings and builds the screen;
' closing removes temporary files. Settings follow a fixed chain: defaults are set, the XML file
' replaces them when present, blank fields are filled, and the result is written back before
' DrawSetting turns it into colors and pens. Deleting a person edits the shared xPerson array and
' the comma-separated ID lists in xFamily and xRelation so IDs stay equal to array indexes;
' MakePerson then rebuilds the ctrlPerson controls from that array.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Web
Imports System.Drawing.Drawing2D

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form


    Private f As String

#Region "個人関連"

    ''' <summary>
    ''' Removes the selected person after confirmation and keeps every ID reference consistent. The
    ''' person's ID is struck from each family and relation list. Later people shift down one slot
    ''' and are renumbered. Spouse, father and mother links are cleared or decremented. The method
    ''' relies on each person's ID equaling its index in xPerson, because the ID is used directly as
    ''' the start of the shift.
    ''' </summary>
    Private Sub DeletePerson()


        Dim blnIsSelectFlag As Boolean
        Dim TargetFamily As clsFamily
        Dim TargetRelation As clsRelation
        Dim TargetPerson As clsPerson

        Dim objPerson1 As ctrlPerson = Nothing


        Dim NowIDText As String = ""
        Dim newCnt As Integer
        Dim nowID As Integer
        Dim OldID As Integer
        Dim cnt As Integer

        ' Only the first selected control is used, because objPerson1 keeps that control after
        ' Exit For; with none selected nothing happens.
        blnIsSelectFlag = False
        If Not (objPerson Is Nothing) Then
            For Each objPerson1 In objPerson
                If objPerson1.Selected = True Then
                    blnIsSelectFlag = True
                    Exit For
                End If
            Next
        End If

        If blnIsSelectFlag = False Then
            Exit Sub
        End If

        Dim msg As String = "'" & objPerson1.MyPerson.LastName & " " & objPerson1.MyPerson.FirstName & "'を削除しますか？" & vbCrLf
        msg += "※削除すると以降のID番号がずれます"

        Dim result As MsgBoxResult = MsgBox(msg, CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle), "個人の削除")

        If result = MsgBoxResult.No Then
            Exit Sub
        End If


        If Not (xFamily Is Nothing) Then

            For Each TargetFamily In xFamily
                ' Wrapping the list in commas makes the match whole-ID: removing 1 from "1,12,3"
                ' turns ",1,12,3," into ",12,3," and then "12,3", leaving 12 alone.
                NowIDText = Replace("," & TargetFamily.FamilyIDs & ",", "," & objPerson1.MyPerson.ID & ",", ",")

                ' A lone comma means the removed ID was the only entry, so the list is emptied
                ' instead of passed to Mid$ with a length of -1.
                If NowIDText = "," Then
                    TargetFamily.FamilyIDs = ""
                Else
                    TargetFamily.FamilyIDs = Mid$(NowIDText, 2, Len(NowIDText) - 2)
                End If

            Next
        End If

        If Not (xRelation Is Nothing) Then

            For Each TargetRelation In xRelation

                ' RelationIDs and both arrow lists are cleaned the same way, so the person leaves
                ' every list of the relation.
                NowIDText = Replace("," & TargetRelation.RelationIDs & ",", "," & objPerson1.MyPerson.ID & ",", ",")

                If NowIDText = "," Then
                    TargetRelation.RelationIDs = ""
                Else
                    TargetRelation.RelationIDs = Mid$(NowIDText, 2, Len(NowIDText) - 2)
                End If

                NowIDText = Replace("," & TargetRelation.ArrowIDs1 & ",", "," & objPerson1.MyPerson.ID & ",", ",")
                If NowIDText = "," Then
                    TargetRelation.ArrowIDs1 = ""
                Else
                    TargetRelation.ArrowIDs1 = Mid$(NowIDText, 2, Len(NowIDText) - 2)
                End If

                NowIDText = Replace("," & TargetRelation.ArrowIDs2 & ",", "," & objPerson1.MyPerson.ID & ",", ",")
                If NowIDText = "," Then
                    TargetRelation.ArrowIDs2 = ""
                Else
                    TargetRelation.ArrowIDs2 = Mid$(NowIDText, 2, Len(NowIDText) - 2)
                End If


            Next
        End If


        '*******************************************************************************
        '関連する他の個人をシフトする
        '*******************************************************************************
        OldID = objPerson1.MyPerson.ID
        ' Each later person moves down one slot and takes its new index as ID. Example with five
        ' people, deleting ID 2: slots 2 and 3 receive the former 3 and 4, renamed 2 and 3, and
        ' slot 4 is dropped by the ReDim below. Deleting the last person runs no pass.
        For cnt = OldID To xPerson.Length - 2
            xPerson(cnt) = xPerson(cnt + 1)
            nowID = xPerson(cnt).ID
            newCnt = cnt
            xPerson(cnt).ID = cnt

            '家族変更
            If Not (xFamily Is Nothing) Then
                For Each TargetFamily In xFamily
                    ' Each pass rewrites the old ID to the new one in every list. IDs are handled
                    ' in rising order and each new ID is the number just freed, so a rewritten
                    ' entry is never matched by a later pass. An empty list stays empty, because
                    ' ",," gives Mid$ a length of 0.
                    NowIDText = Replace("," & TargetFamily.FamilyIDs & ",", "," & nowID & ",", "," & newCnt & ",")
                    TargetFamily.FamilyIDs = Mid$(NowIDText, 2, Len(NowIDText) - 2)
                Next
            End If

            '関係変更
            If Not (xRelation Is Nothing) Then

                For Each TargetRelation In xRelation

                    NowIDText = Replace("," & TargetRelation.RelationIDs & ",", "," & nowID & ",", "," & newCnt & ",")
                    TargetRelation.RelationIDs = Mid$(NowIDText, 2, Len(NowIDText) - 2)

                    NowIDText = Replace("," & TargetRelation.ArrowIDs1 & ",", "," & nowID & ",", "," & newCnt & ",")
                    TargetRelation.ArrowIDs1 = Mid$(NowIDText, 2, Len(NowIDText) - 2)

                    NowIDText = Replace("," & TargetRelation.ArrowIDs2 & ",", "," & nowID & ",", "," & newCnt & ",")
                    TargetRelation.ArrowIDs2 = Mid$(NowIDText, 2, Len(NowIDText) - 2)

                Next
            End If
            '*************************************
        Next

        ' Drops the now-duplicated last slot. xNowPerson is cleared because it may refer to the
        ' removed or a shifted entry.
        ReDim Preserve xPerson(xPerson.Length - 2)
        xNowPerson = Nothing

        ' Links to the removed ID become -1 and links above it drop by one to follow the shift.
        ' After the shift each TargetPerson.ID is its own index, so xPerson(TargetPerson.ID) is
        ' TargetPerson itself. A link just set to -1 never exceeds the removed ID, so the second
        ' test does not decrement it again.
        For Each TargetPerson In xPerson

            If TargetPerson.SpouseID = objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).SpouseID = -1
            End If
            If TargetPerson.SpouseID > objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).SpouseID = xPerson(TargetPerson.ID).SpouseID - 1

            End If

            If TargetPerson.DadID = objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).DadID = -1
            End If
            If TargetPerson.DadID > objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).DadID = xPerson(TargetPerson.ID).DadID - 1

            End If

            If TargetPerson.MamID = objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).MamID = -1
            End If
            If TargetPerson.MamID > objPerson1.MyPerson.ID Then
                xPerson(TargetPerson.ID).MamID = xPerson(TargetPerson.ID).MamID - 1

            End If
        Next


        ' Rebuilds every person control from the shortened array, since each control's Tag and
        ' position follow the old indexes.
        MakePerson()
        SendPerson(Nothing)

    End Sub

#End Region
#Region "Closeing"

    ''' <summary>
    ''' Closing is cancelled when CheckSaveChangeFile returns False. Otherwise the backup folder,
    ''' print image and person list HTML are removed, each in its own Try so one failure does not
    ''' stop the rest.
    ''' </summary>
    Private Sub FamilyTree_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CheckSaveChangeFile() = False Then
            e.Cancel = True
        Else

            Try
                If Directory.Exists(CONST_BUCKUP_DIR) = True Then
                    Directory.Delete(CONST_BUCKUP_DIR, True)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(CONST_PRING_IMAGE) = True Then
                    File.Delete(CONST_PRING_IMAGE)
                End If
            Catch ex As Exception
            End Try

            Try
                If File.Exists(CONST_PERSON_LIST_HTML) = True Then
                    File.Delete(CONST_PERSON_LIST_HTML)
                End If
            Catch ex As Exception
            End Try


            ' While the PR panel is shown, fresh text is fetched and written to
            ' CONST_PRODUCT_PR_URL, which FamilyTree_Load navigates webPR to on the next start. An
            ' empty download leaves the old copy in place, and errors are ignored so closing still
            ' proceeds.
            Try
                If webPR.Visible = True Then
                    Dim clsHTML As New clsHTML

                    Dim PrText As String = clsHTML.GetHtml(CONST_GET_PR_URL, Nothing)

                    If PrText <> "" Then
                        Dim clsFile As New clsFile
                        Dim isWrite As Boolean = clsFile.WriteFile(CONST_PRODUCT_PR_URL, PrText)
                    End If
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

#End Region
#Region "Load"

    ''' <summary>
    ''' The order of steps matters. The launch counter is raised before CheckTrialLicense reads it,
    ''' settings are loaded before DrawSetting uses them, and Me.License is settled before
    ''' ChangeLicenseControl applies it to the menus.
    ''' </summary>
    Private Sub FamilyTree_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The edition is decided only by whether the application title contains either word.
        If InStr(My.Application.Info.Title, "フリー") <> 0 Or _
            InStr(My.Application.Info.Title, "Free") <> 0 Then
            FreeEdition = True
        Else
            FreeEdition = False
        End If

        '起動回数加算処理
        UploadKickTimes()

        AutoBuckupProc()

        xSetting = New clsSetting
        GetSetting()
        DrawSetting()

        Me.Top = 0
        Me.Left = 0
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height

        Me.toolDrawPer.Text = "100%"

        ' bNotUpdateFlag is held True while the three detail forms are filled, and reset
        ' afterwards.
        bNotUpdateFlag = True
        RedrawPersonForm(xNowPerson)

        RedrawFamilyForm(xNowFamily)

        RedrawRelationForm(xNowRelation)
        bNotUpdateFlag = False

        DfoultPositionEdit()
        Me.timerDraw.Enabled = True

        mnuDispGrid.Checked = xSetting.Base_DispGrid
        ReDrawFamilyTreeLine()

        NowOpenFile = "新規家系図.kkz"
        Me.tabMain.TabPages(0).Text = NowOpenFile
        MakeFormName()

        ' Halves each default print margin; for example, a margin of 100 becomes 50.
        With PrintDocument.DefaultPageSettings
            .Margins.Top = .Margins.Top / 2
            .Margins.Bottom = .Margins.Bottom / 2
            .Margins.Left = .Margins.Left / 2
            .Margins.Right = .Margins.Right / 2
        End With

        webPR.Navigate(CONST_PRODUCT_PR_URL)

        ' The free edition always counts as licensed. Otherwise a License object decides, and an
        ' open trial period can still grant the license when it says no.
        If FreeEdition = True Then
            Me.License = True
        Else
            Dim oLicense As New License

            If oLicense.LicenseFlag = True Then
                Me.License = True
            Else
                Me.License = False
            End If
            oLicense.Dispose()

            If Me.License = False Then
                Dim isTrial As Boolean
                isTrial = CheckTrialLicense()
                If isTrial = True Then Me.License = True
            End If
        End If

        ChangeLicenseControl()

        If FreeEdition = True Then
            CangeFreeEditionControl()
        Else
            mnuPaidURL.Visible = False
        End If

        AdjustmentBetaData_Base()
        Me.Activate()

        '描写チラツキをなくす
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Val of the empty default is 0, so the first launch stores 1; CheckTrialLicense treats a
    ''' count of exactly 1 as the first run.
    ''' </summary>
    Private Sub UploadKickTimes()
        Dim clsReg As New clsReg
        Dim ntimes As Long

        ntimes = Val(clsReg.Get_Setting("FamilyTreeTools", "Base", "Times", ""))

        ntimes += 1

        clsReg.Save_Setting("FamilyTreeTools", "Base", "Times", ntimes)

    End Sub

    ''' <summary>
    ''' Returns True while a trial period is open. On the first launch with nothing stored, the
    ''' value saved is today's yyyyMMdd number D plus 20070411. Every run then subtracts 20070409,
    ''' so D + 2 is the last yyyyMMdd number that still passes. The comparison works on these
    ''' numbers, not on calendar days.
    ''' </summary>
    Private Function CheckTrialLicense() As Boolean
        CheckTrialLicense = False

        Dim clsReg As New clsReg

        Dim Period As Long
        Dim ntimes As Long

        Period = Val(clsReg.Get_Setting("FamilyTreeTools", "Base", "Period", ""))

        If Period = 0 Then
            ntimes = Val(clsReg.Get_Setting("FamilyTreeTools", "Base", "Times", ""))
            If ntimes = 1 Then
                Period = Val(Format(Now, "yyyyMMdd")) + 20070411
                clsReg.Save_Setting("FamilyTreeTools", "Base", "Period", Period)
            End If
        End If

        ' Nothing is stored and this is not the first launch, so no trial applies.
        If Period = 0 Then
            Exit Function
        End If

        Period = Period - 20070409


        If Period < Val(Format(Now, "yyyyMMdd")) Then
            ' Once the period has passed, the stored value is cleared. It then reads as 0, and
            ' with the count already past 1 no new period starts.
            clsReg.Save_Setting("FamilyTreeTools", "Base", "Period", "")
        Else
            CheckTrialLicense = True
        End If
    End Function
    ''' <summary>
    ''' A backup folder still present at start was not removed by a normal close. It is moved into
    ''' the hidden error-backup folder under a yyyyMMddHHmmss name. This is skipped while another
    ''' process of the same name is running, so that instance keeps its folder. All errors are
    ''' ignored.
    ''' </summary>
    Private Sub AutoBuckupProc()
        Try
            If PrevInstance() = True Then Exit Sub

            If Directory.Exists(CONST_BUCKUP_DIR) Then
                Dim NowDatetime As String = Format(Now, "yyyyMMddHHmmss")

                If Directory.Exists(CONST_ERR_BUCKUP_DIR) = False Then
                    Directory.CreateDirectory(CONST_ERR_BUCKUP_DIR)
                    System.IO.File.SetAttributes(CONST_ERR_BUCKUP_DIR, System.IO.FileAttributes.Hidden)
                End If

                Directory.Move(CONST_BUCKUP_DIR, CONST_ERR_BUCKUP_DIR & "\" & NowDatetime)

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The current process is among those returned, so a count above 1 means another instance is
    ''' running.
    ''' </summary>
    Public Shared Function PrevInstance() As Boolean
        Dim selfName As String
        selfName = System.Diagnostics.Process.GetCurrentProcess().ProcessName
        If System.Diagnostics.Process.GetProcessesByName(selfName).Length > 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Enables or disables the licensed features from Me.License; the free edition hides them
    ''' instead in CangeFreeEditionControl.
    ''' </summary>
    Private Sub ChangeLicenseControl()
        Me.mnuPrint.Enabled = Me.License
        Me.mnuPrintPreview.Enabled = Me.License
        Me.mnuPrintSetup.Enabled = Me.License
        Me.toolPrint.Enabled = Me.License
        Me.toolPrintPreview.Enabled = Me.License
        Me.mnuExport.Enabled = Me.License
        Me.mnuInport.Enabled = Me.License
        Me.mnuChronologicalTable.Enabled = Me.License
        Me.toolChronologicalTable.Enabled = Me.License
        Me.mnuPersonHTML.Enabled = Me.License
    End Sub

    Private Sub CangeFreeEditionControl()
        Me.mnuPrint.Visible = False
        Me.mnuPrintPreview.Visible = False
        Me.mnuPrintSetup.Visible = False
        Me.toolSep2.Visible = False
        Me.toolPrint.Visible = False
        Me.toolPrintPreview.Visible = False
        Me.mnuExport.Visible = False
        Me.mnuInport.Visible = False
        Me.mnuPersonHTML.Visible = False
        Me.btnMap.Visible = False
        Me.lblEvent.Visible = False
        Me.btnEvent.Visible = False

        Me.mnuLicense.Visible = False

        Me.ToolStripSeparator2.Visible = False
        Me.ToolStripSeparator5.Visible = False
        Me.ToolStripSeparator15.Visible = False

        Me.lblFamilyPic.Visible = False
        Me.txtFamilyPic.Visible = False
        Me.btnFamilyPic.Visible = False
        Me.picFamilyPic.Visible = False

        Me.lblRelationPic.Visible = False
        Me.txtRelationPic.Visible = False
        Me.btnRelationPic.Visible = False
        Me.picRelationPic.Visible = False

    End Sub

#End Region
#Region "設定系"

    ''' <summary>
    ''' Defaults go first. A file that deserializes replaces the whole object, after which
    ''' GetAddVersionSetting fills blank fields and SetSetting writes the result back.
    ''' </summary>
    Private Sub GetSetting()

        With xSetting
            '設定ファイルが正しく読み込めない時にデフォルト設定で動くようにする
            .Base_MainBackColor.R = Color.White.R
            .Base_MainBackColor.G = Color.White.G
            .Base_MainBackColor.B = Color.White.B
            .Base_LinePercent = False
            .Base_AutoSaveInterval = 0
            .Base_NotSnapToGrid = False
            .Base_DispGrid = False
            .Base_AutoSpouse = False
            .Base_DrawFloat = True
            .Base_RelativePath = "-1"
            .Base_AdjustmentSpac = "-1"
            .Person_BackColor.R = Color.White.R
            .Person_BackColor.G = Color.White.G
            .Person_BackColor.B = Color.White.B
            .Person_SpousePen.Color.R = Color.Black.R
            .Person_SpousePen.Color.G = Color.Black.G
            .Person_SpousePen.Color.B = Color.Black.B
            .Person_SpousePen.Bold = 1
            .Person_SpousePen.Line = 5
            .Person_DadMamPen.Color.R = Color.Black.R
            .Person_DadMamPen.Color.G = Color.Black.G
            .Person_DadMamPen.Color.B = Color.Black.B
            .Person_DadMamPen.Bold = 1
            .Person_DadMamPen.Line = 0
            .Person_LineKind = 0
            .Person_DefPicPath = CONST_DEFAULT_IMAGE
            .Person_DefDispSize = CONST_DISP_SIZE2
        End With

        ' Dir returns an empty string when the file is absent. Exceptions other than
        ' InvalidOperationException still propagate, with the stream closed by Finally.
        If Dir(CONST_SETTING_FILE) <> "" Then

            Dim xs As New XmlSerializer(GetType(clsSetting))

            Dim fs As New FileStream(CONST_SETTING_FILE, FileMode.Open)

            ' A file that does not read as settings keeps the defaults set above.
            Try
                xSetting = xs.Deserialize(fs)
            Catch ex As InvalidOperationException
            Finally
                fs.Close()
            End Try
        End If

        GetAddVersionSetting()

        SetSetting()
    End Sub

    ''' <summary>
    ''' Fills fields that a loaded file left blank. In Visual Basic a Nothing string compares equal
    ''' to "", so absent strings get defaults too. The main font is replaced only when absent, while
    ''' the other font is also repaired when its size is 0 or its name is blank.
    ''' </summary>
    Private Sub GetAddVersionSetting()


        With xSetting
            If .Base_RelativePath = "" Then
                .Base_RelativePath = "-1"
            End If

            If .Base_AdjustmentSpac = "" Then
                .Base_AdjustmentSpac = "-1"
            End If

            If .Person_DispItems = "" Then
                .Person_DispItems = "3,4"
            End If

            If .Person_MainFont Is Nothing Then
                .Person_MainFont = New clsFont()
                With .Person_MainFont
                    .Size = 9
                    .Name = "ＭＳ ゴシック"
                    .Bold = True
                    .Italic = False
                End With
            End If


            If .Person_Font Is Nothing Then
                .Person_Font = New clsFont()
            End If

            If .Person_Font.Size = 0 Then
                .Person_Font.Size = 9
            End If

            If .Person_Font.Name = "" Then
                .Person_Font.Name = "ＭＳ ゴシック"
            End If

            If .CT_PersonFormat = "" Then
                .CT_PersonFormat = CONST_PERSONFORMAT_99
            End If

            If .Parson_Frame = "" Then
                .Parson_Frame = xSetting.DefalutFrameFileName
            End If

        End With
    End Sub

    ''' <summary>
    ''' FileMode.Create overwrites any existing file, so after GetSetting the file on disk matches
    ''' xSetting.
    ''' </summary>
    Private Sub SetSetting()
        Dim xs As New XmlSerializer(GetType(clsSetting))

        Dim fs As New FileStream(CONST_SETTING_FILE, FileMode.Create)

        xs.Serialize(fs, xSetting)
        fs.Close()


    End Sub

    ''' <summary>
    ''' Turns the stored settings into drawing objects. RGB packs the three components into a Win32
    ''' color value that ColorTranslator.FromWin32 reads back. Each pen takes its Bold value as
    ''' width and its Line value as DashStyle. Existing person controls then receive the new
    ''' settings.
    ''' </summary>
    Private Sub DrawSetting()
        With xSetting
            Dim arwRGB As clsRGB
            Dim objPersonItem As ctrlPerson

            arwRGB = .Base_MainBackColor


            Me.picMain.BackColor = ColorTranslator.FromWin32(RGB(arwRGB.R, arwRGB.G, arwRGB.B))
            Me.picChangeFrame.BackColor = ColorTranslator.FromWin32(RGB(arwRGB.R, arwRGB.G, arwRGB.B))

            arwRGB = Nothing

            mnuDispGrid.Checked = xSetting.Base_DispGrid
            ReDrawFamilyTreeLine()

            Dim clsPen As clsPen

            clsPen = .Person_SpousePen
            PersonSpousePen = New Pen(ColorTranslator.FromWin32(RGB(clsPen.Color.R, clsPen.Color.G, clsPen.Color.B)), clsPen.Bold)
            PersonSpousePen.DashStyle = clsPen.Line


            clsPen = Nothing

            clsPen = .Person_DadMamPen
            PersonDadMamPen = New Pen(ColorTranslator.FromWin32(RGB(clsPen.Color.R, clsPen.Color.G, clsPen.Color.B)), clsPen.Bold)
            PersonDadMamPen.DashStyle = clsPen.Line

            clsPen = Nothing

            If Not (objPerson Is Nothing) Then
                For Each objPersonItem In objPerson
                    objPersonItem.UpdateSetting(xSetting)
                Next
            End If

        End With
    End Sub

    ''' <summary>
    ''' With the info panel hidden, the splitter goes to the full form width so the panel takes no
    ''' room; a minimized form is left alone.
    ''' </summary>
    Private Sub DfoultPositionEdit()
        Dim flg As Boolean = True

        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        If Me.mnuDispInfo.Checked = False Then
            Me.spliter.SplitterDistance = Me.Width - 0
            Exit Sub
        End If

        If Me.mnuDispInfo.Checked = flg Then
            If Me.Width > 440 Then
                ' The info panel keeps 440 pixels. Widths of 440 or less leave the splitter where
                ' it is.
                Me.spliter.SplitterDistance = Me.Width - 440
            End If
        End If

    End Sub


#End Region
#Region "個人表示"


    ''' <summary>
    ''' With PersonID -1, all person controls are disposed and one control is built per xPerson
    ''' entry. With an index, only that entry's control is created or refreshed, and ReDim Preserve
    ''' keeps the others. New controls sit at the person's X and Y offset by picMain's position, get
    ''' six event handlers and carry their index in Tag. Existing ones are hidden while updated and
    ''' rescaled to fDrawPer, then shown again.
    ''' </summary>
    Private Sub MakePerson(Optional ByVal PersonID As Integer = -1, Optional ByVal DrowLine As Boolean = True)

        Dim cnt As Integer
        Dim StartCnt As Integer
        Dim EndCnt As Integer
        Dim obj As Object

        If PersonID = -1 Then
            If Not (objPerson Is Nothing) Then
                For Each obj In objPerson
                    obj.Dispose()
                Next
            End If
            objPerson = Nothing
        End If

        If xPerson Is Nothing Then Exit Sub

        If PersonID = -1 Then
            StartCnt = 0
            EndCnt = xPerson.Length - 1
        Else
            StartCnt = PersonID
            EndCnt = PersonID
        End If

        ReDim Preserve objPerson(xPerson.Length - 1)

        For cnt = StartCnt To EndCnt
            If objPerson(cnt) Is Nothing Then
                objPerson(cnt) = New ctrlPerson(xPerson(cnt), xSetting, NowOpenFile)
                objPerson(cnt).Top = xPerson(cnt).Y + picMain.Top
                objPerson(cnt).Left = xPerson(cnt).X + picMain.Left
                AddHandler objPerson(cnt).ClickAllEvent, AddressOf evtPerson_ClickAllEvent
                AddHandler objPerson(cnt).MovePersonEvent, AddressOf evtPerson_MovePersonEvent
                AddHandler objPerson(cnt).MovePersonEndEvent, AddressOf evtPerson_MovePersonEndEvent
                AddHandler objPerson(cnt).KeyDownDeleteEvent, AddressOf evtPerson_KeyDownDeleteEvent
                AddHandler objPerson(cnt).MouseHovweEvent, AddressOf evtPerson_MouseHovweEvent
                AddHandler objPerson(cnt).MouseUpAllEvent, AddressOf evtPerson_MouseUpAllEvent

                Me.tabMainPage.Controls.Add(objPerson(cnt))
                objPerson(cnt).ChangeDispSize(xPerson(cnt).DispSize, 1)
                objPerson(cnt).Tag = cnt
            Else
                objPerson(cnt).Visible = False
                objPerson(cnt).UpdatePerson(xPerson(cnt), xSetting)
                objPerson(cnt).ChangeDispSize(xPerson(cnt).DispSize, 1)
                UpdateDrawPerObjectPerson(cnt, fDrawPer, fDrawPer)
                objPerson(cnt).Visible = True
            End If
        Next

        ' picMain goes behind the person controls so they draw on top of it.
        picMain.SendToBack()

        If DrowLine = True Then
            ReDrawFamilyTreeLine()
        End If
    End Sub

    ''' <summary>
    ''' Invalidate plus Refresh repaints picMain at once. Nothing happens while the form is hidden,
    ''' and errors are ignored.
    ''' </summary>
    Private Sub ReDrawFamilyTreeLine()

        Try

            If Me.Visible = True Then
                picMain.Invalidate()
                picMain.Refresh()
            End If

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

#End Region

End Class
