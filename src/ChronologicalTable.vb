' Shows a family tree as a year chart: one row per person with a name label, a bar from birth year
' to death year (or the current year) and blue markers for event years, plus an HTML view of the
' same data. The load handler sets the year range and the chart width, then selects the first list
' entry; every later list change or event toggle rebuilds the labels through
' DrawChronologicalTable. The year scale is painted straight onto the picture, not kept, so a
' timer repaints it whenever the cursor or the picture moves. Printing does not print controls: it
' repaints the scale and the name and bar labels into a bitmap, writes that bitmap to a file,
' reads it back and stretches it over the page.
Imports System.Drawing.Printing
Public Class ChronologicalTable

    '表示用
    Private mainString As String = ""           ' 本文
    ''' <summary>
    ''' Format fragments loaded once in the load handler and reused by every HTML view;
    ''' OutputPersonHTML loads its own copies instead.
    ''' </summary>
    Private personString As String = ""         ' 個人データ
    Private eventString As String = ""          ' イベントデータ

    Private FreeEdition As Boolean
    Private NowOpenFile As String
    ''' <summary>
    ''' Indexed by person ID: MakePeronObject and the hover handler read xPerson(ID), so each
    ''' person's ID must equal its position in this array.
    ''' </summary>
    Private xPerson() As clsPerson              ' 表示中の家系
    ''' <summary>
    ''' The name and bar arrays grow together, one element per row, so index i in each belongs to
    ''' the same row.
    ''' </summary>
    Private objPersonName() As Label            ' 名前ラベル
    Private objPersonLine() As Label            ' 線オブジェクト
    ''' <summary>
    ''' Event markers grow separately from the rows, since a person can have several markers or
    ''' none.
    ''' </summary>
    Private objPersonEvent() As Label           ' イベントオブジェクト
    Private WithEvents evtPersonEvent As Label  ' イベントオブジェクトのイベント用

    ''' <summary>
    ''' Chart range after rounding to whole decades, set once at load and shared by the bar layout
    ''' and the scale drawing.
    ''' </summary>
    Private nFromYear As Integer
    Private nToYear As Integer
    ''' <summary>
    ''' Taken from the picture width at load, so the layout does not follow later resizes of the
    ''' picture.
    ''' </summary>
    Private CTDispWidth As Integer

    Private xSetting As clsSetting

    'マウスの現在位置
    Private lngCurrentX As Long
    Private lngCurrentY As Long
    'picBoxの関連位置
    Private lngCurrentTop As Long
    Private lngCurrentLeft As Long

    ''' <summary>
    ''' Keeps references to the caller's people and settings; the form reads from them and does not
    ''' copy them.
    ''' </summary>
    Public Sub New(ByVal xInPerson() As clsPerson, ByVal InNowOpenFile As String, ByVal xInSetting As clsSetting, ByVal InFree As Boolean)
        InitializeComponent()


        xPerson = xInPerson
        NowOpenFile = InNowOpenFile
        xSetting = xInSetting

        FreeEdition = InFree


    End Sub

    ''' <summary>
    ''' 起動時の初期設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ChronologicalTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fills the primary screen's working area so the chart gets the widest drawing space.
        Me.Top = 0
        Me.Left = 0
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height

        spliterSub.SplitterDistance = 100

        'ファイル名を表示
        Dim sdata() As String
        ' Keeps only the part of the path after the last backslash for the title.
        sdata = Split(NowOpenFile, "\")
        Me.Text = "家系図ツールズ（年表）　－　" & sdata(sdata.Length - 1)

        'データをコピー

        Dim objHtml As New clsHtmlView(xPerson)
        objHtml.ViewFilePath = NowOpenFile
        'htmlを作成

        objHtml.getFormat(CONST_PERSONFORMAT_DIR & "\" & xSetting.CT_PersonFormat, mainString, personString, eventString)

        ' These two fixed captions are matched as literal strings in DrawChronologicalTable and in
        ' the print and HTML handlers, so they must stay identical in every place.
        lstView.Items.Add("全体表示(年表)")
        lstView.Items.Add("全体表示(一覧)")

        If Not xPerson Is Nothing Then
            For Each objItem As clsPerson In xPerson
                ' Entries look like "ID：Last First"; later handlers split on the full-width colon
                ' and read the ID with Val.
                lstView.Items.Add(objItem.ID & "：" & objItem.LastName & " " & objItem.FirstName)
            Next
        End If

        '年の範囲を算出
        GetFromToYear(nFromYear, nToYear)

        '年の桁を丸める
        nFromYear = Marume(nFromYear, -1, 0)
        ' Marume with mode 0 rounds down to a decade and with mode 9 rounds up to one, unless the
        ' year is already a decade: born 1923 and still living in 2025 gives 1920 to 2030.
        nToYear = Marume(nToYear, -1, 9)

        '年表の幅
        CTDispWidth = picCT.Width

        ' Setting the index raises SelectedIndexChanged and draws the first chart, so the year
        ' range and CTDispWidth must already be set by this point.
        lstView.SelectedIndex = 0


        'ページ設定の初期化
        With PrintDocument.DefaultPageSettings
            ' Each margin is halved from the printer default, and landscape is chosen for the wide
            ' chart.
            .Margins.Top = .Margins.Top / 2
            .Margins.Bottom = .Margins.Bottom / 2
            .Margins.Left = .Margins.Left / 2
            .Margins.Right = .Margins.Right / 2
            .Landscape = True
        End With


        '---------------------- フリー版用
        If FreeEdition = True Then CangeFreeEditionControl()

    End Sub
    ''' <summary>
    ''' フリー版用に、コントロールを消したり非表示にしたり
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CangeFreeEditionControl()
        ToolStripSeparator1.Visible = False
        toolPrint.Visible = False
        toolPrintPreview.Visible = False
        toolPrintSetup.Visible = False
        toolPersonHTML.Visible = False
    End Sub
    ''' <summary>
    ''' 一覧から選択した場合、年表を書き直す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstView.SelectedIndexChanged
        ' Each selection rebuilds all labels from scratch, not just the changed row.
        Call DrawChronologicalTable()
    End Sub
    ''' <summary>
    ''' 年表を表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawChronologicalTable()
        ' Removes the previous rows first; MakePeronObject appends to the arrays, so stale rows
        ' would otherwise stay on screen.
        Call ClearPersonObject()

        Dim objHtml As New clsHtmlView(xPerson)
        objHtml.ViewFilePath = NowOpenFile
        Dim sHtml As String = ""

        ' Scrolls to the origin so that new labels, placed in panel coordinates, land where the
        ' scale expects them.
        spliterSub.Panel1.AutoScrollPosition = New Point(0, 0)

        Select Case lstView.SelectedItem.ToString
            Case "全体表示(年表)"
                ' A distance as tall as the form gives the whole area to the chart panel and hides
                ' the web view; the list view below uses 0 to give the whole area to the web view
                ' instead.
                spliterSub.SplitterDistance = Me.Height
                webView.DocumentText = ""
                If Not xPerson Is Nothing Then
                    For Each objItem As clsPerson In xPerson
                        ' One row per person in array order; the row index sets the vertical
                        ' position, while the ID sets the colour and which data is shown.
                        Call MakePeronObject(objItem.ID)
                    Next
                End If
            Case "全体表示(一覧)"
                spliterSub.SplitterDistance = 0
                sHtml = objHtml.makeHtmlString(mainString, personString, eventString, "", "")
                webView.DocumentText = sHtml

            Case Else
                Dim sTemp() As String
                Dim sPerson As Integer
                sTemp = Split(lstView.SelectedItem.ToString, "：")
                ' Pads the split result to two elements, so an entry with no colon still has the
                ' indexes the code reads.
                ReDim Preserve sTemp(1)
                sPerson = Val(sTemp(0))
                spliterSub.SplitterDistance = 80
                sHtml = objHtml.makeHtmlString(mainString, personString, eventString, "", sPerson)
                ' Strips horizontal rules from the single-person HTML so it fits the 80-pixel
                ' strip above the chart.
                sHtml = Replace(sHtml, "<hr>", "")
                webView.DocumentText = sHtml


                Call MakePeronObject(sPerson)
        End Select
        picCT.SendToBack()
        ' Lets the picture repaint after the label changes before the scale is drawn over it;
        ' otherwise the pending repaint would erase the scale.
        Application.DoEvents()
        Dim g As Graphics = picCT.CreateGraphics
        Call DrowMemori(g)
        g.Dispose()

    End Sub
    ''' <summary>
    ''' 数値を丸める
    ''' </summary>
    ''' <param name="num">変換する元の値</param>
    ''' <param name="keta">丸める位。　-1：小数点第一位、0：1の位・・・</param>
    ''' <param name="mode">0,4で切捨て、6,9で繰上げ」</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Marume(ByVal num As Long, ByVal keta As Integer, ByVal mode As Integer) As Long

        ' 10^(keta+1) scales the value, adding mode before truncating picks floor or ceiling, and
        ' dividing by the scale over ten restores the magnitude. With keta -1 the scale is 1: 2025
        ' with mode 9 gives Int(2034/10) = 203, and 203 / 0.1 = 2030.
        Return Int((num * CDec(10 ^ (keta + 1)) + mode) / 10) / (CDec(10 ^ (keta + 1)) / 10)
    End Function
    ''' <summary>
    ''' 個人オブジェクトをクリアする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearPersonObject()
        Dim objItem

        If Not objPersonLine Is Nothing Then
            ' Names are disposed only when the bar array exists; the two arrays are always grown
            ' together in MakePeronObject.
            For Each objItem In objPersonName
                ' Disposing a label also removes it from the panel's control collection.
                objItem.Dispose()
            Next
            For Each objItem In objPersonLine
                objItem.Dispose()
            Next

        End If
        objPersonName = Nothing
        objPersonLine = Nothing

        If Not objPersonEvent Is Nothing Then
            For Each objItem In objPersonEvent
                objItem.Dispose()
            Next
        End If
        objPersonEvent = Nothing


    End Sub
    ''' <summary>
    ''' 年表に入る範囲を計算
    ''' </summary>
    ''' <param name="FromYear"></param>
    ''' <param name="ToYear"></param>
    ''' <remarks></remarks>
    Private Sub GetFromToYear(ByRef FromYear As Integer, ByRef ToYear As Integer)
        Dim nNow As Integer
        Dim nTmp As Integer
        Dim nTmpTo As Integer

        ' With no people the range stays 9999 to 0, which is inverted; MakePeronObject then falls
        ' back to a one-year span.
        FromYear = 9999
        ToYear = 0
        nNow = 0
        nTmpTo = 0

        If Not xPerson Is Nothing Then
            For Each objItem As clsPerson In xPerson
                nNow = Val(Format(objItem.BirthDay, "yyyy"))
                'nFrom
                If nNow < FromYear Then FromYear = nNow
                ' Dead people end the range at their death year and living people at the current
                ' year; the widest end across everyone becomes ToYear.
                If objItem.Death = True Then nTmpTo = Val(Format(CDate(objItem.DeathDay), "yyyy"))
                If objItem.Death = False Then nTmpTo = Val(Format(Now, "yyyy"))
                'nTo
                If nTmpTo > ToYear Then ToYear = nTmpTo

            Next
        End If

    End Sub
    ''' <summary>
    ''' 個人のオブジェクトを作る
    ''' </summary>
    ''' <param name="PersonID">ID</param>
    ''' <remarks></remarks>
    Private Sub MakePeronObject(ByVal PersonID As Integer)
        ' Appends one row (name label, bar and event markers) for the given person at the row
        ' index after all existing rows.
        Dim nYearNum As Integer                             'グラフの年の数
        Dim nShowYear As Integer
        Dim objEvent As clsEventInfo

        Dim nPLineCount As Integer = 0
        If Not objPersonLine Is Nothing Then nPLineCount = objPersonLine.Length

        ReDim Preserve objPersonName(nPLineCount)
        objPersonName(nPLineCount) = New Label
        ' Rows are 20 pixels apart, with the first at 50 so it sits below the axis drawn at y =
        ' 30.
        objPersonName(nPLineCount).Top = 30 + (nPLineCount + 1) * 20
        objPersonName(nPLineCount).Left = 10
        ' Groups of five IDs alternate colour: IDs 0–4 give CInt of -0.4…0.4 = 0, IDs 5–9 give
        ' 0.6…1.4 = 1. In the full chart these match the WhiteSmoke bands in DrowMemori, which
        ' cover y = 145–245 (rows 5–9), then 345–445, and so on.
        If CInt(PersonID / 5 - 0.4) Mod 2 = 0 Then
            objPersonName(nPLineCount).BackColor = picCT.BackColor
        Else
            objPersonName(nPLineCount).BackColor = Color.WhiteSmoke
        End If
        objPersonName(nPLineCount).AutoSize = True
        objPersonName(nPLineCount).Text = xPerson(PersonID).LastName & " " & xPerson(PersonID).FirstName
        spliterSub.Panel1.Controls.Add(objPersonName(nPLineCount))
        objPersonName(nPLineCount).Tag = PersonID

        'ラインの長さを計算
        nYearNum = nToYear - nFromYear
        ' Guards the per-year width against dividing by zero or a negative span when the range is
        ' empty or inverted.
        If nYearNum <= 0 Then nYearNum = 1


        nShowYear = nYearNum / 10

        Dim nDispDx As Single
        Dim nYearDx As Single

        ' The usable width leaves 160 pixels for names on the left and 20 on the right: a
        ' 1180-pixel picture over 1920–2030 gives 1000 / 110 ≈ 9.09 pixels per year.
        nDispDx = CTDispWidth - 160 - 20
        nYearDx = nDispDx / nYearNum


        ReDim Preserve objPersonLine(nPLineCount)
        objPersonLine(nPLineCount) = New Label
        objPersonLine(nPLineCount).Top = 30 + (nPLineCount + 1) * 20

        If xPerson(PersonID).UnknownBirthDay = True Then
            ' An unknown birth date gets a borderless text label in the row colour instead of a
            ' bar; the print routine uses this same text to skip the border.
            objPersonLine(nPLineCount).Left = 165
            objPersonLine(nPLineCount).Text = "不明"
            objPersonLine(nPLineCount).Width = 150
            objPersonLine(nPLineCount).Height = 20
            objPersonLine(nPLineCount).BorderStyle = BorderStyle.None
            objPersonLine(nPLineCount).BackColor = objPersonName(nPLineCount).BackColor
        Else
            ' The bar starts at the birth year's offset from nFromYear: born 1950 with the numbers
            ' above gives 160 + 30 × 9.09 ≈ 433.
            objPersonLine(nPLineCount).Left = 160 + (Val(Format(xPerson(PersonID).BirthDay, "yyyy")) - nFromYear) * nYearDx

            Dim nPersonAge As Integer
            nPersonAge = xPerson(PersonID).GetAgeYear

            If xPerson(PersonID).Death = True Then
                ' The "MMdd" strings compare as text, so "0301" < "0601" means the end date falls
                ' before the birthday in that year, and one year is added to the age.
                If Format(CDate(xPerson(PersonID).DeathDay), "MMdd") < Format(xPerson(PersonID).BirthDay, "MMdd") Then nPersonAge += 1

            Else
                If Format(Now, "MMdd") < Format(xPerson(PersonID).BirthDay, "MMdd") Then nPersonAge += 1

            End If

            ' A minimum of one year keeps bars for infants visible; the extra 2 pixels cover the
            ' border.
            If nPersonAge = 0 Then nPersonAge = 1
            objPersonLine(nPLineCount).Width = nPersonAge * nYearDx + 2
            objPersonLine(nPLineCount).Height = 10
            objPersonLine(nPLineCount).BorderStyle = BorderStyle.FixedSingle
            objPersonLine(nPLineCount).BackColor = Color.AliceBlue
        End If
        spliterSub.Panel1.Controls.Add(objPersonLine(nPLineCount))
        objPersonLine(nPLineCount).Tag = PersonID

        'イベント表示
        If toolDispEvent.CheckState = CheckState.Unchecked Then Exit Sub '表示しない設定の場合
        If xPerson(PersonID).UnknownBirthDay = True Then Exit Sub '生年月日が不明な場合は表示しない

        ' Comma-delimited list of years that already have a marker, so each year gets at most one
        ' marker per person; the hover text later lists every item in that year.
        Dim strWork As String = ","
        Dim strWY As String = ""
        Dim nCnt As Integer = 0

        If Not objPersonEvent Is Nothing Then nCnt = objPersonEvent.Length

        '生誕年
        strWY = Format(xPerson(PersonID).BirthDay, "yyyy")
        If InStr(strWork, "," & strWY & ",") = 0 Then
            strWork &= strWY & ","

            ReDim Preserve objPersonEvent(nCnt)
            objPersonEvent(nCnt) = New Label
            objPersonEvent(nCnt).Top = 30 + (nPLineCount + 1) * 20
            objPersonEvent(nCnt).Left = 160 + (Val(strWY) - nFromYear) * nYearDx
            objPersonEvent(nCnt).Width = nYearDx
            objPersonEvent(nCnt).Height = 10
            objPersonEvent(nCnt).BorderStyle = BorderStyle.FixedSingle
            objPersonEvent(nCnt).BackColor = Color.Blue
            AddHandler objPersonEvent(nCnt).MouseHover, AddressOf evtPersonEvent_MouseHover
            spliterSub.Panel1.Controls.Add(objPersonEvent(nCnt))
            ' The tag "ID,kind,year" (kind B, E or D) is what the hover handler splits to rebuild
            ' the tooltip.
            objPersonEvent(nCnt).Tag = PersonID & ",B," & strWY

        End If

        If Not xPerson(PersonID).EventInfo Is Nothing Then
            '全てのイベント数そのまま表示
            For Each objEvent In xPerson(PersonID).EventInfo

                strWY = Format(objEvent.Day, "yyyy")
                If InStr(strWork, "," & strWY & ",") = 0 Then
                    strWork &= strWY & ","

                    ' The array is never empty here, because the birth marker was always added
                    ' first.
                    nCnt = objPersonEvent.Length
                    ReDim Preserve objPersonEvent(nCnt)
                    objPersonEvent(nCnt) = New Label
                    objPersonEvent(nCnt).Top = 30 + (nPLineCount + 1) * 20
                    objPersonEvent(nCnt).Left = 160 + (Val(strWY) - nFromYear) * nYearDx
                    objPersonEvent(nCnt).Width = nYearDx
                    objPersonEvent(nCnt).Height = 10
                    objPersonEvent(nCnt).BorderStyle = BorderStyle.FixedSingle
                    objPersonEvent(nCnt).BackColor = Color.Blue
                    AddHandler objPersonEvent(nCnt).MouseHover, AddressOf evtPersonEvent_MouseHover
                    spliterSub.Panel1.Controls.Add(objPersonEvent(nCnt))
                    objPersonEvent(nCnt).Tag = PersonID & ",E," & strWY

                End If

            Next
        End If

        If xPerson(PersonID).Death = True Then
            Dim strBuf() As String
            ' Takes the year as the text before the first slash of the stored death date, so the
            ' date must start with the year.
            strBuf = Split(xPerson(PersonID).DeathDay, "/")
            strWY = strBuf(0)
            If InStr(strWork, "," & strWY & ",") = 0 Then
                strWork &= strWY & ","

                nCnt = objPersonEvent.Length
                ReDim Preserve objPersonEvent(nCnt)
                objPersonEvent(nCnt) = New Label
                objPersonEvent(nCnt).Top = 30 + (nPLineCount + 1) * 20
                objPersonEvent(nCnt).Left = 160 + (Val(strWY) - nFromYear) * nYearDx
                objPersonEvent(nCnt).Width = nYearDx
                objPersonEvent(nCnt).Height = 10
                objPersonEvent(nCnt).BorderStyle = BorderStyle.FixedSingle
                objPersonEvent(nCnt).BackColor = Color.Blue
                AddHandler objPersonEvent(nCnt).MouseHover, AddressOf evtPersonEvent_MouseHover
                spliterSub.Panel1.Controls.Add(objPersonEvent(nCnt))
                objPersonEvent(nCnt).Tag = PersonID & ",D," & strWY

            End If
        End If

        ' Puts the bar behind this row's markers so the blue year marks stay visible on it.
        objPersonLine(nPLineCount).SendToBack()

    End Sub
    ''' <summary>
    ''' - マウスの現在位置とPictureの座標が変わった場合、年表を書き直す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timerDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerDraw.Tick
        ' Repaints only when the cursor or the picture has moved; painting with CreateGraphics is
        ' not kept, so any movement that could expose the picture triggers a fresh scale.
        If lngCurrentX = System.Windows.Forms.Cursor.Position.X And _
            lngCurrentY = System.Windows.Forms.Cursor.Position.Y And _
            picCT.Top = lngCurrentTop And _
            picCT.Left = lngCurrentLeft Then
            Exit Sub
        End If
        lngCurrentX = System.Windows.Forms.Cursor.Position.X
        lngCurrentY = System.Windows.Forms.Cursor.Position.Y
        lngCurrentTop = picCT.Top
        lngCurrentLeft = picCT.Left

        Dim g As Graphics = picCT.CreateGraphics
        Call DrowMemori(g)
        g.Dispose()

    End Sub
    ''' <summary>
    ''' メモリを描く
    ''' </summary>
    ''' <param name="g"></param>
    ''' <remarks></remarks>
    Private Sub DrowMemori(ByRef g As Graphics)

        Dim pn_aa As New Pen(Color.Gray)
        pn_aa.DashStyle = Drawing2D.DashStyle.Dot


        Dim nYearNum As Integer '年の数
        Dim nShowYear As Integer
        Dim nDispDx As Single
        Dim nYearDx As Single
        Dim nCnt As Integer
        Dim nBand As Long

        With g
            nBand = 0
            Do
                nBand += 1
                ' Paints 100-pixel WhiteSmoke bands every 200 pixels from y = 145 until a band
                ' would start below the picture.
                If picCT.Height < -55 + 200 * nBand Then
                    Exit Do
                Else
                    .FillRectangle(Brushes.WhiteSmoke, 0, -55 + 200 * nBand, picCT.Width, 100)
                End If
            Loop
            .DrawLine(Pens.Gray, 140, 0, 140, picCT.Height)


            '年の数を求める
            nYearNum = (nToYear - nFromYear) / 10
            If nYearNum = 0 Then nYearNum = 1

            '画像上の幅を求める
            If CTDispWidth <= 0 Then CTDispWidth = picCT.Width
            nDispDx = CTDispWidth - 160 - 20
            '１年の幅
            nYearDx = nDispDx / nYearNum

            '表示年表示数を計算
            nCnt = 0

            .DrawLine(Pens.Gray, 160, 30, 160 + nDispDx, 30)

            For lngWork = 0 To nYearNum
                .DrawLine(Pens.Gray, 160 + nYearDx * lngWork, 20, 160 + nYearDx * lngWork, 30)

                ' Labels every 50 years when there are more than 50 decades, every 20 years when
                ' there are more than 20, and every decade otherwise; ticks are drawn for every
                ' decade.
                If nYearNum > 50 Then
                    If (nFromYear + (lngWork * 10)) Mod 50 = 0 Then
                        ' The label starts 15 pixels left of its tick so the year sits roughly
                        ' centred above it.
                        .DrawString(nFromYear + (lngWork * 10), Me.Font, Brushes.Gray, 145 + nYearDx * lngWork, 5)
                        nCnt += 1
                    End If
                ElseIf nYearNum > 20 Then
                    If (nFromYear + (lngWork * 10)) Mod 20 = 0 Then
                        .DrawString(nFromYear + (lngWork * 10), Me.Font, Brushes.Gray, 145 + nYearDx * lngWork, 5)
                        nCnt += 1
                    End If
                Else
                    .DrawString(nFromYear + (lngWork * 10), Me.Font, Brushes.Gray, 145 + nYearDx * lngWork, 5)
                    nCnt += 1
                End If

                '3の倍数の場合に線描く（目盛のために）
                If nCnt Mod 3 = 1 Then
                    .DrawLine(pn_aa, 160 + nYearDx * lngWork, 30, 160 + nYearDx * lngWork, picCT.Height)
                End If
            Next lngWork

            nYearDx = nYearDx * nYearNum

        End With
        pn_aa.Dispose()
    End Sub
    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub toolExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' 印刷（商用版時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub toolPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPrintSetup.Click

        Dim PrintPage As New PageSetupDialog
        PrintPage.Document = PrintDocument
        PrintPage.EnableMetric = True
        PrintPage.ShowDialog()

    End Sub
    ''' <summary>
    ''' 年表印刷ボタンを押した場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub toolPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPrint.Click
        ' The list view cannot be printed from here; both the chart and a single person's chart go
        ' on to print.
        Select Case lstView.SelectedItem.ToString
            Case "全体表示(年表)"

            Case "全体表示(一覧)"
                MsgBox("一覧の印刷は「個人情報をブラウザ表示」から行ってください。", MsgBoxStyle.Information, "プレビュー")
                Exit Sub
        End Select
        Try
            ' Print raises BeginPrint and then PrintPage, which builds the page image.
            PrintDocument.Print()
        Catch ex As Exception
            MsgBox("印刷に失敗しました。", MsgBoxStyle.Critical, "印刷エラー")
        End Try

    End Sub
    ''' <summary>
    ''' プレビューを押した場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub toolPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPrintPreview.Click
        Select Case lstView.SelectedItem.ToString
            Case "全体表示(年表)"

            Case "全体表示(一覧)"
                MsgBox("一覧の印刷は「個人情報をブラウザ表示」から行ってください。", MsgBoxStyle.Information, "プレビュー")
                Exit Sub
        End Select

        ' The preview also runs the PrintDocument events, so it shows the same bitmap that Print
        ' would send.
        PrintPreviewDialog.Document = PrintDocument
        ' Mono's preview leaves its own controller on the document, so the printer's is put back afterwards.
        Dim Controller As System.Drawing.Printing.PrintController = PrintDocument.PrintController
        Try
            PrintPreviewDialog.ShowDialog(Me)
        Catch ex As Exception
            MsgBox("印刷に失敗しました。プリンタなどの設定が正しいか確かめてください。", MsgBoxStyle.Critical, "印刷エラー(プレビューから)")
        End Try
        PrintDocument.PrintController = Controller

    End Sub
    ''' <summary>
    ''' プレビュー画面を最大化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintPreviewDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog.Load
        ' Makes the preview fill the working area, the same way the main form does at load.
        PrintPreviewDialog.Top = 0
        PrintPreviewDialog.Left = 0
        PrintPreviewDialog.Width = Screen.PrimaryScreen.WorkingArea.Width
        PrintPreviewDialog.Height = Screen.PrimaryScreen.WorkingArea.Height
    End Sub
    ''' <summary>
    ''' プレビューに表示する段階で年表を作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument.BeginPrint
        ' With a scroll offset the labels' Left and Top would shift; resetting it makes them match
        ' the panel coordinates that MakePeronObjectPring copies.
        spliterSub.Panel1.AutoScrollPosition = New Point(0, 0)
        ' Page coordinates start at the margin corner, which the DrawImage call in PrintPage
        ' relies on.
        PrintDocument.OriginAtMargins = True
        PrintDocument.DocumentName = NowOpenFile
    End Sub
    ''' <summary>
    ''' 印刷
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        Try
            Dim bm As Bitmap
            Dim FromWidth As Single
            Dim FromHeight As Single
            Dim ToWidth As Single
            Dim ToHeight As Single

            '保存イメージサイズ
            If e.PageSettings.Landscape = True Then
                ' In landscape the printable area's height and width are swapped, so the bitmap
                ' gets the page's horizontal extent as its width.
                FromWidth = PrintableArea(e.PageSettings).Height - PrintableArea(e.PageSettings).Y
                FromHeight = PrintableArea(e.PageSettings).Width - PrintableArea(e.PageSettings).X
            Else
                FromWidth = PrintableArea(e.PageSettings).Width - PrintableArea(e.PageSettings).X
                FromHeight = PrintableArea(e.PageSettings).Height - PrintableArea(e.PageSettings).Y
            End If
            Dim nDateitir As Single
            Dim nToWidth As Single
            Dim nToHeight As Single
            Dim nPrintWidth As Single
            Dim nPrintHeight As Single
            nDateitir = FromHeight / FromWidth
            nToWidth = picCT.Width
            nToHeight = picCT.Height

            ' If the page already covers the picture the page size is kept; otherwise the bitmap
            ' grows to cover the picture while keeping the page's ratio. A page of 1000 × 700
            ' (ratio 0.7) and a picture of 1200 × 600 take the third branch and give 1200 × 840.
            If FromWidth >= nToWidth And FromHeight >= nToHeight Then
            ElseIf FromWidth >= nToWidth And FromHeight < nToHeight Then
                FromWidth = nToHeight * (1 / nDateitir)
                FromHeight = nToHeight
            ElseIf FromWidth < nToWidth And FromHeight >= nToHeight Then
                FromWidth = nToWidth
                FromHeight = nToWidth * nDateitir
            Else
                If nToWidth * nDateitir > nToHeight Then
                    FromWidth = nToWidth
                    FromHeight = nToWidth * nDateitir
                Else
                    FromWidth = nToHeight * (1 / nDateitir)
                    FromHeight = nToHeight
                End If
            End If

            bm = New Bitmap(CInt(FromWidth), CInt(FromHeight))
            Dim g As Graphics = Graphics.FromImage(bm)
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            g.FillRectangle(Brushes.White, 0, 0, bm.Width, bm.Height)
            ' The scale and the labels are painted onto white, so the printout does not depend on
            ' what is on screen.
            Call DrawGraphicsChronologicalTable(g)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

            g.Dispose()
            ' The bitmap goes through a file on disk and is read back before drawing; a failure at
            ' any step is caught by the handler and shown as a message.
            bm.Save(CONST_PRING_IMAGE, System.Drawing.Imaging.ImageFormat.Bmp)
            bm.Dispose()

            'イメージ読み込み
            Dim imgNowEventCodeWork As Image = Bitmap.FromFile(CONST_PRING_IMAGE)

            Dim PageD As PageSettings = e.PageSettings
            Dim PrintTop As Single
            Dim PrintLeft As Single
            Dim PrintHeight As Single
            Dim PrintWidth As Single
            If PageD.Landscape = True Then  '面の向き = 横 = 2
                PrintTop = PrintableArea(PageD).Y
                PrintLeft = PrintableArea(PageD).X
                PrintWidth = PrintableArea(PageD).Height - PageD.Margins.Top - PageD.Margins.Bottom
                PrintHeight = PrintableArea(PageD).Width - PageD.Margins.Left - PageD.Margins.Right
            Else
                PrintTop = PrintableArea(PageD).X
                PrintLeft = PrintableArea(PageD).Y
                PrintWidth = PrintableArea(PageD).Width - PageD.Margins.Left - PageD.Margins.Right
                PrintHeight = PrintableArea(PageD).Height - PageD.Margins.Top - PageD.Margins.Bottom
            End If

            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            If Not imgNowEventCodeWork Is Nothing Then
                ' Stretches the image over the printable area minus the margins, so the whole
                ' chart always fits on one page.
                e.Graphics.DrawImage(imgNowEventCodeWork, PrintTop, PrintLeft, PrintWidth, PrintHeight)
                imgNowEventCodeWork.Dispose()
            End If

            PageD = Nothing


            e.HasMorePages = False '複数ページの印刷はしない
        Catch ex As Exception
            MsgBox("印刷に失敗しました。", MsgBoxStyle.Critical, "印刷エラー")
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Builds the print image in the same order as the screen: the scale first, then the person
    ''' rows on top.
    ''' </summary>
    Private Sub DrawGraphicsChronologicalTable(ByRef g As Graphics)
        Call DrowMemori(g)
        Call MakePeronObjectPring(g)
    End Sub
    ''' <summary>
    ''' Copies the on-screen name and bar labels onto the graphics using their positions, colours
    ''' and text; event markers are not included, so they do not appear in print.
    ''' </summary>
    Private Sub MakePeronObjectPring(ByRef g As Graphics)

        Dim bSolidBrush As SolidBrush

        If Not objPersonName Is Nothing Then
            For Each lblPerson As Label In objPersonName
                With lblPerson
                    Dim c As System.Drawing.Color
                    c = .BackColor
                    ' The alpha is forced to 255, so every label prints with an opaque fill in its
                    ' screen colour.
                    bSolidBrush = New SolidBrush(Color.FromArgb(255, c.R, c.G, c.B))
                    g.FillRectangle(bSolidBrush, .Left, .Top, .Width, .Height)
                    bSolidBrush.Dispose()
                    c = .ForeColor
                    bSolidBrush = New SolidBrush(Color.FromArgb(255, c.R, c.G, c.B))
                    g.DrawString(.Text, .Font, bSolidBrush, .Left + 1, .Top + 1)
                    bSolidBrush.Dispose()
                End With
            Next
        End If
        If Not objPersonLine Is Nothing Then
            For Each lblPerson As Label In objPersonLine
                With lblPerson
                    Dim c As System.Drawing.Color
                    c = .BackColor
                    bSolidBrush = New SolidBrush(Color.FromArgb(255, c.R, c.G, c.B))
                    g.FillRectangle(bSolidBrush, .Left, .Top, .Width, .Height)
                    bSolidBrush.Dispose()
                    ' Only real bars get an outline, matching their FixedSingle border on screen.
                    If .Text <> "不明" Then g.DrawRectangle(Pens.Black, .Left, .Top, .Width, .Height)

                    c = .ForeColor
                    bSolidBrush = New SolidBrush(Color.FromArgb(255, c.R, c.G, c.B))
                    g.DrawString(.Text, .Font, bSolidBrush, .Left + 1, .Top + 1)
                    bSolidBrush.Dispose()
                End With
            Next
        End If
    End Sub

#Region "メニューイベント"

    Private Sub OutputPersonHTML(Optional ByVal outputPersonIDs As String = "")

        Dim objHtml As New clsHtmlView(xPerson)
        Dim sHtml As String
        Dim nFile As Integer

        ' Local copies shadow the form's fields, so the format is read again from the current
        ' setting on each export.
        Dim mainString As String = ""           ' 本文
        Dim personString As String = ""         ' 個人データ
        Dim eventString As String = ""          ' イベントデータ

        objHtml.ViewFilePath = NowOpenFile
        objHtml.getFormat(CONST_PERSONFORMAT_DIR & "\" & xSetting.CT_PersonFormat, mainString, personString, eventString)

        sHtml = objHtml.makeHtmlString(mainString, personString, eventString, NowOpenFile, outputPersonIDs)

        'tempファイルのhtmlを保存
        nFile = FreeFile()
        FileOpen(nFile, CONST_PERSON_LIST_HTML, OpenMode.Output)
        Print(nFile, sHtml)
        FileClose(nFile)

        OpenWithShell(CONST_PERSON_LIST_HTML)

    End Sub
#End Region

    Private Sub toolPersonHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolPersonHTML.Click
        Dim sdata() As String
        Select Case lstView.SelectedItem.ToString
            ' Both full views export everyone; a person entry exports only the ID text before the
            ' colon.
            Case "全体表示(年表)", "全体表示(一覧)"
                Call OutputPersonHTML()
            Case ""
                Exit Sub
            Case Else
                sdata = Split(lstView.SelectedItem.ToString, "：")
                ' Padding to two elements keeps sdata(0) valid when the entry has no colon.
                ReDim Preserve sdata(1)
                Call OutputPersonHTML(sdata(0))
        End Select

    End Sub

    Private Sub spliterSub_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles spliterSub.MouseUp

    End Sub

    Private Sub spliterSub_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles spliterSub.Scroll

    End Sub

    Private Sub evtPersonEvent_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles evtPersonEvent.MouseHover
        Dim sData As String = ""
        Dim sDayData() As String
        Dim nPerson As Integer
        Dim sTypes As String
        Dim sYear As String
        Dim xInfo As clsEventInfo

        ' The sender is a marker label whose tag has the form "ID,kind,year"; only the ID and the
        ' year decide the text.
        sDayData = Split(sender.Tag, ",")

        nPerson = Val(sDayData(0))
        sTypes = sDayData(1)
        sYear = sDayData(2)

        ' Collects the birth date, each event and the death date that fall in the hovered year,
        ' one line each, so a marker that stands for several items shows all of them.
        If Format(xPerson(nPerson).BirthDay, "yyyy") = sYear Then
            If sData <> "" Then sData &= vbCrLf
            sData &= "・誕生日(" & Format(xPerson(nPerson).BirthDay, "yyyy/MM/dd") & ")"
        End If

        If Not xPerson(nPerson).EventInfo Is Nothing Then
            '全てのイベント数そのまま表示
            For Each xInfo In xPerson(nPerson).EventInfo
                If Format(xInfo.Day, "yyyy") = sYear Then
                    If sData <> "" Then sData &= vbCrLf
                    sData &= "・" & xInfo.Name & "(" & Format(xInfo.Day, "yyyy/MM/dd") & ")"
                End If

            Next
        End If
        If xPerson(nPerson).Death = True Then
            If Format(CDate(xPerson(nPerson).DeathDay), "yyyy") = sYear Then
                If sData <> "" Then sData &= vbCrLf
                sData &= "・死亡年月日(" & xPerson(nPerson).DeathDay & ")"
            End If
        End If

        ' The tooltip is rebuilt on every hover, so it always reflects the current person data.
        ToolTip.SetToolTip(sender, sData)

    End Sub

    Private Sub toolDispEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolDispEvent.Click
        ' The check state is toggled here in code, then the whole chart is redrawn because
        ' MakePeronObject reads it when building markers.
        If toolDispEvent.CheckState = CheckState.Checked Then
            toolDispEvent.CheckState = CheckState.Unchecked
        Else
            toolDispEvent.CheckState = CheckState.Checked
        End If

        Call DrawChronologicalTable()
    End Sub

End Class
