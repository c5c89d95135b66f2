' Imports people into the family tree from an Excel workbook, and handles several other form
' events: the license dialog, a link image, Japanese-era date input, visibility toggles for
' diagram objects, and command-line startup. The import asks for a file with
' GetInportExcelFilePath and starts a hidden Excel instance through late-bound COM. It finds each
' column of the 個人情報 sheet with GetInportExcelColumnRange, then appends one clsPerson to xPerson
' per data row until it reaches a blank last name. MakePerson(-1, True) runs once after the loop.
' Option Strict Off is what lets member calls on the Object-typed Excel references compile.
Option Strict Off
Option Explicit On

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------
    '   ユーザーライセンス[true:ライセンス認証], [false:ライセンス未認証]
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   開いているファイルのフルパス
    '------------------------------------------------------------------------------------------------


    '------------------------------------------------------------------------------------------------
    '   人情報
    '------------------------------------------------------------------------------------------------
    '　[0～]:人ID
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   表示している人
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   人オブジェクト
    '------------------------------------------------------------------------------------------------
    '　[0～]:人ID
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   系統情報
    '------------------------------------------------------------------------------------------------
    '　[0～]:系統ID
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   系統オブジェクト(表示オブジェクト)
    '------------------------------------------------------------------------------------------------
    '　[0～]:系統ID
    '　[0～]:系統ID

    '------------------------------------------------------------------------------------------------
    '   続柄情報
    '------------------------------------------------------------------------------------------------
    '　[0～]:続柄ID
    '------------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------------
    '   続柄オブジェクト(表示オブジェクト)
    '------------------------------------------------------------------------------------------------
    '　[0～]:続柄ID
    '　[0～]:続柄ID

    '------------------------------------------------------------------------------------------------
    '   設定情報
    '------------------------------------------------------------------------------------------------

    Private Sub mnuInportExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInportExcel.Click
        Dim xlsApp As Object
        Dim xlsBook As Object
        ' sWorkPath is the folder of the tree file that is currently open; it is later handed to
        ' CheckUnknownPath for every imported photo path.
        Dim sWorkPath As String = GetDirPathFromFilePath(NowOpenFile)       '各パスは[\]で終了する

        Dim sXlsPath As String
        sXlsPath = GetInportExcelFilePath()
        ' A cancelled dialog returns "", so the handler leaves before any Excel instance is
        ' created.
        If sXlsPath = "" Then Exit Sub

        ' CreateObject binds to whatever Excel is registered on the machine; all later calls on
        ' xlsApp, xlsBook and the sheets are resolved at run time.
        xlsApp = CreateObject("Excel.Application")   'アプリケーションインスタンスを作成
        xlsApp.Application.Visible = False
        ' The workbook and the hidden instance are closed even when the import stops on an error,
        ' such as a missing sheet.
        Try
            ' Open runs inside the Try so the Finally still quits Excel if opening fails; xlsBook
            ' then stays Nothing, which is why the Finally tests it before Close.
            xlsBook = xlsApp.Application.Workbooks.Open(FileName:=sXlsPath)
            '変数物理行番号の初期化              'EXCELの行数は[1]から採番(0は空白となる)
            '個人情報SheetのRange取得開始
            Dim xlsPersonSheet As Object
            ' If the workbook has no sheet with this name, the exception leaves the handler after
            ' the Finally has closed Excel, and xPerson has not been changed.
            xlsPersonSheet = xlsBook.Worksheets("個人情報")

            '変数ループ用カウンタの初期化：；
            Dim nRow As Long

            ' Each column letter is looked up by its header text in row 1, falling back to a fixed
            ' letter A to O. A sheet in the default layout therefore works even without headers;
            ' for example, if the header 名 is in column D, the first names are read from D instead
            ' of B.
            Dim strColumn_XLastName As String   '苗字（漢字）
            Dim strColumn_YLastName As String   '苗字（ふりがな）
            Dim strColumn_XFirstName As String  '名前（漢字）
            Dim strColumn_YFirstName As String  '名前（ふりがな）
            Dim strColumn_NickName As String    'ニックネーム
            Dim strColumn_PhotoPath As String   '写真パス
            Dim strColumn_BirthDay As String     '生年月日
            Dim strColumn_DeathDay As String    '死亡年月日
            Dim strColumn_BloodType As String   '血液型
            Dim strColumn_Sex As String         '性別
            Dim strColumn_ZipCode As String     '郵便番号
            Dim strColumn_Address As String     '住所
            Dim strColumn_TelNumber As String    '　電話番号
            Dim strColumn_CellPhone As String   '携帯番号
            Dim strColumn_Memo As String         'メモ
            '個人情報SheetのRange取得終了
            strColumn_XLastName = GetInportExcelColumnRange(xlsBook, "個人情報", "姓", "A")
            strColumn_XFirstName = GetInportExcelColumnRange(xlsBook, "個人情報", "名", "B")
            strColumn_YLastName = GetInportExcelColumnRange(xlsBook, "個人情報", "せい", "C")
            strColumn_YFirstName = GetInportExcelColumnRange(xlsBook, "個人情報", "めい", "D")
            strColumn_NickName = GetInportExcelColumnRange(xlsBook, "個人情報", "ﾆｯｸﾈｰﾑ", "E")
            strColumn_PhotoPath = GetInportExcelColumnRange(xlsBook, "個人情報", "写真パス", "F")
            strColumn_BirthDay = GetInportExcelColumnRange(xlsBook, "個人情報", "生年月日", "G")    '生年月日の定義が['yyyy/MM/dd']或いは[yyyy-MM-dd]形式
            strColumn_DeathDay = GetInportExcelColumnRange(xlsBook, "個人情報", "死亡年月日", "H")
            strColumn_BloodType = GetInportExcelColumnRange(xlsBook, "個人情報", "血液型", "I")    '血液型の定義が[A][B][AB][O]形式
            strColumn_Sex = GetInportExcelColumnRange(xlsBook, "個人情報", "性別", "J")    '性別が[男][女]形式　 
            strColumn_ZipCode = GetInportExcelColumnRange(xlsBook, "個人情報", "郵便番号", "K")
            strColumn_Address = GetInportExcelColumnRange(xlsBook, "個人情報", "住所", "L")
            strColumn_TelNumber = GetInportExcelColumnRange(xlsBook, "個人情報", "電話番号", "M")
            strColumn_CellPhone = GetInportExcelColumnRange(xlsBook, "個人情報", "携帯番号", "N")
            strColumn_Memo = GetInportExcelColumnRange(xlsBook, "個人情報", "メモ", "O")
            '個人情報Sheetの読み込み開始
            nRow = 2     '1行目は見出し行
            'EXCEL2003の最大行は[65536]行 
            For nRow = nRow To 65536
                '個人情報Sheet.［A列から終わりまで調べる］.［空白出る迄処理して］.NEXT
                If xlsPersonSheet.Range(strColumn_XLastName & nRow).Value = "" Then
                    ' The scan stops at the first row whose last-name cell is empty, so any rows
                    ' after a gap are never imported; the loop also ends at row 65536.
                    Exit For        'A列空白なので終了
                End If
                Dim nID As Integer
                '個人情報Sheet.［新IDの取得］
                nID = GetNewID()
                ' ReDim Preserve sets the upper bound to the new ID and keeps the people already
                ' in the array, so each person is stored at the index equal to its ID.
                ReDim Preserve xPerson(nID)
                xPerson(nID) = New clsPerson
                '個人情報Sheet.［CLASSへデータ格納］
                xPerson(nID).ID = nID
                xPerson(nID).LastName = xlsPersonSheet.Range(strColumn_XLastName & nRow).Value
                xPerson(nID).FirstName = xlsPersonSheet.Range(strColumn_XFirstName & nRow).Value
                xPerson(nID).LastNameX = xlsPersonSheet.Range(strColumn_YLastName & nRow).Value
                xPerson(nID).FirstNameX = xlsPersonSheet.Range(strColumn_YFirstName & nRow).Value
                xPerson(nID).NickName = xlsPersonSheet.Range(strColumn_NickName & nRow).Value

                '写真ファイルのパスを読込
                If xlsPersonSheet.Range(strColumn_PhotoPath & nRow).Value = "" Then
                    ' A blank photo cell falls back to the default image before the path check
                    ' below.
                    xPerson(nID).PhotoPath = CONST_DEFAULT_IMAGE
                Else
                    xPerson(nID).PhotoPath = xlsPersonSheet.Range(strColumn_PhotoPath & nRow).Value
                End If
                ' The path chosen above, the work folder and the default image go to
                ' CheckUnknownPath, and its result replaces PhotoPath.
                xPerson(nID).PhotoPath = CheckUnknownPath(sWorkPath,
                                                          xPerson(nID).PhotoPath, CONST_DEFAULT_IMAGE)

                '■生年月日のチェック方法について微妙で、不正なデータが取り込まれる可能性がある。 
                If DateTime.TryParse(xlsPersonSheet.Range(strColumn_BirthDay & nRow).Value, xPerson(nID).BirthDay) Then
                    ' TryParse has already filled BirthDay through the ByRef property; this line
                    ' assigns the raw cell value again through implicit conversion.
                    xPerson(nID).BirthDay = xlsPersonSheet.Range(strColumn_BirthDay & nRow).Value
                Else
                    ' A blank or unparsable birthday is stored as the current time, with
                    ' UnknownBirthDay set so the value is not taken as real.
                    xPerson(nID).BirthDay = Now
                    xPerson(nID).UnknownBirthDay = True
                End If
                xPerson(nID).Death = False
                ' A blank cell leaves the person alive, and so does a cell that is not a date, such as
                ' a note.
                If IsDate(xlsPersonSheet.Range(strColumn_DeathDay & nRow).Value) Then
                    ' The result is stored as text in yyyy/MM/dd form.
                    xPerson(nID).DeathDay = Format(CDate(xlsPersonSheet.Range(strColumn_DeathDay & nRow).Value), "yyyy/MM/dd")
                    ' Death becomes True only when the cell converts to a date, so Death and
                    ' DeathDay stay consistent.
                    xPerson(nID).Death = True
                End If
                Dim strBlood As Object
                strBlood = xlsPersonSheet.Range(strColumn_BloodType & nRow).Value
                ' Only the exact upper-case values A, B, AB and O are kept; anything else, such as
                ' "a" or "AB ", becomes an empty string.
                If (strBlood = "A" OrElse strBlood = "B" OrElse strBlood = "AB" OrElse strBlood = "O") = True Then
                    xPerson(nID).Blood = xlsPersonSheet.Range(strColumn_BloodType & nRow).Value
                Else
                    xPerson(nID).Blood = ""
                End If
                Dim strSex As Object
                strSex = xlsPersonSheet.Range(strColumn_Sex & nRow).Value
                If strSex = "男" Then
                    ' Sex is coded 1 for 男, 2 for 女 and 0 for anything else, including blank.
                    xPerson(nID).Sex = 1
                ElseIf strSex = "女" Then
                    xPerson(nID).Sex = 2
                Else
                    xPerson(nID).Sex = 0
                End If
                ' Spouse and parent links are not read from the sheet, so every imported person
                ' starts with no relations.
                xPerson(nID).SpouseID = -1
                xPerson(nID).DadID = -1
                xPerson(nID).MamID = -1
                '誰かの配偶者かどうか[-1]:誰の配偶者でもない[0]:旦那さん[1]:奥さん
                xPerson(nID).TypeOwn = -1
                ' Contact fields and the memo are copied as they are, with no validation.
                xPerson(nID).ZipCode = xlsPersonSheet.Range(strColumn_ZipCode & nRow).Value
                xPerson(nID).Address = xlsPersonSheet.Range(strColumn_Address & nRow).Value
                xPerson(nID).TelNumber = xlsPersonSheet.Range(strColumn_TelNumber & nRow).Value
                xPerson(nID).CellphoneNumber = xlsPersonSheet.Range(strColumn_CellPhone & nRow).Value
                ' UpdateDT records the moment of import, not anything in the sheet.
                xPerson(nID).UpdateDT = Now()
                xPerson(nID).Memo = xlsPersonSheet.Range(strColumn_Memo & nRow).Value


                '個人オブジェクトのメンバ変数をデフォルト化
                xPerson(nID).X = nRow * 2
                ' X and Y both use the row number, so people are laid out along a diagonal: row 2
                ' is placed at (4,4) and row 3 at (6,6).
                xPerson(nID).Y = nRow * 2
                xPerson(nID).DispSize = xSetting.Person_DefDispSize
                ' Both line percentages are stored as the text "50", not as a number.
                xPerson(nID).LinePercentDadMam = "50"
                xPerson(nID).LinePercentSpouse = "50"
            Next nRow
            '開いているツリーの全オブジェクト削除
            Call MakePerson(-1, True)

            xlsPersonSheet = Nothing
        Finally
            ' Alerts are switched off before Close so Excel does not show a save prompt on the
            ' unmodified workbook.
            xlsApp.Application.DisplayAlerts = False                       'Alertの表示制御
            If xlsBook IsNot Nothing Then xlsBook.Close()                  'ワークブックを閉じる
            xlsBook = Nothing
            ' Quit ends the hidden instance; the references are then cleared so the COM objects
            ' can be released.
            xlsApp.Quit()                    'アプリケーションインスタンスを破棄
            xlsApp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or "" if the dialog is cancelled; only .xls files are offered.
    ''' </summary>
    Private Function GetInportExcelFilePath() As String
        GetInportExcelFilePath = ""
        'EXCELファイルの
        Dim xlsFileDialog As OpenFileDialog
        xlsFileDialog = New OpenFileDialog()
        xlsFileDialog.Filter = "EXCEL ファイル(*.xls)|*.xls"
        xlsFileDialog.Title = "インポートするEXCELファイルの選択"
        xlsFileDialog.RestoreDirectory = True
        If xlsFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            GetInportExcelFilePath = xlsFileDialog.FileName
        End If
    End Function

    ''' <summary>
    ''' Compares the row-1 cells of columns A through P, 16 columns, with the header text exactly
    ''' and returns the first matching letter, or sDefaultRange if none matches. The sheet is looked
    ''' up again on every call.
    ''' </summary>
    Private Function GetInportExcelColumnRange(ByVal xlsBook As Object, ByVal sSheetName As String, ByVal sColumnName As String, ByVal sDefaultRange As String) As String
        Dim nCol As Integer
        '変数マスクSheetのRange取得開始
        Dim xlsMaskSheet As Object
        xlsMaskSheet = xlsBook.Worksheets(sSheetName)
        ' The column letters come from character codes: Asc("A") is 65, and Chr(65) & "1" gives
        ' the cell address "A1".
        nCol = Asc("A")

        For nCol = nCol To Asc("P")
            If xlsMaskSheet.Range(Chr(nCol) & "1").Value = sColumnName Then
                GetInportExcelColumnRange = Chr(nCol)
                Exit Function
            End If
        Next nCol
        xlsMaskSheet = Nothing
        GetInportExcelColumnRange = sDefaultRange
    End Function

    Private Sub mnuLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicense.Click
        Dim frmLicense As New License
        Call frmLicense.ShowDialog(Me)
        ' LicenseFlag is read before the dialog is disposed; ChangeLicenseControl then runs with
        ' the updated License value.
        If frmLicense.LicenseFlag = True Then
            License = True
        Else
            License = False
        End If
        frmLicense.Dispose()
        Call ChangeLicenseControl()
    End Sub

    Private Sub picPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPR.Click
        ' Opens CONST_MY_URL through OpenWithShell when the image is clicked.
        OpenWithShell(CONST_MY_URL)
    End Sub

    Private Sub btnBirthDayWareki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBirthDayWareki.Click
        ' The era dialog is seeded with the shown person's birthday and opened at the mouse
        ' position; on OK only the text box changes, not the person object.
        Dim frmInputWareki As InputWareki = New InputWareki(xNowPerson.BirthDay)
        frmInputWareki.FormLeft = System.Windows.Forms.Cursor.Position.X
        frmInputWareki.FormTop = System.Windows.Forms.Cursor.Position.Y
        'OKボタンン選択時の処理
        If frmInputWareki.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtBirthDay.Text = frmInputWareki.SeirekiTypeString
            txtBirthDay.Select()
        End If
        frmInputWareki.Dispose()
    End Sub

    Private Sub btnDeathDayWareki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeathDayWareki.Click
        ' Works the same way as the birthday button, but is seeded with DeathDay and writes to
        ' txtDeathDay.
        Dim frmInputWareki As InputWareki = New InputWareki(xNowPerson.DeathDay)
        frmInputWareki.FormLeft = System.Windows.Forms.Cursor.Position.X
        frmInputWareki.FormTop = System.Windows.Forms.Cursor.Position.Y
        'OKボタンン選択時の処理
        If frmInputWareki.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDeathDay.Text = frmInputWareki.SeirekiTypeString
            txtDeathDay.Select()
        End If
        frmInputWareki.Dispose()
    End Sub


    Private Sub mnuDispPersonObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispPersonObject.Click
        ' The check mark is flipped first, and its new state becomes the Visible value of each
        ' person's display object, looked up by ID.
        mnuDispPersonObject.Checked = Not mnuDispPersonObject.Checked
        If Not xPerson Is Nothing Then
            Dim xDispPerson As clsPerson = Nothing
            For Each xDispPerson In xPerson
                objPerson(xDispPerson.ID).Visible = mnuDispPersonObject.Checked
            Next
        End If
        ReDrawFamilyTreeLine()
    End Sub

    Private Sub mnuDispFamilyObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispFamilyObject.Click
        mnuDispFamilyObject.Checked = Not mnuDispFamilyObject.Checked
        If Not xFamily Is Nothing Then
            Dim xDispFamily As clsFamily = Nothing
            For Each xDispFamily In xFamily
                objFamily(xDispFamily.ID).Visible = mnuDispFamilyObject.Checked
                ' Picture objects are only touched when the family has a picture path.
                If xDispFamily.PicturePath <> "" Then
                    objFamilyPic(xDispFamily.ID).Visible = mnuDispFamilyObject.Checked
                End If
            Next
        End If
        ReDrawFamilyTreeLine()
    End Sub

    Private Sub mnuDispRelationObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispRelationObject.Click
        mnuDispRelationObject.Checked = Not mnuDispRelationObject.Checked
        If Not xRelation Is Nothing Then
            Dim xDispRelation As clsRelation = Nothing
            For Each xDispRelation In xRelation
                objRelation(xDispRelation.ID).Visible = mnuDispRelationObject.Checked
                ' As with families, a relation's picture object is only touched when it has a
                ' picture path.
                If xDispRelation.PicturePath <> "" Then
                    objRelationPic(xDispRelation.ID).Visible = mnuDispRelationObject.Checked
                End If
            Next
        End If
        ReDrawFamilyTreeLine()
    End Sub

    Private Sub mnuDispGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispGrid.Click
        ' Only the check mark changes here, followed by a redraw.
        mnuDispGrid.Checked = Not mnuDispGrid.Checked
        ReDrawFamilyTreeLine()
    End Sub

    Private Sub FamilyTree_Shown(
                        ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim arg As String
        Dim frmXX() As String
        For Each arg In System.Environment.GetCommandLineArgs()
            ' Each argument is split on backslashes. If its last segment matches the executable's
            ' file name, the current directory becomes that argument's folder; for example,
            ' "C:\app\ft.exe" gives "C:\app".
            frmXX = Split(arg, "\")
            If frmXX(frmXX.Length - 1) = GetFileNameFromFilePath(Windows.Forms.Application.ExecutablePath()) Then
                IO.Directory.SetCurrentDirectory(Mid(arg, 1, Len(arg) - Len(frmXX(frmXX.Length - 1)) - 1))
            End If

            ' Arguments whose last four characters are exactly ".kkz" are opened as tree files;
            ' the comparison is case-sensitive, so ".KKZ" does not match.
            If Mid(arg, Len(arg) - 3, 4) = ".kkz" Then
                Call OpenFamilyTree(arg)
            End If
        Next
        ' AdjustmentChangeFrame(False) runs once, after every argument has been handled.
        Call AdjustmentChangeFrame(False)

    End Sub

End Class
