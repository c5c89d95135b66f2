''' <summary>
''' Builds an HTML page that lists people and their events from a text template. getFormat splits
''' the template file into a main part, a person block and an event block. makeHtmlString fills one
''' person block for each shown person and one event block for each event, cycling through variants
''' of each block, pads the last row with blank blocks, and puts the result into the main part. The
''' person array given to the constructor is also indexed by spouse and parent IDs, and ViewFilePath
''' supplies the base folder used for photo paths.
''' </summary>
Public Class clsHtmlView
    Private m_ViewFilePath As String = ""
    ''' <summary>
    ''' Same array the caller passed, not a copy; entries are read both by iteration and by
    ''' SpouseID, DadID and MamID used as indexes.
    ''' </summary>
    Private xPerson() As clsPerson

    Public Sub New(xInPerson() As clsPerson)
        xPerson = xInPerson
    End Sub


    ''' <summary>
    ''' Only used to derive the base folder in makeHtmlString, so it must be set before that call to
    ''' affect photo paths.
    ''' </summary>
    WriteOnly Property ViewFilePath As String
        Set(value As String)
            m_ViewFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Escapes markup characters such as &lt;, &gt; and &amp; so person and event text cannot alter
    ''' the page structure.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As String) As String
        Return System.Net.WebUtility.HtmlEncode(value)
    End Function


    ''' <summary>
    ''' Reads the template one line at a time with a small state machine. An opening marker line
    ''' chooses which output receives the following lines, and a closing marker sets the state back
    ''' to 0 so later lines are dropped. Marker lines are never copied, and each kept line gets a
    ''' CRLF appended. A marker must match the whole line exactly, including spacing.
    ''' </summary>
    Public Sub getFormat(ByVal FormatFile As String, ByRef mainString As String, ByRef personString As String, ByRef eventString As String)
        Dim filenum As Integer = FreeFile()
        Dim strTemp As String
        Dim lngStatus As Integer = 0

        ' Cleared first, so on failure the caller gets only what was read before the error, or
        ' empty strings.
        mainString = ""
        personString = ""
        eventString = ""

        Try
            FileOpen(filenum, FormatFile, OpenMode.Input)

            Do Until EOF(filenum)
                strTemp = LineInput(filenum)
                ' For example, a file of >>>>main>>>>, <html>, <<<<main<<<< gives mainString
                ' "<html>" plus CRLF and leaves the other two outputs empty.
                Select Case strTemp
                    Case ">>>>main>>>>"
                        lngStatus = 1
                    Case "<<<<main<<<<"
                        lngStatus = 0
                    Case ">>>>person_loop>>>>"
                        lngStatus = 2
                    Case "<<<<person_loop<<<<"
                        lngStatus = 0
                    Case ">>>>event_loop>>>>"
                        lngStatus = 3
                    Case "<<<<event_loop<<<<"
                        lngStatus = 0
                    Case Else
                        Select Case lngStatus
                            Case 1
                                mainString = mainString & strTemp & vbCrLf
                            Case 2
                                personString = personString & strTemp & vbCrLf
                            Case 3
                                eventString = eventString & strTemp & vbCrLf
                        End Select
                End Select
            Loop
            FileClose(filenum)
        Catch ex As Exception
            ' Errors are reported to the user here and not rethrown, so callers cannot tell a
            ' failed read from an empty template.
            MsgBox("個人一覧フォーマットの取得に失敗しました。", MsgBoxStyle.Critical, "個人一覧フォーマットの取得")
        End Try
    End Sub


    ''' <summary>
    ''' sTemp is split on semicolons and only its first field is used, as the %%file_name%% value.
    ''' sDispIDs is a comma-separated ID list, and an empty list shows everyone.
    ''' </summary>
    Public Function makeHtmlString(ByVal mainString As String, ByVal personString As String, ByVal eventString As String, _
                                    ByVal sTemp As String, Optional ByVal sDispIDs As String = "") As String
        Dim blnDispItem As Boolean
        Dim ssTemp() As String = Split(sTemp, ";")
        Dim strBufMain As String
        Dim strBufPerson As String
        Dim strBufEvent As String
        Dim strBufAge As String
        Dim strTemp As String = ""
        Dim strPersonTemp() As String
        Dim strEventTemp() As String
        Dim clsTemp As clsPerson
        Dim lngMainLoopID As Integer
        Dim lngMainLoopEvent As Integer
        Dim clsTemp2 As clsEventInfo
        Dim strBasePath As String

        ' Grows or truncates the array to 11 elements, so index 0 can be read whatever sTemp held.
        ReDim Preserve ssTemp(10)
        strBufPerson = ""
        strBufEvent = ""
        strBufMain = ""
        strBufAge = ""
        blnDispItem = False
        ' Both counters start at -1 and are incremented before use, so the first block takes
        ' variant 0; the event counter carries on across people.
        lngMainLoopEvent = -1
        lngMainLoopID = -1
        ' Each marker splits a block into variants that are used in turn. Split of an empty string
        ' still gives one element, so the Mod below never divides by zero.
        strPersonTemp = Split(personString, "<!-- NextPerson --!>")
        strEventTemp = Split(eventString, "<!-- NextEvent --!>")
        strBasePath = GetDirPathFromFilePath(m_ViewFilePath)

        If Not xPerson Is Nothing Then
            For Each clsTemp In xPerson
                blnDispItem = False
                If sDispIDs = "" Then
                    blnDispItem = True
                Else
                    '表示ID群にユーザーIDが含まれているなら､表示対象
                    If InStr("," & sDispIDs & ",", "," & CStr(clsTemp.ID) & ",") <> 0 Then
                        blnDispItem = True
                    End If
                End If

                If blnDispItem Then
                    '計算用
                    strBufEvent = ""
                    ' A person whose EventInfo is Nothing gets no event blocks and leaves the
                    ' event counter untouched.
                    If Not clsTemp.EventInfo Is Nothing Then
                        For Each clsTemp2 In clsTemp.EventInfo
                            lngMainLoopEvent += 1
                            strTemp = strEventTemp(lngMainLoopEvent Mod strEventTemp.Length)
                            'イベント通常項目
                            '★写真
                            If clsTemp2.PhotoPath = "" Then
                                ' An empty photo path falls back to the no-image file under the
                                ' program folder; this path is inserted without HTML encoding.
                                strTemp = Replace(strTemp, "%%event_photopath%%", Application.StartupPath & "\" & CONST_NO_IMAGE)
                            Else
                                '相対で保持されているのものを、起点フォルダのものだけ変換する
                                strTemp = Replace(strTemp, "%%event_photopath%%", HtmlText(ChangeEffectivePath(strBasePath, clsTemp2.PhotoPath)))
                            End If
                            '★日付
                            strTemp = Replace(strTemp, "%%event_day%%", CStr(clsTemp2.Day))
                            '★イベント名
                            strTemp = Replace(strTemp, "%%event_name%%", HtmlText(clsTemp2.Name))
                            '★イベント詳細
                            strTemp = Replace(strTemp, "%%event_memo%%", Replace(HtmlText(CStr(clsTemp2.Memo)), vbCrLf, "<br>"))
                            strBufEvent = strBufEvent & strTemp & vbCrLf
                        Next

                        ' Adds blank event entries until the counter reaches a multiple of the
                        ' variant count. From a counter of 1 with 3 variants, index 2 gets one
                        ' blank entry; index 3 ends the loop, and the counter goes back to 2 so
                        ' that the next person's first event takes variant 0.
                        Do While True
                            lngMainLoopEvent += 1
                            If lngMainLoopEvent Mod strEventTemp.Length = 0 Then
                                lngMainLoopEvent -= 1
                                Exit Do
                            End If
                            strTemp = strEventTemp(lngMainLoopEvent Mod strEventTemp.Length)
                            'イベント通常項目
                            strTemp = Replace(strTemp, "%%event_photopath%%", Application.StartupPath & "\" & CONST_NO_IMAGE)
                            strTemp = Replace(strTemp, "%%event_day%%", "")
                            strTemp = Replace(strTemp, "%%event_name%%", "")
                            strTemp = Replace(strTemp, "%%event_memo%%", "")
                            strBufEvent = strBufEvent & strTemp & vbCrLf
                        Loop
                    End If

                    '表示
                    lngMainLoopID += 1
                    ' The person counter advances only for shown people, so variants alternate
                    ' among the displayed ones and skipped people do not break the pattern.
                    strTemp = strPersonTemp(lngMainLoopID Mod strPersonTemp.Length)
                    '★写真
                    If Left(clsTemp.PhotoPath, 6) = "photo\" Then
                        strTemp = Replace(strTemp, "%%person_photopath%%", HtmlText(Application.StartupPath & "\" & clsTemp.PhotoPath))
                    Else
                        '相対で保持されているのものを、起点フォルダのものだけ変換する
                        strTemp = Replace(strTemp, "%%person_photopath%%", HtmlText(ChangeEffectivePath(strBasePath, clsTemp.PhotoPath)))
                    End If
                    '★ID
                    strTemp = Replace(strTemp, "%%person_id%%", CStr(clsTemp.ID))
                    '★氏名
                    strTemp = Replace(strTemp, "%%person_name%%", HtmlText(clsTemp.LastName & " " & clsTemp.FirstName))
                    '★ふりがな
                    strTemp = Replace(strTemp, "%%person_kana%%", HtmlText(clsTemp.LastNameX & " " & clsTemp.FirstNameX))
                    '★ニックネーム
                    strTemp = Replace(strTemp, "%%person_nickname%%", HtmlText(clsTemp.NickName))
                    ' An unknown birthday blanks both age and birthday; otherwise the age text
                    ' comes from clsPerson.GetAgeString.
                    If clsTemp.UnknownBirthDay Then
                        '★年齢
                        strTemp = Replace(strTemp, "%%person_age%%", "")
                        '★誕生日
                        strTemp = Replace(strTemp, "%%person_birthday%%", "")
                    Else
                        '★年齢
                        strTemp = Replace(strTemp, "%%person_age%%", clsTemp.GetAgeString)
                        '★誕生日
                        strTemp = Replace(strTemp, "%%person_birthday%%", Format(clsTemp.BirthDay, "yyyy/MM/dd"))
                    End If
                    '★命日
                    strTemp = Replace(strTemp, "%%person_deathday%%", HtmlText(clsTemp.DeathDay))
                    '★血液型
                    strTemp = Replace(strTemp, "%%person_blood%%", HtmlText(clsTemp.Blood))
                    '★性別
                    Select Case clsTemp.Sex
                        ' Sex codes: 1 is male, 2 is female, and anything else leaves the field
                        ' blank.
                        Case 1
                            strTemp = Replace(strTemp, "%%person_sex%%", "男")
                        Case 2
                            strTemp = Replace(strTemp, "%%person_sex%%", "女")
                        Case Else
                            strTemp = Replace(strTemp, "%%person_sex%%", "")
                    End Select
                    ' -1 means no spouse. Any other value is used directly as an index into
                    ' xPerson, so IDs must match array positions or this line throws.
                    If clsTemp.SpouseID = -1 Then
                        '★配偶者
                        strTemp = Replace(strTemp, "%%person_spouseid%%", "")
                        strTemp = Replace(strTemp, "%%person_spouse%%", "")
                    Else
                        '★配偶者
                        strTemp = Replace(strTemp, "%%person_spouseid%%", CStr(clsTemp.SpouseID))
                        strTemp = Replace(strTemp, "%%person_spouse%%", HtmlText(xPerson(clsTemp.SpouseID).LastName & " " & xPerson(clsTemp.SpouseID).FirstName))
                    End If
                    ' Same index rule as for the spouse: the ID must be a position in xPerson.
                    If clsTemp.DadID = -1 Then
                        '★父
                        strTemp = Replace(strTemp, "%%person_dadid%%", "")
                        strTemp = Replace(strTemp, "%%person_dad%%", "")
                    Else
                        '★父
                        strTemp = Replace(strTemp, "%%person_dadid%%", CStr(clsTemp.DadID))
                        strTemp = Replace(strTemp, "%%person_dad%%", HtmlText(xPerson(clsTemp.DadID).LastName & " " & xPerson(clsTemp.DadID).FirstName))
                    End If
                    If clsTemp.MamID = -1 Then
                        '★母
                        strTemp = Replace(strTemp, "%%person_mamid%%", "")
                        strTemp = Replace(strTemp, "%%person_mam%%", "")
                    Else
                        '★母
                        strTemp = Replace(strTemp, "%%person_mamid%%", CStr(clsTemp.MamID))
                        strTemp = Replace(strTemp, "%%person_mam%%", HtmlText(xPerson(clsTemp.MamID).LastName & " " & xPerson(clsTemp.MamID).FirstName))
                    End If
                    '★郵便番号
                    strTemp = Replace(strTemp, "%%person_zipcode%%", HtmlText(clsTemp.ZipCode))
                    '★住所
                    strTemp = Replace(strTemp, "%%person_address%%", HtmlText(clsTemp.Address))
                    '★TEL
                    strTemp = Replace(strTemp, "%%person_telnumber%%", HtmlText(clsTemp.TelNumber))
                    '★携帯
                    strTemp = Replace(strTemp, "%%person_cellphonenumber%%", HtmlText(clsTemp.CellphoneNumber))
                    '★メモ
                    strTemp = Replace(strTemp, "%%person_memo%%", Replace(HtmlText(CStr(clsTemp.Memo)), vbCrLf, "<br>"))
                    'イベント
                    strTemp = Replace(strTemp, "%%event_loop%%", strBufEvent)

                    strBufPerson = strBufPerson & strTemp & vbCrLf
                End If

            Next

            ' Pads the final row with blank person blocks until the counter reaches a multiple of
            ' the variant count. With 2 variants and 3 people shown, counter 3 adds one blank
            ' block using variant 1, and counter 4 ends the loop. With nobody shown, the counter
            ' goes from -1 to 0 and nothing is added.
            Do While True
                lngMainLoopID += 1
                If lngMainLoopID Mod strPersonTemp.Length = 0 Then
                    Exit Do
                End If
                strTemp = strPersonTemp(lngMainLoopID Mod strPersonTemp.Length)
                '★写真
                strTemp = Replace(strTemp, "%%person_photopath%%", Application.StartupPath & "\" & CONST_DEFAULT_IMAGE)
                '★ID
                strTemp = Replace(strTemp, "%%person_id%%", "")
                '★氏名
                strTemp = Replace(strTemp, "%%person_name%%", "")
                '★ふりがな
                strTemp = Replace(strTemp, "%%person_kana%%", "")
                '★ニックネーム
                strTemp = Replace(strTemp, "%%person_nickname%%", "")
                '★年齢
                strTemp = Replace(strTemp, "%%person_age%%", "")
                '★誕生日
                strTemp = Replace(strTemp, "%%person_birthday%%", "")
                '★命日
                strTemp = Replace(strTemp, "%%person_deathday%%", "")
                '★血液型
                strTemp = Replace(strTemp, "%%person_blood%%", "")
                '★性別
                strTemp = Replace(strTemp, "%%person_sex%%", "")
                '★配偶者
                strTemp = Replace(strTemp, "%%person_spouseid%%", "")
                strTemp = Replace(strTemp, "%%person_spouse%%", "")
                '★父
                strTemp = Replace(strTemp, "%%person_dadid%%", "")
                strTemp = Replace(strTemp, "%%person_dad%%", "")
                '★母
                strTemp = Replace(strTemp, "%%person_mamid%%", "")
                strTemp = Replace(strTemp, "%%person_mam%%", "")
                '★郵便番号
                strTemp = Replace(strTemp, "%%person_zipcode%%", "")
                '★住所
                strTemp = Replace(strTemp, "%%person_address%%", "")
                '★TEL
                strTemp = Replace(strTemp, "%%person_telnumber%%", "")
                '★携帯
                strTemp = Replace(strTemp, "%%person_cellphonenumber%%", "")
                '★メモ
                strTemp = Replace(strTemp, "%%person_memo%%", "")
                '★イベント
                strTemp = Replace(strTemp, "%%event_loop%%", "")
                strBufPerson = strBufPerson & strTemp & vbCrLf
            Loop

        End If

        '最後に変換
        strBufMain = mainString
        ' If xPerson is Nothing, the loop marker becomes empty and the page has no person blocks.
        strBufMain = Replace(strBufMain, "%%person_loop%%", strBufPerson)
        strBufMain = Replace(strBufMain, "%%file_name%%", HtmlText(ssTemp(0)))

        makeHtmlString = strBufMain
    End Function

End Class
