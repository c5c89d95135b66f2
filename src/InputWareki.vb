''' <summary>
''' Dialog that edits a Gregorian date as a Japanese era name plus an era year, month and day. Each
''' constructor stores the date both as a Date and as a yyyy/MM/dd string, keeps copies of both, and
''' fills the controls through SetWareki. SetWarekiHensu parses the controls back into the public
''' fields, so those fields change while the user edits. OK closes only if parsing succeeds, and
''' Cancel restores the copies. FormTop and FormLeft must be set before the form loads if they are
''' to place it.
''' </summary>
Public Class InputWareki
    ''' <summary>
    ''' Read as numbers with Val when the form loads; an empty string keeps the default position.
    ''' </summary>
    Public FormTop As String = "",
           FormLeft As String = ""
    Public SeirekiTypeDate As Date
    ''' <summary>
    ''' Snapshot of the value passed in. Cancel restores it because the era and mask handlers
    ''' overwrite the public fields while the dialog is open.
    ''' </summary>
    Private CopySeirekiTypeDate As Date
    Public SeirekiTypeString As String
    Private CopySeirekiTypeString As String

    Public Sub New(ByVal InSeirekiTypeDate As Date)
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        SeirekiTypeDate = InSeirekiTypeDate
        SeirekiTypeString = Format(InSeirekiTypeDate, "yyyy/MM/dd")
        CopySeirekiTypeDate = SeirekiTypeDate
        CopySeirekiTypeString = SeirekiTypeString
        Call SetWareki()
    End Sub

    Public Sub New(ByVal InSeirekiTypeString As String)
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If InSeirekiTypeString = "" Then InSeirekiTypeString = Now()
        SeirekiTypeDate = CDate(InSeirekiTypeString)
        SeirekiTypeString = InSeirekiTypeString
        CopySeirekiTypeDate = SeirekiTypeDate
        CopySeirekiTypeString = SeirekiTypeString
        Call SetWareki()
    End Sub

    Private Sub SetWareki()
        Dim strYear As String,
            strMonth As String,
            strDay As String

        ' Example: 1989/01/08 gives 平成 with era year 1, month 1 and day 8, shown as 01年01月08日.
        cmbWareki.Text = GetWarekiName()
        strYear = Format(GetWarekiYear, "00")
        strMonth = Format(GetWarekiMonth, "00")
        strDay = Format(GetWarekiDay, "00")
        txtDate.Text = strYear & "年" & strMonth & "月" & strDay & "日"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When parsing fails, the public fields keep their last good values and the dialog stays
        ' open.
        If Not SetWarekiHensu() Then
            MsgBox("入力された和暦は正しくありません。" & vbCrLf & "入力値を確認してください。", MsgBoxStyle.Exclamation, "入力値エラー")
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        SeirekiTypeDate = CopySeirekiTypeDate
        SeirekiTypeString = CopySeirekiTypeString
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InputWareki_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub InputWareki_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If FormTop <> "" Then Me.Top = Val(FormTop)
        If FormLeft <> "" Then Me.Left = Val(FormLeft)
    End Sub

    Private Function GetWarekiName() As String
        Dim strGengouName As String = ""
        Try
            Dim objJapan As New System.Globalization.JapaneseCalendar
            Dim strWareki() = New String() {"明治", "大正", "昭和", "平成", "令和"}

            ' GetEra returns 1 for Meiji up to 5 for Reiwa, hence the minus one. A date the
            ' calendar cannot take leaves the name empty through the caught exception. The other
            ' getters return 0 the same way.
            strGengouName = strWareki(objJapan.GetEra(SeirekiTypeDate) - 1)
        Catch ex As System.Exception
        End Try
        Return strGengouName
    End Function

    Private Function GetWarekiYear() As Integer
        Dim iYear As Integer = 0
        Try
            Dim objJapan As New System.Globalization.JapaneseCalendar

            iYear = objJapan.GetYear(SeirekiTypeDate)
        Catch ex As System.Exception
        End Try
        Return iYear
    End Function

    Private Function GetWarekiMonth() As Integer
        Dim iMonth As Integer = 0
        Try
            Dim objJapan As New System.Globalization.JapaneseCalendar

            iMonth = objJapan.GetMonth(SeirekiTypeDate)
        Catch ex As System.Exception
        End Try
        Return iMonth
    End Function

    Private Function GetWarekiDay() As Integer
        Dim iDay As Integer = 0
        Try
            Dim objJapan As New System.Globalization.JapaneseCalendar

            iDay = objJapan.GetDayOfMonth(SeirekiTypeDate)
        Catch ex As System.Exception
        End Try
        Return iDay
    End Function

    ''' <summary>
    ''' Joins the era name and the masked text, for example 平成01年01月08日, and parses it with the
    ''' Japanese calendar, where gg matches the era name. On any failure it returns False and leaves
    ''' the public fields unchanged, because they are assigned only after ParseExact succeeds.
    ''' </summary>
    Private Function SetWarekiHensu() As Boolean
        Dim bReturn As Boolean = False
        Try
            Dim objCulture As New System.Globalization.CultureInfo("ja-JP", True)
            objCulture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar
            Dim strTmp As String = cmbWareki.Text & txtDate.Text             '和暦から西暦への例外処理
            SeirekiTypeDate = Date.ParseExact(strTmp, "ggyy年M月d日", objCulture)
            SeirekiTypeString = Format(SeirekiTypeDate, "yyyy/MM/dd")
            bReturn = True
        Catch ex As System.Exception
        End Try
        Return bReturn

    End Function

    Private Sub cmbWareki_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWareki.SelectedIndexChanged
        ' Runs on an era change, and on rejected mask input below, so the public fields follow the
        ' display; the result is ignored here and checked only by OK.
        Call SetWarekiHensu()
    End Sub

    Private Sub txtDate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.GotFocus
        ' Selects the whole text on focus, so typing replaces the date.
        txtDate.Select(0, Len(txtDate.Text))
    End Sub

    Private Sub txtDate_MaskInputRejected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles txtDate.MaskInputRejected
        Call SetWarekiHensu()
    End Sub

    Private Sub linkWareki_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkWareki.LinkClicked
        OpenWithShell("http://familytree.example/program/familytreetools/help/wareki.html")
    End Sub

End Class
