' Loads and saves a family tree as up to three XML files that share one base path: persons in the
' path itself, families in path & "f" and relations in path & "r". Saving stamps the current
' version on every object, serializes each form-level array, and appends a plain-text FileProperty
' block (frame offset, public number, background picture) to the person file. Loading strips that
' block on a temporary copy, deserializes the arrays, and backs up the originals into a hidden
' per-version folder when a stored version differs. OpenFamilyTree drives loading: it clears the
' arrays, calls ReadFamilyTreeXml, then fills defaults and resolves relative picture paths, which
' needs NowOpenFile set first.
Imports System.Xml.Serialization
Imports System.IO

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills xPerson, xFamily and xRelation only from files that exist and hold elements. An array
    ''' whose file is missing or empty keeps its previous value, so OpenFamilyTree sets all three to
    ''' Nothing before calling this.
    ''' </summary>
    Private Sub ReadFamilyTreeXml( _
        ByVal FilePath As String)
        '*****************************************************************************
        '   Process Descriptions    :   Read and Copy Data from Xml File
        '   Argument Descriptions   :   FileName    ;   File Path
        '*****************************************************************************

        If Dir(FilePath) <> "" Then
            Dim temppath As String
            ' The person file is copied because GetFileProperty rewrites the file it reads without
            ' the trailing property block. Working on a copy leaves the saved file and its block
            ' intact.
            temppath = FilePath & "$$"
            File.Copy(FilePath, temppath, True)

            ' Must run before deserializing, because the appended block is text after the XML root
            ' element and the XML reader rejects that.
            GetFileProperty(temppath)

            Dim serializerPerson As _
                New XmlSerializer(GetType(clsPerson()))
            Dim fsPerson As _
                New FileStream(temppath, FileMode.Open)
            Try
                Dim xData() As clsPerson = _
                    DirectCast(serializerPerson.Deserialize(fsPerson), clsPerson())

                Dim nowPerson As clsPerson
                ' Starting at -1 makes the first pass grow the array to one element at index 0.
                ' Each later element grows it by one.
                Dim i As Object = -1
                For Each nowPerson In xData
                    i += 1
                    ReDim Preserve xPerson(i)
                    xPerson(i) = nowPerson
                Next

            Finally
                ' Runs even when deserialization throws, so the stream is released and the
                ' temporary copy is not left beside the data file.
                fsPerson.Close()

                File.Delete(temppath)
            End Try
        End If

        ' The family and relation files carry no property block, so they are read in place without
        ' a copy.
        If Dir(FilePath & "f") <> "" Then
            Dim serializerFamily As _
                New XmlSerializer(GetType(clsFamily()))
            Dim fsFamily As _
                New FileStream(FilePath & "f", FileMode.Open)
            Try
                Dim xData() As clsFamily = _
                    DirectCast(serializerFamily.Deserialize(fsFamily), clsFamily())

                Dim nowFamily As clsFamily
                Dim i As Object = -1
                For Each nowFamily In xData
                    i += 1
                    ReDim Preserve xFamily(i)
                    xFamily(i) = nowFamily
                Next

            Finally
                fsFamily.Close()
            End Try
        End If

        If Dir(FilePath & "r") <> "" Then
            Dim serializerRelation As _
                New XmlSerializer(GetType(clsRelation()))
            Dim fsRelation As _
                New FileStream(FilePath & "r", FileMode.Open)
            Try
                Dim xData() As clsRelation = _
                    DirectCast(serializerRelation.Deserialize(fsRelation), clsRelation())

                Dim nowRelation As clsRelation
                Dim i As Object = -1
                For Each nowRelation In xData
                    i += 1
                    ReDim Preserve xRelation(i)
                    xRelation(i) = nowRelation
                Next

            Finally
                fsRelation.Close()
            End Try
        End If

        Dim bVersionUpOK As Boolean = False
        Dim NowVersion As String = ""

        ' Only the first element's version is checked. When several files differ from
        ' CONST_VERSION, the last one checked (relation, then family, then person) names the backup
        ' folder.
        If Not xPerson Is Nothing Then
            ' Indexing element 0 is safe here because OpenFamilyTree clears the array, and the
            ' array is assigned again only after at least one element has been read.
            If xPerson(0).Version <> CONST_VERSION Then
                NowVersion = xPerson(0).Version
                bVersionUpOK = True
            End If
        End If
        If Not xFamily Is Nothing Then
            If xFamily(0).Version <> CONST_VERSION Then
                NowVersion = xFamily(0).Version
                bVersionUpOK = True
            End If
        End If
        If Not xRelation Is Nothing Then
            If xRelation(0).Version <> CONST_VERSION Then
                NowVersion = xRelation(0).Version
                bVersionUpOK = True
            End If
        End If

        If bVersionUpOK = True Then
            ' The backup root and each version subfolder are created hidden, and only once. Later
            ' loads reuse them and overwrite files of the same name.
            If System.IO.Directory.Exists(basConst.CONST_VERSIONUP_BUCKUP_DIR) = False Then
                System.IO.Directory.CreateDirectory(basConst.CONST_VERSIONUP_BUCKUP_DIR)
                File.SetAttributes(basConst.CONST_VERSIONUP_BUCKUP_DIR, FileAttributes.Hidden)
            End If

            ' An empty or missing stored version (Nothing compares equal to "") is filed under the
            ' fixed folder name 0.3.1.
            If NowVersion = "" Then
                NowVersion = "0.3.1"
            End If

            ' The version string comes from the file, so a value such as ..\x would put the backup
            ' outside the root. In that case no backup is made, and the data already read stays
            ' loaded.
            If IsPathInsideFolder(basConst.CONST_VERSIONUP_BUCKUP_DIR, basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion) = False Then
                Exit Sub
            End If

            If System.IO.Directory.Exists(basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion) = False Then
                System.IO.Directory.CreateDirectory(basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion)
                File.SetAttributes(basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion, FileAttributes.Hidden)
            End If

            Dim sFileName As String = GetFileNameFromFilePath(FilePath)

            If Dir(FilePath) <> "" Then
                ' Backups copy the untouched originals, including the person file's property
                ' block, under their own names with a $$ prefix.
                File.Copy(FilePath, basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion & "\" & "$$" & sFileName, True)
            End If
            If Dir(FilePath & "f") <> "" Then
                File.Copy(FilePath & "f", basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion & "\" & "$$" & sFileName & "f", True)
            End If
            If Dir(FilePath & "r") <> "" Then
                File.Copy(FilePath & "r", basConst.CONST_VERSIONUP_BUCKUP_DIR & "\" & NowVersion & "\" & "$$" & sFileName & "r", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Example: base D:\bk with target D:\bk\..\x resolves to D:\bk\ and D:\x, so the result is
    ''' False. The appended separator also stops D:\bk2 from matching D:\bk, and a target of D:\bk\.
    ''' resolves to the base itself, which also fails. Case is ignored.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal BaseDir As String, ByVal TargetPath As String) As Boolean
        Dim sBase As String = Path.GetFullPath(BaseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim sTarget As String = Path.GetFullPath(TargetPath)
        Return sTarget.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Every object gets CONST_VERSION before writing, so a file saved here does not trigger the
    ''' backup on the next read. A Nothing person array leaves the person file untouched, while a
    ''' Nothing family or relation array deletes that file.
    ''' </summary>
    Private Sub WriteFamilyTreeXml( _
        ByVal FilePath As String)
        '*****************************************************************************
        '   Process Descriptions    :   Write and Create Xml File
        '   Argument Descriptions   :   FileName    ;   File Path
        '*****************************************************************************

        If Not xPerson Is Nothing Then
            Dim nowPerson As clsPerson
            For Each nowPerson In xPerson
                nowPerson.Version = CONST_VERSION
            Next

            Dim serializerPerson As _
                New XmlSerializer(GetType(clsPerson()))
            Dim fsPerson As _
                New FileStream(FilePath, FileMode.Create)
            serializerPerson.Serialize(fsPerson, xPerson)
            fsPerson.Close()

            PutFileProperty(FilePath)
        End If

        If Not xFamily Is Nothing Then
            Dim nowFamily As clsFamily
            For Each nowFamily In xFamily
                nowFamily.Version = CONST_VERSION
            Next

            Dim serializerFamily As _
                New XmlSerializer(GetType(clsFamily()))
            Dim fsFamily As _
                New FileStream(FilePath & "f", FileMode.Create)
            serializerFamily.Serialize(fsFamily, xFamily)
            fsFamily.Close()
        Else
            ' A family file left from an earlier save would bring its families back on open.
            File.Delete(FilePath & "f")
        End If

        If Not xRelation Is Nothing Then
            Dim nowRelation As clsRelation
            For Each nowRelation In xRelation
                nowRelation.Version = CONST_VERSION
            Next

            Dim serializerRelation As _
                New XmlSerializer(GetType(clsRelation()))
            Dim fsRelation As _
                New FileStream(FilePath & "r", FileMode.Create)
            serializerRelation.Serialize(fsRelation, xRelation)
            fsRelation.Close()
        Else
            File.Delete(FilePath & "r")
        End If
    End Sub

    ''' <summary>
    ''' Appends rather than replaces, so calling it twice on one file adds two blocks, and
    ''' GetFileProperty reads only the first.
    ''' </summary>
    Private Sub PutFileProperty(ByVal FileName As String)
        '*****************************************************************************
        '   Process Descriptions    :   Put File Property Data for End of Xml File
        '   Argument Descriptions   :   FileName    ;   File Path
        '*****************************************************************************

        Dim FileData As String

        Dim sr As System.IO.FileStream
        ' OpenWrite does not truncate, and the seek to the end makes the writes land after the
        ' serialized XML.
        sr = File.OpenWrite(FileName)

        Dim tfs As StreamWriter = New StreamWriter(sr)
        tfs.BaseStream.Seek(0, SeekOrigin.End)

        FileData = "<FileProperty>" + vbCrLf
        FileData = FileData & "<FrameX>" & nFrameX & "</FrameX>" & vbCrLf
        FileData = FileData & "<FrameY>" & nFrameY & "</FrameY>" & vbCrLf
        FileData = FileData + "<PublicNo>" + sPublicNo + "</PublicNo>" + vbCrLf
        FileData = FileData + "<BackGroundPic>" + sBackGroundPic + "</BackGroundPic>" + vbCrLf
        FileData = FileData + "</FileProperty>" + vbCrLf

        ' The leading line break makes the text start with CRLF, <FileProperty>, CRLF, which is
        ' exactly the delimiter GetFileProperty splits on. Values are written unescaped and read
        ' back by stripping the tags, so a value that contains a line break would be cut at it.
        tfs.WriteLine(vbCrLf & FileData)

        tfs.Flush()
        tfs.Close()

        sr.Close()
    End Sub

    ''' <summary>
    ''' Must be given a copy, because it rewrites FileName to hold only the text before the block.
    ''' Every property is reset first, so a file without a block gives frame 0,0, no public number
    ''' and hidden public-open items.
    ''' </summary>
    Private Sub GetFileProperty(ByVal FileName As String)
        '*****************************************************************************
        '   Process Descriptions    :   Get File Property Data for End of Xml File
        '   Argument Descriptions   :   FileName    ;   File Path
        '*****************************************************************************

        Dim FileData As String

        Dim sr As New System.IO.StreamReader(FileName, System.Text.Encoding.UTF8)
        FileData = sr.ReadToEnd()
        sr.Close()
        sr = Nothing

        Dim sHead() As String = Split(FileData, vbCrLf & "<FileProperty>" & vbCrLf)
        ' Padding to three elements keeps sHead(1) valid when the delimiter is absent. It is then
        ' Nothing, Split turns it into one empty line, and no property matches.
        ReDim Preserve sHead(2)
        FileData = sHead(1)

        Dim sLine() As String = Split(FileData, vbCrLf)
        ' Padded entries are Nothing, and InStr returns 0 for them, so they are skipped. Lines
        ' past the 21st are dropped.
        ReDim Preserve sLine(20)

        nFrameX = 0
        nFrameY = 0
        sPublicNo = ""
        sBackGroundPic = ""
        mnuPublicOpen.Visible = False
        tooldownPublicOpen.Visible = False

        Dim sLineData As String
        Dim ts As System.IO.StreamWriter

        For Each sLineData In sLine
            If InStr(sLineData, "<FrameX>") <> 0 Then
                sLineData = Replace(sLineData, "<FrameX>", "")
                sLineData = Replace(sLineData, "</FrameX>", "")

                ' Val reads the leading number and ignores the rest, so "120 " gives 120 and
                ' non-numeric text gives 0. In OpenFamilyTree, 0 counts as unset only if the other
                ' coordinate is also 0 or less.
                nFrameX = CInt(Val(sLineData))
            End If
            If InStr(sLineData, "<FrameY>") <> 0 Then
                sLineData = Replace(sLineData, "<FrameY>", "")
                sLineData = Replace(sLineData, "</FrameY>", "")

                nFrameY = CInt(Val(sLineData))
            End If
            If InStr(sLineData, "<PublicNo>") <> 0 Then
                sLineData = Replace(sLineData, "<PublicNo>", "")
                sLineData = Replace(sLineData, "</PublicNo>", "")

                sPublicNo = sLineData
                ' Both public-open items become visible only when a PublicNo line exists, and
                ' their captions show the number.
                mnuPublicOpen.Visible = True
                mnuPublicOpen.Text = "公開家系図(" & sPublicNo & ")を参照<オンライン>(&P)"
                tooldownPublicOpen.Visible = True
                tooldownPublicOpen.Text = "公開家系図(" & sPublicNo & ")を参照<オンライン>"
            End If
            If InStr(sLineData, "<BackGroundPic>") <> 0 Then
                sLineData = Replace(sLineData, "<BackGroundPic>", "")
                sLineData = Replace(sLineData, "</BackGroundPic>", "")

                sBackGroundPic = sLineData
            End If
        Next

        ' Overwrites the file with the text before the first delimiter, dropping that block and
        ' anything after it. With no delimiter, the whole text is written back unchanged.
        ts = New System.IO.StreamWriter(FileName)
        ts.Write(sHead(0))
        ts.Close()
        ts = Nothing
    End Sub

    Private Sub toolOpenFamilyTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles toolOpenFamilyTree.Click
        ' An empty path makes OpenFamilyTree ask for a file through GetFamilyTreeFilePath.
        OpenFamilyTree("")
    End Sub

    ''' <summary>
    ''' Stops before changing anything when CheckSaveChangeFile returns False or the chosen path is
    ''' empty. Any later exception shows a warning and leaves whatever was read before the failure,
    ''' since the old arrays are already cleared.
    ''' </summary>
    Private Sub OpenFamilyTree(Optional ByVal InFamilyTreeFilePath As String = "")
        '*****************************************************************************
        '   Process Descriptions    :   Open Family Tree File Main Process
        '*****************************************************************************

        If CheckSaveChangeFile() = False Then
            Exit Sub
        End If

        Try
            Dim sInFilePath As String = ""

            If InFamilyTreeFilePath = "" Then
                sInFilePath = GetFamilyTreeFilePath()
            Else
                sInFilePath = InFamilyTreeFilePath
            End If

            If sInFilePath = "" Then
                Exit Sub
            End If

            ' Finally re-enables the timer on every path through the Try, including the empty-path
            ' exit above, which leaves it enabled.
            timerDraw.Enabled = False

            tabMain.TabPages(0).AutoScrollPosition = New Point(0, 0)

            bNotUpdateFlag = True

            RedrawPersonForm(Nothing)
            RedrawFamilyForm(Nothing)
            RedrawRelationForm(Nothing)

            bNotUpdateFlag = False

            ' Cleared because ReadFamilyTreeXml leaves an array untouched when its file is missing
            ' or empty. Without this, the previous tree's families or relations would survive.
            xPerson = Nothing
            xNowPerson = Nothing
            xFamily = Nothing
            xNowFamily = Nothing
            xRelation = Nothing
            xNowRelation = Nothing

            ReadFamilyTreeXml(sInFilePath)

            ' Must be set before CoverRelationPath, which resolves relative picture paths against
            ' the folder of NowOpenFile.
            NowOpenFile = sInFilePath

            MakeFormName()
            CoverRowVersionData()
            CoverRelationPath()

            Dim PhotoDirPath As String = GetDirPathFromFilePath(sInFilePath)

            UpdateUnknownPath(PhotoDirPath)

            DeepCopyFamilyTree()
            UpdateDrawPerData(fDrawPer, fDrawPer)

            picChangeFrame.Left = 0
            picChangeFrame.Top = 0

            MakePerson(-1, False)
            MakeFamily(-1, False)
            MakeRelation(-1, False)

            ' Both coordinates at 0 or below mean no saved position, as in a file without a
            ' property block, and the frame is then placed automatically. Otherwise the offset is
            ' relative to picMain, so X 30 with picMain.Left 10 gives Left 40.
            If nFrameX <= 0 And nFrameY <= 0 Then
                AdjustmentChangeFrame(False)
            Else
                picChangeFrame.Left = nFrameX + picMain.Left
                picChangeFrame.Top = nFrameY + picMain.Top
            End If

            tabMain.TabPages(0).Text = GetFileNameFromFilePath(sInFilePath)

            UpdateDrawPerObject(fDrawPer, fDrawPer)

            ReduceZOrder()
            AdjustmentChangeFrame(False)

        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & vbCrLf & _
                   "ファイル形式が違う可能性などが考えられます。", MsgBoxStyle.Exclamation, "エラー")
        Finally
            timerDraw.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Nothing compares equal to "" in Visual Basic, so values missing from older files, as well as
    ''' empty ones, become 50.
    ''' </summary>
    Private Sub CoverRowVersionData()
        '*****************************************************************************
        '   Process Descriptions    :   Check No Input Data for When Version Up
        '*****************************************************************************

        If Not xPerson Is Nothing Then
            Dim nowPerson As clsPerson
            For Each nowPerson In xPerson
                If nowPerson.LinePercentSpouse = "" Then nowPerson.LinePercentSpouse = "50"
                If nowPerson.LinePercentDadMam = "" Then nowPerson.LinePercentDadMam = "50"
            Next
        End If

        If Not xRelation Is Nothing Then
            Dim nowRelation As clsRelation
            For Each nowRelation In xRelation
                If nowRelation.LinePercentRelation = "" Then nowRelation.LinePercentRelation = "50"
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of the (RelativePath)\ placeholder with the folder of the opened
    ''' file. Paths without the placeholder, and Nothing paths, for which InStr returns 0, are left
    ''' as they are.
    ''' </summary>
    Private Sub CoverRelationPath()
        '*****************************************************************************
        '   Process Descriptions    :   Relation Paths of Picture Path
        '*****************************************************************************

        Dim PhotoDirPath As String = GetDirPathFromFilePath(NowOpenFile)

        If sBackGroundPic <> "" Then
            If InStr(sBackGroundPic, "(RelativePath)\") <> 0 Then
                sBackGroundPic = Replace(sBackGroundPic, "(RelativePath)\", PhotoDirPath)
            End If
        End If
        If Not xPerson Is Nothing Then
            Dim nowPerson As clsPerson
            For Each nowPerson In xPerson
                If InStr(nowPerson.PhotoPath, "(RelativePath)\") <> 0 Then
                    nowPerson.PhotoPath = Replace(nowPerson.PhotoPath, "(RelativePath)\", PhotoDirPath)
                End If

                If Not nowPerson.EventInfo Is Nothing Then
                    Dim nowEvent As clsEventInfo
                    For Each nowEvent In nowPerson.EventInfo
                        If InStr(nowEvent.PhotoPath, "(RelativePath)\") <> 0 Then
                            nowEvent.PhotoPath = Replace(nowEvent.PhotoPath, "(RelativePath)\", PhotoDirPath)
                        End If
                    Next
                End If
            Next
        End If

        If Not xFamily Is Nothing Then
            Dim nowFamily As clsFamily
            For Each nowFamily In xFamily
                If InStr(nowFamily.PicturePath, "(RelativePath)\") <> 0 Then
                    nowFamily.PicturePath = Replace(nowFamily.PicturePath, "(RelativePath)\", PhotoDirPath)
                End If
            Next
        End If

        If Not xRelation Is Nothing Then
            Dim nowRelation As clsRelation
            For Each nowRelation In xRelation
                If InStr(nowRelation.PicturePath, "(RelativePath)") <> 0 Then
                    nowRelation.PicturePath = Replace(nowRelation.PicturePath, "(RelativePath)\", PhotoDirPath)
                End If
            Next
        End If
    End Sub

End Class
