' Builds tab-separated text of the people, events, families and relations held in xPerson, xFamily
' and xRelation, and handles two export menu commands: the drawn tree saved as an image, and the
' people list saved as CSV. Each Get…TAB function writes a header row and then data rows, ending
' every field with a tab and every row with CRLF. Person IDs stored on people, families and
' relations are turned into "last first" names by using the ID as an index into xPerson. The image
' export copies the choices made in the PrePrint dialog into the PrintPersonFlag, PrintFamilyFlag,
' PrintRelationFlag and PrintFamilyID fields before sizing and drawing. The CSV export reuses
' GetPersonInfoTAB and turns its tabs into commas, and both exports get their target path from a
' SaveFileDialog helper that returns an empty string on cancel.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "変数"

    ' 単語

    ''個人
    '' 家系
    '' 関係

    Private cachedValue As String

#Region "印刷処理関連"

    '' 印刷する個人情報を格納
    '' 印刷する家族情報を格納
    '' 印刷する関係性情報を格納

    '' 印刷する家系


#End Region

#End Region

#Region "Function : 個人情報をタブ区切り形式で出力する。"
    ''' -----------------------------------------------------------------------------
    ''' Function  : GetPersonInfoTAB
    ''' Title     : 個人情報をタブ区切り形式で出力する。
    ''' Creation  : 2019/04/02
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>個人情報をタブ区切り形式で出力する。</para>
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetPersonInfoTAB() As String
        GetPersonInfoTAB = ""

        Dim PersonInfo As String = ""

        ' Header row of 20 columns: the first label is the fixed text "ID" and the rest come from
        ' Word.Text at the listed indexes, in the same order as the per-person fields below, so a
        ' new column has to be added in both places.
        PersonInfo &= "ID" & vbTab
        PersonInfo &= Word.Text(2) & vbTab                       '姓
        PersonInfo &= Word.Text(3) & vbTab                       '名
        PersonInfo &= Word.Text(5) & vbTab                       '姓【カナ】
        PersonInfo &= Word.Text(6) & vbTab                       '名【カナ】

        PersonInfo &= Word.Text(7) & vbTab                       'ニックネーム

        PersonInfo &= Word.Text(9) & vbTab                       '写真パス
        PersonInfo &= Word.Text(10) & vbTab                      '生年月日
        PersonInfo &= Word.Text(12) & vbTab                      '死亡日付

        PersonInfo &= Word.Text(13) & vbTab                      '年齢
        PersonInfo &= Word.Text(14) & vbTab                      '血液型
        PersonInfo &= Word.Text(15) & vbTab                      '性別

        PersonInfo &= Word.Text(16) & vbTab                      '配偶者
        PersonInfo &= Word.Text(17) & vbTab                      '父情報
        PersonInfo &= Word.Text(18) & vbTab                      '母情報
        PersonInfo &= Word.Text(19) & vbTab                      '郵便番号
        PersonInfo &= Word.Text(20) & vbTab                      '住所
        PersonInfo &= Word.Text(21) & vbTab                      '電話番号
        PersonInfo &= Word.Text(22) & vbTab                      '携帯電話番号
        PersonInfo &= Word.Text(24) & vbTab                      'メモ
        ' Every field, the last one included, is followed by a tab, so each row ends with a tab
        ' before CRLF; header and data rows follow the same pattern and keep their column counts
        ' equal.
        PersonInfo &= vbCrLf
        ' When xPerson is Nothing, only the header row is returned.
        If xPerson IsNot Nothing Then

            For Each x As clsPerson In xPerson '全体を回す

                PersonInfo &= CStr(x.ID) & vbTab                                                            'ID
                PersonInfo &= x.LastName & vbTab                                                            '姓
                PersonInfo &= x.FirstName & vbTab                                                           '名
                PersonInfo &= x.LastNameX & vbTab                                                           '姓
                PersonInfo &= x.FirstNameX & vbTab                                                          '名
                PersonInfo &= x.NickName & vbTab                                                            'ニックネーム
                PersonInfo &= x.PhotoPath & vbTab                                                           '写真パス
                PersonInfo &= Format(x.BirthDay, "yyyy/MM/dd") & vbTab                                       '生年月日
                ' DeathDay is held as a string: an empty value gives an empty field, and any other
                ' value goes through CDate, which throws on text that is not a date and so ends
                ' this function with an exception.
                If x.DeathDay = "" Then
                    PersonInfo &= vbTab                                                                     '死亡日付
                Else
                    PersonInfo &= Format(CDate(x.DeathDay), "yyyy/MM/dd") & vbTab                              '死亡日付
                End If

                PersonInfo &= x.GetAgeString() & vbTab                                                      '年齢
                PersonInfo &= x.Blood & vbTab                                                               '血液型

                ' Sex code 1 is written as 男 and 2 as 女; any other code leaves the field empty.
                Select Case x.Sex                                                                           '性別
                    Case 1
                        PersonInfo &= "男" & vbTab
                    Case 2
                        PersonInfo &= "女" & vbTab
                    Case Else
                        PersonInfo &= vbTab
                End Select

                ' SpouseID, DadID and MamID are used directly as positions in xPerson, so the
                ' names are right only while each ID equals that person's index; a negative ID
                ' writes an empty field. For example, DadID 4 writes xPerson(4).LastName, a space
                ' and xPerson(4).FirstName.
                If x.SpouseID >= 0 Then
                    PersonInfo &= xPerson(x.SpouseID).LastName & " " & xPerson(x.SpouseID).FirstName & vbTab        '配偶者
                Else
                    PersonInfo &= vbTab
                End If

                If x.DadID >= 0 Then
                    PersonInfo &= xPerson(x.DadID).LastName & " " & xPerson(x.DadID).FirstName & vbTab          '父情報
                Else
                    PersonInfo &= vbTab
                End If

                If x.MamID >= 0 Then
                    PersonInfo &= xPerson(x.MamID).LastName & " " & xPerson(x.MamID).FirstName & vbTab          '母情報
                Else
                    PersonInfo &= vbTab
                End If

                PersonInfo &= x.ZipCode & vbTab                                                             '郵便番号
                PersonInfo &= x.Address & vbTab                                                             '住所
                PersonInfo &= x.TelNumber & vbTab                                                           '電話番号
                PersonInfo &= x.CellphoneNumber & vbTab                                                     '携帯電話番号
                ' A memo that contains CR or LF is wrapped in double quotes, so its line breaks
                ' stay inside one quoted field instead of starting a new row; a memo without line
                ' breaks is written as it is.
                If InStr(x.Memo, vbCr) <> 0 Or InStr(x.Memo, vbLf) <> 0 Then
                    PersonInfo &= ("""" & x.Memo & """") & vbTab                                            'メモ
                Else
                    PersonInfo &= (x.Memo) & vbTab                                                          'メモ
                End If

                PersonInfo &= vbCrLf

            Next

        End If

        GetPersonInfoTAB = PersonInfo

    End Function
#End Region

#Region "Function : イベント情報をタブ区切り形式で出力する。"
    ''' -----------------------------------------------------------------------------
    ''' Function  : GetEventInfoTAB
    ''' Title     : イベント情報をタブ区切り形式で出力する。
    ''' Creation  : 2019/06/06
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>イベント情報をタブ区切り形式で出力する。</para>
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetEventInfoTAB() As String
        GetEventInfoTAB = ""

        Dim PersonInfo As String = ""

        ' PersonID holds the ID of the last person whose ID and name were written. Because it
        ' starts empty, the first person with events always gets them.
        Dim PersonID As String = ""

        PersonInfo &= "個人ID" & vbTab

        PersonInfo &= "名前" & vbTab
        PersonInfo &= "日付" & vbTab
        PersonInfo &= "イベント名" & vbTab
        PersonInfo &= "写真パス" & vbTab
        PersonInfo &= "メモ" & vbTab
        PersonInfo &= vbCrLf

        If xPerson IsNot Nothing Then

            ' Only people whose EventInfo is not Nothing produce rows, one row per event, and a
            ' person without events is absent from the output.
            For Each x As clsPerson In xPerson '全体を回す

                If x.EventInfo IsNot Nothing Then
                    For Each y As clsEventInfo In x.EventInfo
                        ' Only a person's first event row carries the ID and name; later rows for
                        ' the same person start with two empty fields. For example, person 3 with
                        ' two events gives "3⇥name⇥date…" and then "⇥⇥date…".
                        If CStr(x.ID) <> PersonID Then
                            PersonID = CStr(x.ID)
                            PersonInfo &= CStr(x.ID) & vbTab '個人ID
                            PersonInfo &= x.LastName & " " & x.FirstName & vbTab                                                            '名前
                        Else
                            PersonInfo &= vbTab & vbTab
                        End If
                        PersonInfo &= Format(y.Day, "yyyy/MM/dd") & vbTab                                                               '日付
                        PersonInfo &= y.Name & vbTab                                                                                    'イベント名
                        PersonInfo &= y.PhotoPath & vbTab                                                                               '写真パス

                        ' Same quoting rule as the person memo: line breaks inside the memo make
                        ' it a double-quoted field.
                        If InStr(y.Memo, vbCr) <> 0 Or InStr(y.Memo, vbLf) <> 0 Then
                            PersonInfo &= ("""" & y.Memo & """") & vbTab                                            'メモ
                        Else
                            PersonInfo &= (y.Memo) & vbTab                                                          'メモ
                        End If
                        PersonInfo &= vbCrLf
                    Next
                End If

            Next

        End If

        GetEventInfoTAB = PersonInfo

    End Function
#End Region

#Region "Function : 家族情報をタブ区切り形式で出力する。"
    ''' -----------------------------------------------------------------------------
    ''' Function  : GetFamilyInfoTAB
    ''' Title     : 家族情報をタブ区切り形式で出力する。
    ''' Creation  : 2019/04/02
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>家族情報をタブ区切り形式で出力する。</para>
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetFamilyInfoTAB() As String
        GetFamilyInfoTAB = ""

        Dim FamilyInfo As String = ""

        FamilyInfo &= "ID" & vbTab

        FamilyInfo &= "名称" & vbTab
        FamilyInfo &= "個人ID" & vbTab
        FamilyInfo &= "家族" & vbTab
        FamilyInfo &= "メモ" & vbTab
        FamilyInfo &= vbCrLf
        ' Value and Value2 are shared by every pass of the family loop; Value2 collects one
        ' family's member names and is cleared at the start of each family.
        Dim Value As String = ""

        Dim Value2 As String = ""

        If xFamily IsNot Nothing Then

            For Each x As clsFamily In xFamily '全体を回す

                FamilyInfo &= CStr(x.ID) & vbTab                 'ID

                FamilyInfo &= x.Name & vbTab                     '名称

                ' The raw comma-separated member ID text is written unchanged, and a second column
                ' with the names follows.
                FamilyInfo &= x.FamilyIDs & vbTab                '個人ID(複数)

                '個人ID(単数)
                Dim gStr1() As String = Split(x.FamilyIDs, ",")

                ' Without this reset, the names of the previous family would carry into the next
                ' one.
                Value2 = ""

                ' Empty entries from the split are skipped, so "0,,3," gives two names. Each other
                ' entry goes through CInt and is used as an index into xPerson, and the names are
                ' joined with CRLF.
                For Each Value In gStr1
                    If Value <> "" Then
                        If Value2 <> "" Then
                            Value2 = Value2 & vbCrLf
                        End If
                        Value2 = Value2 & xPerson(CInt(Value)).LastName & " " & xPerson(CInt(Value)).FirstName
                    End If
                Next

                ' Because names are joined with CRLF, a family with two or more members is always
                ' quoted; a single member is written bare unless the name itself holds a line
                ' break.
                If InStr(Value2, vbCr) <> 0 Or InStr(Value2, vbLf) <> 0 Then
                    FamilyInfo &= ("""" & Value2 & """") & vbTab     '家族
                Else
                    FamilyInfo &= (Value2) & vbTab                 '家族
                End If

                If InStr(x.Memo, vbCr) <> 0 Or InStr(x.Memo, vbLf) <> 0 Then
                    FamilyInfo &= ("""" & x.Memo & """") & vbTab     'メモ
                Else
                    FamilyInfo &= (x.Memo) & vbTab                 'メモ
                End If

                FamilyInfo &= vbCrLf

            Next

        End If
        GetFamilyInfoTAB = FamilyInfo

    End Function
#End Region

#Region "Function : 関係性情報をタブ区切り形式で出力する。"
    ''' -----------------------------------------------------------------------------
    ''' Function  : GetRelationInfoTAB
    ''' Title     : 関係性情報をタブ区切り形式で出力する。
    ''' Creation  : 2019/04/02
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>関係性情報をタブ区切り形式で出力する。</para>
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetRelationInfoTAB() As String
        GetRelationInfoTAB = ""

        Dim RelationInfo As String = ""

        RelationInfo &= "ID" & vbTab

        RelationInfo &= "名称" & vbTab
        RelationInfo &= "個人ID" & vbTab
        RelationInfo &= "関係" & vbTab
        RelationInfo &= "メモ" & vbTab
        RelationInfo &= vbCrLf

        Dim Value As String = ""
        Dim Value2 As String = ""

        If xRelation IsNot Nothing Then

            For Each x As clsRelation In xRelation '全体を回す

                RelationInfo &= CStr(x.ID) & vbTab                                  'ID
                RelationInfo &= x.Name & vbTab                                      '名称
                ' The IDs column is RelationIDs followed by ArrowIDs1 and ArrowIDs2, each added
                ' with a comma only when it is not empty. For example, "1,4", "" and "7" give
                ' "1,4,7".
                RelationInfo &= x.RelationIDs                                       '個人ID(複数)
                If x.ArrowIDs1 <> "" Then
                    RelationInfo &= "," & x.ArrowIDs1
                End If
                If x.ArrowIDs2 <> "" Then
                    RelationInfo &= "," & x.ArrowIDs2
                End If
                RelationInfo &= vbTab

                '個人ID(単数)
                Dim gStr1() As String = Split(x.RelationIDs & "," & x.ArrowIDs1 & "," & x.ArrowIDs2, ",")

                Value2 = ""

                For Each Value In gStr1
                    If Value <> "" Then
                        If Value2 <> "" Then
                            Value2 = Value2 & vbCrLf
                        End If
                        Value2 = Value2 & xPerson(CInt(Value)).LastName & " " & xPerson(CInt(Value)).FirstName
                    End If
                Next

                ' Two or more names joined with CRLF make the field quoted, the same as in the
                ' family export.
                If InStr(Value2, vbCr) <> 0 Or InStr(Value2, vbLf) <> 0 Then
                    RelationInfo &= ("""" & Value2 & """") & vbTab                    '関係
                Else
                    RelationInfo &= (Value2) & vbTab                    '関係
                End If
                If InStr(x.Memo, vbCr) <> 0 Or InStr(x.Memo, vbLf) <> 0 Then
                    RelationInfo &= ("""" & x.Memo & """") & vbTab      'メモ
                Else
                    RelationInfo &= (x.Memo) & vbTab      'メモ
                End If
                RelationInfo &= vbCrLf


            Next

        End If

        GetRelationInfoTAB = RelationInfo

    End Function
#End Region

#Region "Sub : 形式別に個人情報をエクスポートする。(家系図)"
    ''' -----------------------------------------------------------------------------
    ''' Sub       : mnuExportFamilyTree_Click
    ''' Title     : 形式別に個人情報をエクスポートする。(家系図)
    ''' Creation  : 2019/04/21
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>形式別に個人情報をエクスポートする。(家系図)</para>
    ''' </summary>
    ''' <param name="sender">イベントの発生元のオブジェクトを返します。</param>
    ''' <param name="e">イベントの状態を格納した EventArgs を返します。</param>
    ''' -----------------------------------------------------------------------------
    Private Sub mnuExportFamilyTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportFamilyTree.Click

        ' Any exception raised in the steps below, in the helper calls as well, is caught at the
        ' end and shown as one generic failure message.
        Try

            '' エラーチェック
            If xPerson Is Nothing And _
               xFamily Is Nothing And _
               xRelation Is Nothing Then

                MsgBox("出力する情報がありません。", MsgBoxStyle.Critical, "家系図のエクスポート")
                Exit Sub

            End If

            ' The view on the first tab page is scrolled back to its origin before the export.
            tabMain.TabPages.Item(0).AutoScrollPosition = New Point(0, 0)

            ' The notice appears only when the zoom is not already 100%, but the zoom is set to
            ' 100% in either case.
            If toolDrawPer.Text <> "100%" Then
                MsgBox("出力するために表示倍率を元に戻します。", MsgBoxStyle.Information, "印刷の前準備")
            End If

            '' 表示倍率を戻す
            toolDrawPer.Text = "100%"

            '' 表示するか確認
            Dim formPrePrint As New PrePrint("家系図のエクスポート", "エクスポートしたい情報を選択してください。", "家系図をエクスポート")

            '' フォームの設定
            formPrePrint.PutList(xFamily)
            ' The dialog opens with the current check states of the three display menu items as
            ' its defaults.
            formPrePrint.PersonFlag = Me.mnuDispPersonObject.Checked
            formPrePrint.FamilyFlag = Me.mnuDispFamilyObject.Checked
            formPrePrint.RelationFlag = Me.mnuDispRelationObject.Checked
            ' On OK the user's choices are copied into the class's Print fields before the dialog
            ' is disposed; on cancel the dialog is disposed and the handler ends without a
            ' message.
            If formPrePrint.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                PrintPersonFlag = formPrePrint.PersonFlag
                PrintFamilyFlag = formPrePrint.FamilyFlag
                PrintRelationFlag = formPrePrint.RelationFlag
                PrintFamilyID = formPrePrint.PrintFamilyID
                formPrePrint.Dispose()

            Else

                formPrePrint.Dispose()
                Exit Sub

            End If

            ' When the user leaves all three kinds unticked, the handler ends silently.
            If PrintPersonFlag = False And PrintFamilyFlag = False And PrintRelationFlag = False Then Exit Sub

            ' A PrintFamilyID of 0 or more selects one family by index into xFamily, and a family
            ' whose member list is blank or whitespace ends the export silently; a negative value
            ' skips this check.
            If PrintFamilyID >= 0 Then
                If Trim(xFamily(PrintFamilyID).FamilyIDs) = "" Then
                    Exit Sub
                End If
            End If

            '' 印刷サイズの設定
            Dim iWidth As Integer = 0                                                                       'ページ幅
            Dim iHeight As Integer = 0                                                                      'ページ高さ
            Dim sngWidth As Single = 0                                                                      'ページ幅
            Dim sngHeight As Single = 0                                                                     'ページ高さ

            ' The page size comes from the selected flags and family. sngWidth and sngHeight are
            ' handed to both size functions and are later passed to DrawGraphicsFamilyTree.
            iWidth = CInt(GetPrintDocumentWidth(PrintPersonFlag, PrintRelationFlag, PrintFamilyID, sngWidth))
            iHeight = CInt(GetPrintDocumentHeight(PrintPersonFlag, PrintRelationFlag, PrintFamilyID, sngHeight))


            ' The export stops only when both dimensions are zero or less; one positive dimension
            ' is enough to go on.
            If iWidth <= 0 And iHeight <= 0 Then

                MsgBox("出力する情報がありません。", MsgBoxStyle.Critical, "家系図のエクスポート")
                Exit Sub

            End If

            ' A 50-pixel margin is added to each dimension, so a tree of 800 × 600 gives an 850 ×
            ' 650 bitmap.
            iWidth = iWidth + 50
            iHeight = iHeight + 50


            ' The default file name is the first tab's caption up to its first dot. ReDim Preserve
            ' guarantees two elements, and a chosen family adds "-" and its name, so "Tree.dat"
            ' with family "Main" gives "Tree-Main".
            Dim Strs1() As String = Split(tabMain.TabPages.Item(0).Text, ".")
            ReDim Preserve Strs1(0 To 1)
            If PrintFamilyID >= 0 Then
                Strs1(0) = Strs1(0) & "-" & xFamily(PrintFamilyID).Name
            End If

            ' An empty path means the dialog was cancelled, and the handler ends without a
            ' message.
            Dim SavePath As String = ExportFamilyTreeFilePath(Strs1(0))
            If SavePath = "" Then Exit Sub

            ' The chosen file name is split on dots so that its last piece can pick the image
            ' format below.
            Dim Strs2() As String = Split(GetFileNameFromFilePath(SavePath), ".")


            '-- 2019/06/20 update ----------------------------------------------------------------
            tabMain.TabPages.Item(0).AutoScrollPosition = New Point(0, 0)

            ' Layers are drawn in order on the bitmap: a white fill, then the background image
            ' stretched over the whole bitmap when there is one, then the family tree on top.
            Dim fImage As New Bitmap(iWidth, iHeight)
            Dim g As System.Drawing.Graphics
            g = System.Drawing.Graphics.FromImage(fImage)

            g.FillRectangle(Brushes.White, 0, 0, fImage.Width, fImage.Height)            '背景(白)
            Dim gBackImage As Image = getBackGroundImage()
            If gBackImage IsNot Nothing Then
                g.DrawImage(gBackImage, 0, 0, fImage.Width, fImage.Height)  '背景(フレーム)
            End If

            DrawGraphicsFamilyTree(g, sngWidth, sngHeight, -1, -1)

            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear            '補間


            ' The format comes from the text after the last dot of the chosen name, and only the
            ' listed spellings match. Anything else, such as "pNg", "tif" or a name with no dot,
            ' is saved as JPEG.
            ' The bitmap and its graphics are freed also when the save fails.
            Try
                Select Case Strs2(Strs2.Length - 1)
                    Case "jpg", "Jpg", "JPG", "jpeg", "Jpeg", "JPEG"
                        fImage.Save(SavePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case "gif", "Gif", "GIF"
                        fImage.Save(SavePath, System.Drawing.Imaging.ImageFormat.Gif)
                    Case "bmp", "Bmp", "BMP"
                        fImage.Save(SavePath, System.Drawing.Imaging.ImageFormat.Bmp)
                    Case "png", "Png", "PNG"
                        fImage.Save(SavePath, System.Drawing.Imaging.ImageFormat.Png)
                    Case Else
                        fImage.Save(SavePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Select
            Finally
                g.Dispose()

                fImage.Dispose()
            End Try
            '-------------------------------------------------------------------------------------

            MsgBox("家系図がエクスポートされました。" & vbCrLf & vbCrLf & SavePath, MsgBoxStyle.Information, "家系図のエクスポート")

        Catch ex As Exception
            ' Every exception in the handler ends here with the same message, and the exception
            ' details are not shown.
            MsgBox("家系図のエクスポートに失敗しました。", MsgBoxStyle.Critical, "家系図のエクスポート")
        End Try

    End Sub
#End Region

#Region "Function : 家系図のファイルパスを選択する。"

    ''' -----------------------------------------------------------------------------
    ''' Function  : ExportFamilyTreeFilePath
    ''' Title     : 家系図のファイルパスを選択する。
    ''' Creation  : 2019/06/18
    ''' -----------------------------------------------------------------------------
    ''' <param name="SaveFilePath">ファイルパス</param>
    ''' -----------------------------------------------------------------------------
    Private Function ExportFamilyTreeFilePath(Optional ByVal SaveFilePath As String = "") As String

        ' The empty string is the cancel result that the caller tests for.
        ExportFamilyTreeFilePath = ""

        Dim fd As New System.Windows.Forms.SaveFileDialog

        fd.Title = "家系図のエクスポート"                                      '' [ファイルを保存] ダイアログボックスのタイトル
        fd.FileName = SaveFilePath                                              '' デフォルトのファイル名
        ' PNG is listed first, so with the dialog's default FilterIndex of 1 it is the preselected
        ' type. With AddExtension at its default of True, a name typed without an extension gets
        ' the selected type's extension, which the caller then reads to choose the format.
        fd.Filter = "PNGファイル(*.png)|*.png|" & _
                    "JPEGファイル(*.jpg)|*.jpg|" & _
                    "GIFファイル(*.gif)|*.gif|" & _
                    "BMPファイル(*.bmp)|*.bmp"                                          '' [ファイルの種類]に表示される選択肢を指定
        fd.RestoreDirectory = True                                              '' ダイアログを閉じる前に現在のディレクトリを復元
        ' The dialog asks for confirmation when the typed file does not exist yet, and declining
        ' keeps the dialog open.
        fd.CreatePrompt = True                                                  '' ファイルが存在しない時に作成の確認

        If fd.ShowDialog() = DialogResult.OK Then
            ExportFamilyTreeFilePath = fd.FileName
        End If

        ' The dialog is disposed only after FileName has been read into the return value.
        fd.Dispose()

    End Function
#End Region
#Region "Sub : 個人情報をCSV形式でエクスポートする。"
    ''' -----------------------------------------------------------------------------
    ''' Sub       : mnuExportCSV_Click
    ''' Title     : 個人情報をCSV形式でエクスポートする。
    ''' Creation  : 2017/02/21
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' <para>個人情報をCSV形式でエクスポート。</para>
    ''' </summary>
    ''' <param name="sender">イベントの発生元のオブジェクトを返します。</param>
    ''' <param name="e">イベントの状態を格納した EventArgs を返します。</param>
    ''' -----------------------------------------------------------------------------
    Private Sub mnuExportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportCSV.Click

        ' Any exception below, including one from CDate inside GetPersonInfoTAB, ends in the
        ' single failure message at the end.
        Try

            '' エラーチェック
            If xPerson Is Nothing And _
               xFamily Is Nothing And _
               xRelation Is Nothing Then

                MsgBox("出力する情報がありません。", MsgBoxStyle.Critical, "個人情報をCSV形式でエクスポート")
                Exit Sub

            End If

            ' The default CSV name is the first tab's caption up to its first dot, with no family
            ' suffix.
            Dim Strs1() As String = Split(tabMain.TabPages.Item(0).Text, ".")
            ReDim Preserve Strs1(0 To 1)

            Dim SavePath As String = ExportCSVFilePath(Strs1(0))
            If SavePath = "" Then Exit Sub


            Dim PersonInfo As String
            ' The tab-separated people text, header row included, is the source of the CSV.
            PersonInfo = GetPersonInfoTAB()

            ' Commas are replaced before tabs become commas. Done the other way round, the field
            ' separators would also turn into "&". For example, "A,B⇥C" becomes "A&B⇥C" and then
            ' "A&B,C".
            If InStr(PersonInfo, ",") <> 0 Then
                MsgBox(""",""は""&""に変換されます。", MsgBoxStyle.Information, "個人情報をCSV形式でエクスポート")
                PersonInfo = Replace(PersonInfo, ",", "&")
            End If

            PersonInfo = Replace(PersonInfo, vbTab, ",")

            Dim csvFile As New clsFile
            ' When WriteFile returns False the handler ends without its own message and without
            ' the success notice.
            If csvFile.WriteFile(SavePath, PersonInfo) = False Then Exit Sub

            MsgBox("個人情報をCSV形式でエクスポートされました。" & vbCrLf & vbCrLf & SavePath, MsgBoxStyle.Information, "個人情報をCSV形式でエクスポート")

        Catch ex As Exception
            ' Any exception, from building the text or from writing the file, gives this one
            ' message.
            MsgBox("個人情報をCSV形式でエクスポートに失敗しました。", MsgBoxStyle.Critical, "個人情報をCSV形式でエクスポート")
        End Try

    End Sub
#End Region

#Region "Function : CSVファイルのファイルパスを選択する。"

    ''' -----------------------------------------------------------------------------
    ''' Function  : ExportCSVFilePath
    ''' Title     : CSVファイルのファイルパスを選択する。
    ''' Creation  : 2019/06/18
    ''' -----------------------------------------------------------------------------
    ''' <param name="SaveFilePath">ファイルパス</param>
    ''' -----------------------------------------------------------------------------
    Private Function ExportCSVFilePath(Optional ByVal SaveFilePath As String = "") As String

        ' An empty string tells the caller that the dialog was cancelled.
        ExportCSVFilePath = ""

        Dim fd As New System.Windows.Forms.SaveFileDialog

        fd.Title = "家系図のエクスポート"                                      '' [ファイルを保存] ダイアログボックスのタイトル
        fd.FileName = SaveFilePath                                              '' デフォルトのファイル名
        ' CSV is the first and so the preselected type, and "all files" lets the user save under
        ' any extension.
        fd.Filter = "CSVファイル(*.csv)|*.csv|" & _
                    "すべてのファイル(*.*)|*.*"                                          '' [ファイルの種類]に表示される選択肢を指定
        fd.RestoreDirectory = True                                              '' ダイアログを閉じる前に現在のディレクトリを復元
        fd.CreatePrompt = True                                                  '' ファイルが存在しない時に作成の確認

        If fd.ShowDialog() = DialogResult.OK Then
            ExportCSVFilePath = fd.FileName
        End If

        ' The dialog is disposed after its FileName has been copied into the return value.
        fd.Dispose()

    End Function
#End Region


End Class
