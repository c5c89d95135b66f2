'------------------------------------------------------------------------
'　処理概要：人を表すコントロール
'------------------------------------------------------------------------
''' <summary>
''' One person's card. It keeps a person, the family-tree settings and the data file path, lays out
''' its parts from a frame file, and reports clicks, hovers, drags and the Delete key to the host,
''' always passing itself.
''' </summary>
Public Class ctrlPerson

#Region "変数"
    '文言
    Dim Word As New clsVocabulary

    '内容を記録する人
    Public MyPerson As clsPerson        'この人の情報
    ''' <summary>
    ''' Replaced only by UpdateSetting, which does not redraw. MakeDispSize reads Parson_Frame from
    ''' here, and so do ClearPerson, GetBackgroundImage and ChangePerDrawSize. UpdatePersonCntrol
    ''' uses its own xSetting argument for fonts and borders but this field for the frame and back
    ''' colour, so both should hold the same settings.
    ''' </summary>
    Public MySetting As clsSetting      '家系図の情報
    ''' <summary>
    ''' Base path passed with PhotoPath to ChangeEffectivePath and ChangeEffectiveImage, so a
    ''' relative photo path resolves against the data file.
    ''' </summary>
    Public MyFilePath As String                   'データファイルのパス

    '選択状態
    Public Selected As Boolean                    '選択され済みか
    ''' <summary>
    ''' Set to True only by MaltiSelectPerson. Nothing in this class sets it back to False, and
    ''' ClearPerson leaves it unchanged.
    ''' </summary>
    Public MultiSelected As Boolean               '複数選択され済みか

    '移動用
    Private StartMouseDownX As Long               '移動用開始Ｘ
    ''' <summary>
    ''' Both values are the mouse position inside the pressed child at the time of a left press.
    ''' MoveMouse measures each later position against them.
    ''' </summary>
    Private StartMouseDownY As Long               '移動用開始Ｙ
    ''' <summary>
    ''' Holds the timestamp of the last MovePersonEvent. The "f" in the format is tenths of a
    ''' second, so during a drag the event fires at most once per distinct tenth.
    ''' </summary>
    Private StaticDateTime As String = "" '静的変数でも可。
#End Region

#Region "変数-イベント定義"
    ''' <summary>
    ''' Every event passes Me, so one host handler can serve all cards. ClickAllEvent fires on
    ''' mouse-down over lblName and every other part except picMove.
    ''' </summary>
    Public Event ClickAllEvent As objPersonDelegate               'クリックイベント
    Public Event MouseUpAllEvent As objPersonDelegate             'マウスボタン押し終わり
    Public Event MovePersonEvent As objPersonDelegate             '人を移動
    ''' <summary>
    ''' Raised on every mouse-up over lblName or picMove, whatever the button and even if the card
    ''' never moved.
    ''' </summary>
    Public Event MovePersonEndEvent As objPersonDelegate          '人を移動（終わり）
    'マウスホバー
    Public Event MouseHovweEvent As objPersonDelegate2
    ''' <summary>
    ''' Compared against e.KeyData, which includes modifier keys. Shift+Delete or Ctrl+Delete
    ''' therefore does not raise it.
    ''' </summary>
    Public Event KeyDownDeleteEvent As objPersonDelegate          'Deleteキー下（削除）
#End Region

#Region "Newメソッド"
    ''' <summary>
    ''' The order matters. MySetting and MyPerson must both be set before UpdatePersonCntrol,
    ''' because it calls MakeDispSize, which reads MySetting.Parson_Frame and MyPerson.DispSize.
    ''' </summary>
    Sub New(ByVal xPerson As clsPerson, ByVal xSetting As clsSetting, ByVal FilePath As String)
        'このコントロールは必須です。
        InitializeComponent()

        '家系図を更新
        UpdateSetting(xSetting)     '背景の影響を受ける。

        'データファイルのパスを記録
        MyFilePath = FilePath

        '人を記録
        MyPerson = xPerson

        '内容の更新。
        UpdatePersonCntrol(MyPerson, xSetting)  '最新の画面を表示

    End Sub

#Region "背景"
    '家系図が変わったときに、設定を更新
    Public Sub UpdateSetting(ByVal xSetting As clsSetting)
        ' Only stores the settings. The card does not change until UpdatePerson,
        ' ChangePersonVertical or ChangeDispSize runs.
        MySetting = xSetting            '背景を選択するときの名前を記録
    End Sub
#End Region

#End Region

#Region "表示の高さの一覧を返す。"

#Region "縦横に応じて高さを返す"
    Public ReadOnly Property MainHeight() As Long
        Get
            ' Only the four handled sizes set lReturn. Any other DispSize returns 0.
            Dim lReturn As Long

            Select Case MyPerson.DispSize
                Case CONST_DISP_SIZE0
                    ' In this size the part below the photo is not counted, so the result is the
                    ' photo's bottom edge rather than the control height.
                    lReturn = picFace.Top + picFace.Height

                Case CONST_DISP_SIZE1, CONST_DISP_SIZE2, CONST_DISP_SIZE3
                    lReturn = MyBase.Height
            End Select
            Return lReturn
        End Get
    End Property
#End Region

#End Region

#Region "人"
    '人を更新
    Public Sub UpdatePerson(ByVal xPerson As clsPerson, ByVal xSetting As clsSetting)
        '人を記録
        MyPerson = xPerson
        '人の情報を画面に表示
        UpdatePersonCntrol(MyPerson, xSetting)
    End Sub
#End Region

#Region "計算"

    '垂直文字列へ
    Private Function ChangeVerticalString(ByVal ChangeString As String, ByVal Vertical As Boolean) As String
        ' When Vertical is True, each character is followed by vbCrLf, so "AB" becomes "A", CrLf,
        ' "B", CrLf, with a trailing line break. Otherwise the string is returned unchanged. An
        ' empty input gives "" either way.
        Dim NowX As Integer
        Dim sReturn As String = ""

        If Vertical = True Then
            For NowX = 1 To Len(ChangeString)
                sReturn = sReturn & Mid(ChangeString, NowX, 1) & vbCrLf
            Next
        Else
            sReturn = ChangeString
        End If

        '垂直文字列を返す。
        Return sReturn

    End Function

    '人のコントロールの必要な表示情報をすべて更新する
    Private Sub UpdatePersonCntrol(ByVal xPerson As clsPerson, ByVal xSetting As clsSetting)

        '背景枠用
        ChangePersonVertical()
        ' Extra memo lines granted in size 3, where the photo is hidden.
        Dim lLine As Integer
        Dim mFontStyle As System.Drawing.FontStyle

        '選択枠
        '---<2006/02/03>--------------
        '印刷設定時に枠を消す
        '------------------------------
        If xSetting.Person_PersonNonWakuExp = True Then
            ' Person_PersonNonWakuExp drops the border of both the card and lblName. The memo
            ' border follows the separate Person_NonWakuExp.
            Me.BorderStyle = BorderStyle.None
        Else
            Me.BorderStyle = BorderStyle.FixedSingle
        End If
        '-----------------------------

        '名前
        Dim sName = xPerson.LastName & "　" & xPerson.FirstName             '名前
        ' The name is "Last", a full-width space, then "First". It is stacked one character per
        ' line when Horizontal is False, so the full-width space becomes its own line between the
        ' two names.
        lblName.Text = ChangeVerticalString(sName, Not xPerson.Horizontal)      '名前の設定
        mFontStyle = System.Drawing.FontStyle.Regular
        ' Only Bold and Italic are copied from Person_MainFont. Other styles in the setting are
        ' not carried over.
        With xSetting.Person_MainFont
            If .Bold = True Then mFontStyle = mFontStyle Or System.Drawing.FontStyle.Bold          '太文字にするかどうか
            If .Italic = True Then mFontStyle = mFontStyle Or System.Drawing.FontStyle.Italic      '斜体にするかどうか
            lblName.Font = New Font(.Name, .Size, mFontStyle)  'フォント
        End With

        '枠なし表示の場合、外枠消す。
        If xSetting.Person_PersonNonWakuExp = True Then '印刷設定時に枠を消す
            lblName.BorderStyle = BorderStyle.None          '枠を消す
        Else
            lblName.BorderStyle = BorderStyle.FixedSingle   '枠を表示
        End If

        '続柄
        If xPerson.HideNickName = True Then
            lblRelation.Text = ""
        Else
            ' The nickname is stacked when Horizontal is True, the opposite flag from the name.
            lblRelation.Text = ChangeVerticalString(xPerson.NickName, xPerson.Horizontal)          '本人
        End If
        ' These small labels use a fixed 9-point size and take only the family name from
        ' Person_Font.
        lblRelation.Font = New Font(xSetting.Person_Font.Name, 9)  'フォント

        '年齢
        If xPerson.HideAge = True Then
            lblAge.Text = ""
        Else
            lblAge.Text = xPerson.GetAgeString()    '年齢を計算し画面に表示。
        End If
        lblAge.Font = New Font(xSetting.Person_Font.Name, 9)  'フォント

        '性別
        Select Case xPerson.Sex
            ' ClearPerson repeats this sex-to-colour mapping. Change both together or the colour
            ' will switch when a card is deselected.
            Case 1 '男性
                lblName.BackColor = System.Drawing.Color.AliceBlue
            Case 2 '女性
                lblName.BackColor = System.Drawing.Color.SeaShell
            Case Else
                lblName.BackColor = System.Drawing.Color.White
        End Select

        '選択枠
        If Selected = True Then
            ' SelectPerson only shows the move button and sets the flag; it paints no colour.
            ' ClearPerson repaints from the stored MySetting, not xSetting. RGB packs the colour
            ' into a Win32 value and FromWin32 unpacks it, so any alpha in Person_BackColor is
            ' lost and the colour comes back opaque.
            Call SelectPerson() '選択された場合、選別された色を表示する。（標準では水色）
        Else
            Call ClearPerson(System.Drawing.ColorTranslator.FromWin32(RGB(MySetting.Person_BackColor.R, MySetting.Person_BackColor.G, MySetting.Person_BackColor.B))) '背景
        End If


        '顔写真
        If xPerson.PhotoPath <> "" And Dir(ChangeEffectivePath(MyFilePath, xPerson.PhotoPath)) <> "" Then      '写真がある場合
            'データファイルのパスを渡し、画像を返す。
            picFace.Image = ChangeEffectiveImage(MyFilePath, xPerson.PhotoPath)
        Else
            ' No photo, or one that is no longer there: the previous picture is not kept.
            picFace.Image = Nothing
        End If

        '死亡なら故
        If xPerson.Death = True Then
            ' Mark shown for a deceased person.
            lblDeath.Text = "故"       '故人であることを表すマーク
        Else
            lblDeath.Text = ""         '表示しない。
        End If
        lblDeath.Font = New Font(xSetting.Person_Font.Name, 9)  'フォント

        ' Builds the memo text from the configured display items, one caption line plus one value
        ' line per item.
        Dim sLastX As String = ""
        '備考
        '---<2006/01/21>-------------
        '追加
        Dim sSplit() As String
        Dim sFirst As String
        Dim sSecond As String
        Dim NowX As Integer
        '-----------------------------
        sSplit = Split(xSetting.Person_DispItems, ",")
        ' Pads or truncates the array to 21 entries. With Person_DispItems = "1,3", entries 2
        ' through 20 are Nothing. They match no code but still take the Case Else newline below,
        ' so the text gains 19 blank lines that GetLines later trims away. Items beyond the 21st
        ' are ignored.
        ReDim Preserve sSplit(20)
        For NowX = 0 To sSplit.Length - 1
            sFirst = ""
            sSecond = ""
            ' The first pass builds the caption: a vocabulary text, a full-width colon and a line
            ' break. Code 4 gets a caption only for a deceased person.
            Select Case sSplit(NowX)
                Case "1" '氏名欄
                    sFirst = Word.Text(4) & "：" & vbCrLf
                Case "2" '通称欄
                    sFirst = Word.Text(7) & "：" & vbCrLf
                Case "3" '生年月日欄
                    sFirst = Word.Text(10) & "：" & vbCrLf
                Case "4"  '死亡欄
                    If xPerson.Death = True Then
                        sFirst = Word.Text(12) & "：" & vbCrLf
                    End If
                Case "5" '血液型欄
                    sFirst = Word.Text(14) & "：" & vbCrLf
                Case "6"
                    sFirst = Word.Text(19) & "：" & vbCrLf
                Case "7"
                    sFirst = Word.Text(20) & "：" & vbCrLf
                Case "8" '電話番号
                    sFirst = Word.Text(21) & "：" & vbCrLf
                Case "9" '携帯電話番号
                    sFirst = Word.Text(22) & "：" & vbCrLf
                Case "10" '備考
                    sFirst = Word.Text(24) & "：" & vbCrLf
            End Select

            ' The second pass builds the value, indented by a full-width space. An unknown
            ' birthday keeps its caption but has no value. DeathDay goes through CDate, so it must
            ' hold something CDate can parse.
            Select Case sSplit(NowX)
                Case "1" '氏名欄
                    sSecond = "　" & xPerson.LastNameX & " " & xPerson.FirstNameX
                Case "2" '通称欄
                    sSecond = "　" & xPerson.NickName
                Case "3"  '生年月日欄
                    If xPerson.UnknownBirthDay = False Then
                        sSecond = "　" & Format(xPerson.BirthDay, "yyyy/MM/dd")
                    End If
                Case "4"  '死亡欄
                    If xPerson.Death = True Then
                        sSecond = "　" & Format(CDate(xPerson.DeathDay), "yyyy/MM/dd")
                    End If
                Case "5" '血液型
                    sSecond = "　" & xPerson.Blood
                Case "6" '郵便番号
                    sSecond = "　" & xPerson.ZipCode
                Case "7" '住所
                    sSecond = "　" & xPerson.Address
                Case "8" '電話番号
                    sSecond = "　" & xPerson.TelNumber
                Case "9" '携帯電話番号
                    sSecond = "　" & xPerson.CellphoneNumber
                Case "10" '備考
                    ' Line breaks are stripped so the memo stays a single value line before
                    ' truncation.
                    sSecond = "　" & Replace(xPerson.Memo, vbCrLf, "")
            End Select


            '---<2006/01/30>--------------------------
            '人のフォントが大きい場合はみだす場合があるため切り詰める
            ' (バイト数で計算する)
            '------------------------------------------
            Select Case xSetting.Person_Font.Size
                Case 4
                    sSecond = MidB(sSecond, 1, 27)
                Case 5
                    sSecond = MidB(sSecond, 1, 21)
                Case 6
                    sSecond = MidB(sSecond, 1, 21)
                Case 7
                    sSecond = MidB(sSecond, 1, 17)
                Case 8
                    sSecond = MidB(sSecond, 1, 14)
                Case 9
                    sSecond = MidB(sSecond, 1, 14)
            End Select
            '------------------------------------------

            sLastX = sLastX & sFirst & sSecond

            '死亡情報以外は改行
            Select Case sSplit(NowX)
                ' A living person's code-4 item adds neither text nor a line break, so it takes no
                ' line. Every other entry, including padding and unknown codes, ends with a line
                ' break.
                Case "4"
                    If xPerson.Death = True Then
                        sLastX = sLastX & vbCrLf
                    End If
                Case Else
                    sLastX = sLastX & vbCrLf
            End Select

        Next

        '備考のフォントを設定
        lblMemo.Font = New Font(xSetting.Person_Font.Name, xSetting.Person_Font.Size)

        '備考欄を人枠作成時に計算する。
        '---<2006/01/21>----------------------------------------
        '追加
        lLine = 0   '行数調整
        If MyPerson.DispSize = CONST_DISP_SIZE3 Then
            ' Size 3 hides the photo, so the memo is allowed two extra lines.
            lLine = 2 '行数調整
        End If
        '------------------------------------------------------
        Select Case xSetting.Person_Font.Size
            Case 4
                sLastX = GetLines(sLastX, 8 + lLine) '行数調整
            Case 5
                sLastX = GetLines(sLastX, 7 + lLine) '行数調整
            Case 6
                sLastX = GetLines(sLastX, 6 + lLine) '行数調整
            Case 7
                sLastX = GetLines(sLastX, 5 + lLine) '行数調整
            Case 8
                sLastX = GetLines(sLastX, 4 + lLine) '行数調整
            Case 9
                sLastX = GetLines(sLastX, 4 + lLine) '行数調整
        End Select

        '備考欄を人枠作成時に計算する。
        lblMemo.Text = sLastX

        '印刷設定で枠なし設定の場合備考枠を消す。
        If xSetting.Person_NonWakuExp = False Then
            lblMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Else
            lblMemo.BorderStyle = System.Windows.Forms.BorderStyle.None '外枠
        End If

        '枠画像を選択したときに、背景を透明にする。
        If xSetting.Parson_Frame <> xSetting.DefalutFrameFileName Then
            'フレームあり
            Me.BackColor = Color.Transparent
            Me.BackgroundImageLayout = ImageLayout.Stretch
            lblName.BackColor = Color.Transparent
            lblMemo.BackColor = Color.Transparent
        End If

        'ここに背景をペイント。
        Call SetBackgroundImage()

    End Sub

#Region "計算-備考"

    '指定された行数使って改行させる。
    Private Function GetLines(ByVal str As String, ByVal Lines As Integer) As String
        Dim result As String = ""
        Dim sSplit() As String
        Dim NowX As Integer

        '行を区切る
        sSplit = Split(str, vbCrLf)
        ReDim Preserve sSplit(Lines)

        '指定された行分作る。
        For NowX = 0 To Lines - 1
            If result <> "" Then result = result & vbCrLf
            result = result & sSplit(NowX)
        Next

        Return result
    End Function

    'バイト単位で文字列の一部を取り出す関数(MidB)
    Private Function MidB(ByVal str As String, ByVal Start As Integer, Optional ByVal Length As Integer = 0) As String
        ' Start is a 1-based Shift_JIS byte position and Length a byte count. A Length of 0, or
        ' one past the end, takes the rest. The bytes are copied and decoded back to text. When
        ' the decoded text re-encodes one byte longer than Length, or ends in a NUL, its last
        ' character is dropped. Callers here always pass Start 1.
        Dim Enc As System.Text.Encoding
        Dim tmp_b() As Byte
        Dim DstLen As Integer
        Dim AdjustByte As Integer

        If str = "" Then Return ""

        'Startの位置から残りのバイト数を求める
        DstLen = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str) - Start + 1
        If Length = 0 OrElse Length > DstLen Then Length = DstLen    'Length省略時は残りの文字列を返す

        Enc = System.Text.Encoding.GetEncoding("Shift-JIS")
        'バイト配列に変換
        tmp_b = CType(Array.CreateInstance(GetType(Byte), Length), Byte())
        Array.Copy(Enc.GetBytes(str), Start - 1, tmp_b, 0, Length)
        '文字列に戻す
        MidB = Enc.GetString(tmp_b)
        '切り出した文字列のバイト数を調べて調整する
        AdjustByte = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(MidB) - Start + 1
        If Asc(Strings.Right(MidB, 1)) = 0 Then
            '最後の文字（Null）を除き戻り値とする
            Return MidB.Substring(0, MidB.Length - 1)
        Else
            If Length = AdjustByte - 1 Then
                Return MidB.Substring(0, MidB.Length - 1)
            Else
                Return MidB
            End If
        End If

    End Function

#End Region

#End Region

#Region "ＯＣＸ"

#Region "計算-ＯＣＸ"

#Region "人表示の見た目を更新する"

    '人を強制的に更新する。
    Public Sub ChangePersonVertical()
        '現在のDispSizeに応じて
        MakeDispSize(MyPerson.DispSize)
    End Sub

#End Region

#Region "人表示の見た目を更新する。"

    '人を強制的に更新する。
    Public Sub ChangeDispSize(ByVal changeSize As Integer, Optional ByVal fChangeDrawPer As Single = 1)
        '指定されたDispSizeに応じて
        MakeDispSize(changeSize, fChangeDrawPer)
    End Sub

    '指定されたDispSizeに応じて
    Private Sub MakeDispSize(ByVal changeSize As Integer, Optional ByVal fChangeDrawPer As Single = 1)
        ' Starts from built-in positions for the orientation and overrides them from the frame
        ' file's matching section. Everything is scaled by fChangeDrawPer and applied. Visibility
        ' and the default background are set before the file is read. If the read fails, the
        ' method exits and the parts keep their previous positions.
        Dim bIsOK As Boolean
        Dim bIsVartical As Boolean

        Dim sFileInfo As String = ""    '読み込んだファイルを記録

        Dim sName As String

        Dim lngValue As Long            '　値
        Dim sLine As String             '　１行毎の情報

        Dim sSplit() As String

        Dim lDefaltControlWidth As Single
        Dim lDefaltControlHeight As Single

        Dim lDefaltNameTop As Single
        Dim lDefaltNameLeft As Single
        Dim lDefaltNameWidth As Single
        Dim lDefaltNameHeight As Single

        Dim lDefaltRelationTop As Single
        Dim lDefaltRelationLeft As Single
        Dim lDefaltRelationWidth As Single
        Dim lDefaltRelationHeight As Single

        Dim lDefaltAgeTop As Single
        Dim lDefaltAgeLeft As Single
        Dim lDefaltAgeWidth As Single
        Dim lDefaltAgeHeight As Single

        Dim lDefaltDeathTop As Single
        Dim lDefaltDeathLeft As Single
        Dim lDefaltDeathWidth As Single
        Dim lDefaltDeathHeight As Single

        Dim lDefaltPictureFaceTop As Single
        Dim lDefaltPictureFaceLeft As Single
        Dim lDefaltPictureFaceWidth As Single
        Dim lDefaltPictureFaceHeight As Single

        Dim lDefaltPictureMoveTop As Single
        Dim lDefaltPictureMoveLeft As Single
        Dim lDefaltPictureMoveWidth As Single
        Dim lDefaltPictureMoveHeight As Single

        Dim lDefaltMemoTop As Single
        Dim lDefaltMemoLeft As Single
        Dim lDefaltMemoWidth As Single
        Dim lDefaltMemoHeight As Single


        ' Horizontal False selects the first block of defaults, and True selects the second. The
        ' two blocks differ mainly in the name label's shape.
        bIsVartical = MyPerson.Horizontal '縦=False 横=True

        '初期値の設定（縦の場合)
        If bIsVartical = False Then
            lDefaltControlWidth = 101
            lDefaltControlHeight = 168
            lDefaltNameTop = -1
            lDefaltNameLeft = -1
            lDefaltNameWidth = 21
            lDefaltNameHeight = 111
            lDefaltRelationTop = 2
            lDefaltRelationLeft = 22
            lDefaltRelationWidth = 29
            lDefaltRelationHeight = 12
            lDefaltAgeTop = 16
            lDefaltAgeLeft = 22
            lDefaltAgeWidth = 23
            lDefaltAgeHeight = 12
            lDefaltDeathTop = 19
            lDefaltDeathLeft = 85
            lDefaltDeathWidth = 17
            lDefaltDeathHeight = 11
            lDefaltPictureFaceTop = 31
            lDefaltPictureFaceLeft = 27
            lDefaltPictureFaceWidth = 70
            lDefaltPictureFaceHeight = 75
            lDefaltPictureMoveTop = 2
            lDefaltPictureMoveLeft = 83
            lDefaltPictureMoveWidth = 15
            lDefaltPictureMoveHeight = 14
            lDefaltMemoTop = 113
            lDefaltMemoLeft = 3
            lDefaltMemoWidth = 93
            lDefaltMemoHeight = 52
        ElseIf bIsVartical = True Then
            '初期値の設定（横の場合)
            lDefaltControlWidth = 101
            lDefaltControlHeight = 168
            lDefaltNameTop = -1
            lDefaltNameLeft = -1
            lDefaltNameWidth = 101
            lDefaltNameHeight = 20
            lDefaltRelationTop = 21
            lDefaltRelationLeft = 3
            lDefaltRelationWidth = 29
            lDefaltRelationHeight = 12
            lDefaltAgeTop = 22
            lDefaltAgeLeft = 22
            lDefaltAgeWidth = 23
            lDefaltAgeHeight = 12
            lDefaltDeathTop = 24
            lDefaltDeathLeft = 85
            lDefaltDeathWidth = 17
            lDefaltDeathHeight = 11
            lDefaltPictureFaceTop = 35
            lDefaltPictureFaceLeft = 27
            lDefaltPictureFaceWidth = 70
            lDefaltPictureFaceHeight = 72
            lDefaltPictureMoveTop = 2
            lDefaltPictureMoveLeft = 83
            lDefaltPictureMoveWidth = 15
            lDefaltPictureMoveHeight = 14
            lDefaltMemoTop = 113
            lDefaltMemoLeft = 3
            lDefaltMemoWidth = 93
            lDefaltMemoHeight = 52
        End If

        '背景を表示
        '(表示されるもの)
        Call GetBackgroundImage(changeSize, "")

        '各状態で非表示になるもの
        Select Case changeSize
                '　背景、選択枠、名前、続柄、年齢、生没年、顔写真、備考
            Case CONST_DISP_SIZE0
                ' The move button appears only while the card is selected. Size 1 hides it always.
                ' Any size value not listed leaves every part's visibility unchanged.
                picMove.Visible = Selected
                lblName.Visible = True
                lblRelation.Visible = True
                lblAge.Visible = True
                lblDeath.Visible = True
                picFace.Visible = True
                lblMemo.Visible = True

                '　背景、選択枠、名前
            Case CONST_DISP_SIZE1
                picMove.Visible = False
                lblName.Visible = True
                lblRelation.Visible = False
                lblAge.Visible = False
                lblDeath.Visible = False
                picFace.Visible = False
                lblMemo.Visible = False

                '　背景、選択枠、名前、続柄、年齢、生没年、顔写真
            Case CONST_DISP_SIZE2
                picMove.Visible = Selected
                lblName.Visible = True
                lblRelation.Visible = True
                lblAge.Visible = True
                lblDeath.Visible = True
                picFace.Visible = True
                lblMemo.Visible = False

                '　背景、選択枠、名前、続柄、年齢、生没年、備考
            Case CONST_DISP_SIZE3
                picMove.Visible = Selected
                lblName.Visible = True
                lblRelation.Visible = True
                lblAge.Visible = True
                lblDeath.Visible = True
                picFace.Visible = False
                lblMemo.Visible = True
        End Select

        'フレームファイルを取得。
        sName = MySetting.Parson_Frame

        '枠の情報を読み込む。
        Dim fMain As New clsFile

        ' The frame file is looked up by name under CONST_FRAME_IMAGE_DIR.
        bIsOK = fMain.ReadFile(CONST_FRAME_IMAGE_DIR & "\" & sName, sFileInfo)
        If bIsOK = False Then
            Exit Sub
        End If
        fMain = Nothing

        Dim preSizeName As String = ""
        Dim mSize As Boolean
        Dim mVertical As Boolean

        lngValue = 0

        '対象のコントロール名
        Dim sKeyValue As String = ""

        '１行づつ読み込む
        For Each sLine In Split(sFileInfo, vbCrLf)

            sLine = Trim(sLine)

            '空白行を読み飛ばす。
            If sLine = "" Then Continue For

            ' The line was trimmed before the comment was removed. A header followed by a comment,
            ' such as "Size2 #x", keeps a trailing space and no longer matches its case.
            sLine = Split(sLine, "#")(0)

            'キーと値を取り出し
            sSplit = Split(sLine, ":")
            ReDim Preserve sSplit(1)

            preSizeName = sSplit(0)
            ' Val turns a missing or non-numeric value into 0. Header lines have no colon, so the
            ' padded sSplit(1) is Nothing.
            lngValue = Val(sSplit(1))

            'キー別に行う
            Select Case preSizeName
                Case "Size0", "Size1", "Size2", "Size3"
                    mSize = False
                    ' A section applies only when its number equals changeSize, so only sizes 0 to
                    ' 3 can have file entries.
                    If preSizeName = "Size" & changeSize Then mSize = True
                    Continue For

                Case "Vertical"
                    mVertical = False
                    ' The gate opens only when the header matches the card's orientation. Both
                    ' headers close it first, so a later header replaces the earlier choice.
                    If bIsVartical = False Then mVertical = True
                    Continue For
                Case "Horizontal"
                    mVertical = False
                    If bIsVartical = True Then mVertical = True
                    Continue For
                Case "Control", "Name", "Relation", "Age", "Death", "PictureFace", "PictureMove", "Memo"
                    sKeyValue = ""
                    ' A part header outside an open section clears the target, so the properties
                    ' under it are skipped.
                    If mSize = False Then Continue For
                    If mVertical = False Then Continue For

                    '対象のコントロールを記録
                    sKeyValue = preSizeName

                ' BackImage checks only the size gate, not orientation. A path is read relative to
                ' CONST_FRAME_IMAGE_DIR.
                Case "BackImage"
                    'サイズ指定が一致したときに
                    If mSize = True Then
                        '背景画像
                        Call GetBackgroundImage(changeSize, Trim(sSplit(1)))
                    End If
                Case ""
                Case Else
                    If mSize = False Then Continue For
                    If mVertical = False Then Continue For

                    'サイズ指定
                    Select Case sKeyValue
                        ' For example, under Size2, Vertical and Name, the line "Top:5" sets
                        ' lDefaltNameTop to 5, but only when changeSize is 2 and Horizontal is
                        ' False.
                        Case "Control"
                            Select Case preSizeName
                                Case "Width"
                                    lDefaltControlWidth = lngValue
                                Case "Height"
                                    lDefaltControlHeight = lngValue
                            End Select
                        Case "Name"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltNameTop = lngValue
                                Case "Left"
                                    lDefaltNameLeft = lngValue
                                Case "Width"
                                    lDefaltNameWidth = lngValue
                                Case "Height"
                                    lDefaltNameHeight = lngValue
                            End Select
                        Case "Relation"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltRelationTop = lngValue
                                Case "Left"
                                    lDefaltRelationLeft = lngValue
                                Case "Width"
                                    lDefaltRelationWidth = lngValue
                                Case "Height"
                                    lDefaltRelationHeight = lngValue
                            End Select
                        Case "Age"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltAgeTop = lngValue
                                Case "Left"
                                    lDefaltAgeLeft = lngValue
                                Case "Width"
                                    lDefaltAgeWidth = lngValue
                                Case "Height"
                                    lDefaltAgeHeight = lngValue
                            End Select
                        Case "Death"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltDeathTop = lngValue
                                Case "Left"
                                    lDefaltDeathLeft = lngValue
                                Case "Width"
                                    lDefaltDeathWidth = lngValue
                                Case "Height"
                                    lDefaltDeathHeight = lngValue
                            End Select
                        Case "PictureFace"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltPictureFaceTop = lngValue
                                Case "Left"
                                    lDefaltPictureFaceLeft = lngValue
                                Case "Width"
                                    lDefaltPictureFaceWidth = lngValue
                                Case "Height"
                                    lDefaltPictureFaceHeight = lngValue
                            End Select
                        Case "PictureMove"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltPictureMoveTop = lngValue
                                Case "Left"
                                    lDefaltPictureMoveLeft = lngValue
                                Case "Width"
                                    lDefaltPictureMoveWidth = lngValue
                                Case "Height"
                                    lDefaltPictureMoveHeight = lngValue
                            End Select
                        Case "Memo"
                            Select Case preSizeName
                                Case "Top"
                                    lDefaltMemoTop = lngValue
                                Case "Left"
                                    lDefaltMemoLeft = lngValue
                                Case "Width"
                                    lDefaltMemoWidth = lngValue
                                Case "Height"
                                    lDefaltMemoHeight = lngValue
                            End Select
                    End Select
            End Select
        Next


        '上記で設定された値を反映する。
        Me.Width = lDefaltControlWidth * fChangeDrawPer
        ' With fChangeDrawPer 2, the default 101 by 168 card becomes 202 by 336.
        Me.Height = lDefaltControlHeight * fChangeDrawPer
        With lblName
            ' The name label auto-sizes to its text, so the frame gives it only a minimum size.
            ' Long names can grow past the frame width and height.
            .AutoSize = True
            .Top = lDefaltNameTop * fChangeDrawPer
            .Left = lDefaltNameLeft * fChangeDrawPer
            .MinimumSize = New System.Drawing.Size(CInt(lDefaltNameWidth * fChangeDrawPer), CInt(lDefaltNameHeight * fChangeDrawPer))
        End With

        With lblRelation
            .Top = lDefaltRelationTop * fChangeDrawPer
            .Left = lDefaltRelationLeft * fChangeDrawPer
            .Width = lDefaltRelationWidth * fChangeDrawPer
            .Height = lDefaltRelationHeight * fChangeDrawPer
        End With

        With lblAge
            .Top = lDefaltAgeTop * fChangeDrawPer
            .Left = lDefaltAgeLeft * fChangeDrawPer
            .Width = lDefaltAgeWidth * fChangeDrawPer
            .Height = lDefaltAgeHeight * fChangeDrawPer
        End With

        With lblDeath
            .Top = lDefaltDeathTop * fChangeDrawPer
            .Left = lDefaltDeathLeft * fChangeDrawPer
            .Width = lDefaltDeathWidth * fChangeDrawPer
            .Height = lDefaltDeathHeight * fChangeDrawPer
        End With

        With picFace
            .Top = lDefaltPictureFaceTop * fChangeDrawPer
            .Left = lDefaltPictureFaceLeft * fChangeDrawPer
            .Width = lDefaltPictureFaceWidth * fChangeDrawPer
            .Height = lDefaltPictureFaceHeight * fChangeDrawPer
        End With

        '移動ボタン
        With picMove
            .Top = lDefaltPictureMoveTop * fChangeDrawPer
            .Left = lDefaltPictureMoveLeft * fChangeDrawPer
            .Width = lDefaltPictureMoveWidth * fChangeDrawPer
            .Height = lDefaltPictureMoveHeight * fChangeDrawPer
        End With

        With lblMemo
            .Top = lDefaltMemoTop * fChangeDrawPer
            .Left = lDefaltMemoLeft * fChangeDrawPer
            .Width = lDefaltMemoWidth * fChangeDrawPer
            .Height = lDefaltMemoHeight * fChangeDrawPer
        End With

    End Sub


    '背景画像をフレームに応じて更新する。
    Private Sub GetBackgroundImage(ByVal nChangeSize As Integer, ByVal sPicPath As String)

        'パスの指定がない場合、同じファイル名の拡張子を変えたものを使う。
        If sPicPath = "" Then
            ' Each size has its own slot. A missing or unreadable image leaves Nothing there
            ' instead of throwing.
            Try
                xBackgroundImage(nChangeSize) = System.Drawing.Image.FromFile(CONST_FRAME_IMAGE_DIR & "\" & Replace(MySetting.Parson_Frame, ".frame", ".gif"))
            Catch ex As Exception
                xBackgroundImage(nChangeSize) = Nothing
            End Try
        Else
            'パスがある場合
            Try
                xBackgroundImage(nChangeSize) = System.Drawing.Image.FromFile(CONST_FRAME_IMAGE_DIR & "\" & sPicPath)
            Catch ex As Exception
                xBackgroundImage(nChangeSize) = Nothing
            End Try
        End If


    End Sub
    '---背景画像
    Private xBackgroundImage(3) As Image

    '背景画像をコントロールに割り当てる
    Private Sub SetBackgroundImage()

        ' DispSize is used as an index into the four-slot array. A value outside 0 to 3 throws,
        ' the empty Catch swallows it, and the previous background stays.
        Try
            '見た目を変更。
            Me.BackgroundImage = xBackgroundImage(MyPerson.DispSize)

            ' Writes only in builds where the Debug class is active.
            Debug.Print(CStr(MyPerson.DispSize))
        Catch ex As Exception

        End Try
    End Sub


#End Region


#End Region

#End Region

#Region "イベント"

#Region "イベント処理-マウス-移動"
    '移動開始
    Private Sub lblName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblName.MouseDown
        '親にクリックされたことを知らせる
        RaiseEvent ClickAllEvent(Me)
        '移動の準備
        MovePreMouse(e)
    End Sub


    'マウスホバー
    Private Sub lblName_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.MouseHover
        ' Passes sender as well, so the host can tell which part is hovered. Every part and the
        ' card itself raise this.
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub

    '### オリジナル関数 ###
    'lblName_MouseMove -- マウスムーブ
    'lblName_MouseMove作成日時 -- 2005/07/21
    '＜処理内容＞ 
    '　移動する
    Private Sub lblName_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblName.MouseMove
        Call MoveMouse(e)
    End Sub

    '移動終了
    Private Sub lblName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblName.MouseUp
        '移動の終了
        Call MoveEndMouse(e)
        '親にマウスボタンを押し終わったことを知らせる
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

#Region "マウス移動"

    'マウス-押された時の処理
    Private Sub MovePreMouse(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only a left press records the start point. Otherwise the earlier values stay.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            '開始位置を記録
            StartMouseDownX = e.X
            StartMouseDownY = e.Y
        End If
    End Sub

    'マウス-移動するとき
    Private Sub MoveMouse(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' e.X and e.Y are relative to the child under the mouse. Moving the card by the difference
        ' carries the child back under the cursor, so the grab point stays fixed during the drag.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Left = CInt(Me.Left + (e.X - StartMouseDownX))
            Me.Top = CInt(Me.Top + (e.Y - StartMouseDownY))
            '人が移動
            If StaticDateTime <> Format(Now, "yyyyMMddhhmmssf") Then         '更新時間を更新。
                '親に移動したことを知らせる
                RaiseEvent MovePersonEvent(Me)
                StaticDateTime = Format(Now, "yyyyMMddhhmmssf")
            End If
        End If
    End Sub


    'マウス-離した時の処理
    Private Sub MoveEndMouse(ByVal e As System.Windows.Forms.MouseEventArgs)
        '人の移動を終了
        RaiseEvent MovePersonEndEvent(Me)
    End Sub
#End Region
#End Region

#Region "選択"
    'マルチセレクトの選択枠にする
    Public Sub MaltiSelectPerson()
        ' Paints the multi-select colour but leaves Selected alone. ClearPerson repaints the
        ' colours but does not reset MultiSelected.
        Me.BackColor = CONST_MULTI_SELECT_BCOLOR
        lblName.BackColor = CONST_MULTI_SELECT_BCOLOR
        MultiSelected = True
    End Sub

    '選択枠にする
    Public Sub SelectPerson()
        ' Only the move button and the flag change here. UpdatePersonCntrol relies on this flag to
        ' keep the button visible when it redraws.
        Select Case MyPerson.DispSize
            Case CONST_DISP_SIZE0, CONST_DISP_SIZE2, CONST_DISP_SIZE3
                '移動ボタンを表示
                picMove.Visible = True
            Case CONST_DISP_SIZE1
                picMove.Visible = False
        End Select
        Selected = True
    End Sub

    '移動ボタンを消し、通常選択枠に戻す
    Public Sub ClearPerson(ByVal ClearBackColor As Color)
        ' Reapplies the current size's background image before choosing colours. On a non-default
        ' frame, the backgrounds must stay transparent or the frame image would be covered.
        Call SetBackgroundImage()
        '選択中の状態で背景変更した場合を考慮（透過設定すると意味なくなる）
        If MySetting.Parson_Frame = MySetting.DefalutFrameFileName Then
            Me.BackColor = ClearBackColor
            Select Case MyPerson.Sex
                Case 1 '男性
                    lblName.BackColor = System.Drawing.Color.AliceBlue
                Case 2 '女性
                    lblName.BackColor = System.Drawing.Color.SeaShell
                Case Else
                    lblName.BackColor = System.Drawing.Color.White
            End Select
        Else
            Me.BackColor = Color.Transparent
            lblName.BackColor = Color.Transparent
            lblMemo.BackColor = Color.Transparent
        End If
        '移動ボタンを消す
        picMove.Visible = False
        Selected = False
    End Sub

#End Region

    '削除
    Private Sub ctrlPerson_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Any key other than Delete, with or without modifiers, is ignored.
        Dim keyData As System.Windows.Forms.Keys = e.KeyData
        Select Case keyData
            Case System.Windows.Forms.Keys.Delete
                'Deleteキーが押されたとき
                'フォーム上に削除が押されたことを表す。
                RaiseEvent KeyDownDeleteEvent(Me)
            Case Else
                ' Deleteキー以外の場合
        End Select
    End Sub

#Region "マウス-心理的"

    ''' <summary>
    ''' Unlike lblName, the move button starts a drag without raising ClickAllEvent, so pressing it
    ''' does not change the selection.
    ''' </summary>
    Private Sub picMove_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMove.MouseDown
        '移動の準備
        MovePreMouse(e)
    End Sub

    Private Sub picMove_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMove.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub

    Private Sub picMove_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMove.MouseMove
        MoveMouse(e)           '人移動
    End Sub

    Private Sub picMove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMove.MouseUp
        Call MoveEndMouse(e)
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    ''' <summary>
    ''' The age, death, memo, relation, face and panel parts only report clicks. Only lblName and
    ''' picMove start a drag.
    ''' </summary>
    Private Sub lblAge_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAge.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub lblAge_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAge.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub


    Private Sub lblDeath_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDeath.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub lblDeath_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDeath.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub


    Private Sub lblMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMemo.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub lblMemo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMemo.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub


    Private Sub lblRelation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblRelation.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub lblRelation_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRelation.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub


    Private Sub picFace_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFace.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub picFace_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFace.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub

    Private Sub ctrlPerson_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub

    Private Sub pnlMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseDown
        'クリックされたことを知らせる。
        RaiseEvent ClickAllEvent(Me)
    End Sub

    Private Sub pnlMain_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMain.MouseHover
        RaiseEvent MouseHovweEvent(Me, sender)
    End Sub

    ''' <summary>
    ''' One handler serves both the panel and the card background.
    ''' </summary>
    Private Sub ctrlPerson_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMain.MouseUp, MyBase.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    Private Sub lblAge_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAge.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    Private Sub lblDeath_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDeath.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    Private Sub lblMemo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMemo.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    Private Sub lblRelation_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblRelation.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub

    Private Sub picFace_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFace.MouseUp
        'コントロール上にマウスが押し終わったことを表す。
        RaiseEvent MouseUpAllEvent(Me)
    End Sub


#End Region

#End Region

#Region "画像に変換"
#Region "フォントの大きさをセットし、サイズを設定する。"
    '
    Public Sub ChangePerDrawSize(ByVal fPer_NowPer As Single, ByVal fPer_OrgPer As Single)

        '実寸
        Call MakeDispSize(MyPerson.DispSize, fPer_OrgPer)

        ' Lays out the parts at scale fPer_OrgPer, then rebuilds the fonts at the same scale. The
        ' name keeps bold, italic and underline from its current font but takes its family and
        ' size from MySetting. Text is not rebuilt, so the memo keeps the lines cut for its
        ' unscaled size.
        Dim mFontStyle As System.Drawing.FontStyle
        With Me
            With lblName
                '【フォント】
                mFontStyle = System.Drawing.FontStyle.Regular
                If .Font.Bold = True Then mFontStyle = mFontStyle Or System.Drawing.FontStyle.Bold          '太文字にするかどうか
                If .Font.Italic = True Then mFontStyle = mFontStyle Or FontStyle.Italic     '斜体にするかどうか
                If .Font.Underline = True Then mFontStyle = mFontStyle Or FontStyle.Underline     '下線にするかどうか
                .Font = New Font(MySetting.Person_MainFont.Name, MySetting.Person_MainFont.Size * fPer_OrgPer, mFontStyle)
            End With

            With lblRelation
                ' The small labels scale the same fixed 9-point base used in UpdatePersonCntrol.
                ' At scale 2, for example, they become 18 points.
                .Font = New Font(MySetting.Person_Font.Name, 9 * fPer_OrgPer)  'フォント
            End With

            With lblAge
                .Font = New Font(MySetting.Person_Font.Name, 9 * fPer_OrgPer)  'フォント
            End With


            With picFace
            End With

            With lblDeath
                .Font = New Font(MySetting.Person_Font.Name, 9 * fPer_OrgPer)  'フォント
            End With

            With lblMemo
                ' The memo font scales from Person_Font.Size, which also chose the truncation
                ' limits above.
                .Font = New Font(MySetting.Person_Font.Name, MySetting.Person_Font.Size * fPer_OrgPer)  'フォント
            End With
        End With

    End Sub

#End Region
#End Region

End Class
