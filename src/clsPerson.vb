''' <summary>
''' One person record holding names, dates, contacts, relation IDs, layout values and a list of
''' events. The memo keeps line breaks as the \CRLF\ token. The two age methods count whole months
''' to the death day or to today, and take one off when the day of the month is not yet reached.
''' DeepCopy is member-wise, so the copy shares the EventInfo array with the original.
''' </summary>
Public Class clsPerson
    Implements ICloneable

    Public Version As String
    Public ID As Integer
    Public LastName As String
    Public LastNameX As String
    Public FirstName As String
    Public FirstNameX As String
    Public Horizontal As Boolean
    Public NickName As String
    Public HideNickName As Boolean
    Public PhotoPath As String
    Public BirthDay As Date
    Public Death As Boolean
    ''' <summary>
    ''' Kept as text and converted to a date by the age methods when Death is set, so it must then
    ''' hold a valid date.
    ''' </summary>
    Public DeathDay As String
    Public HideAge As Boolean
    Public UnknownBirthDay As Boolean
    Public Blood As String
    Public Sex As Integer
    ''' <summary>
    ''' For SpouseID, DadID and MamID, -1 means none; other values are used by clsHtmlView as
    ''' indexes into its person array.
    ''' </summary>
    Public SpouseID As Integer
    Public LinePercentSpouse As String
    Public DadID As Integer
    Public MamID As Integer
    Public LinePercentDadMam As String
    Public TypeOwn As Integer
    Public ZipCode As String
    Public Address As String
    Public TelNumber As String
    Public CellphoneNumber As String
    Public UpdateDT As Date
    Private _Memo As String
    Public EventInfo() As clsEventInfo
    '■PrintTab用パラメータ(フレーム情報から書かないように!) ↓
    Public X As Integer
    Public Y As Integer
    Public DispSize As Integer
    Public ZOrder As Integer
    '■ユーザーコントロール用■
    Public Tag As String

    Public Function DeepCopy() As clsPerson
        Return Me.Clone
    End Function

    Private Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    Public Property Memo()
        Get
            Return Replace(_Memo, "\CRLF\", vbCrLf)
        End Get
        Set(value)
            value = Replace(value, vbCrLf, "\CRLF\")
            value = Replace(value, vbCr, "\CRLF\")
            _Memo = Replace(value, vbLf, "\CRLF\")
        End Set
    End Property

    Public Function GetAgeString() As String
        Dim lngAge As Long
        Dim temp As String = ""

        If UnknownBirthDay Then
            '誕生日不明時
            Return "不明"
        End If
        '死亡していれば、死亡日までの年齢にする。死亡していないなら現在までの年齢にする。
        If Death Then
            ' DateDiff counts the month boundaries crossed; a month whose day is not yet reached
            ' is taken off, so 2000/01/03 to 2020/01/02 is 239 months. DeathDay is a string and
            ' must convert to a date here.
            lngAge = DateDiff("m", BirthDay, DeathDay)
            If DateAdd("m", lngAge, BirthDay.Date) > CDate(DeathDay) Then lngAge -= 1
        Else
            lngAge = DateDiff("m", BirthDay, Now)
            ' Living example: born 2000/05/20 and today 2020/05/10. DateDiff gives 240, the date
            ' check takes one off, and the result is 19歳11ヶ月.
            If DateAdd("m", lngAge, BirthDay.Date) > Today Then lngAge -= 1
        End If
        temp = CStr(lngAge \ 12) & "歳" & CStr(lngAge Mod 12) & "ヶ月"

        Return temp
    End Function

    ''' <summary>
    ''' Whole years by the same month count, without the UnknownBirthDay check that GetAgeString
    ''' makes.
    ''' </summary>
    Public Function GetAgeYear() As Integer
        Dim intAge As Integer = 0
        Dim lngAge As Long

        If Death Then
            lngAge = DateDiff("m", BirthDay, DeathDay)
            If DateAdd("m", lngAge, BirthDay.Date) > CDate(DeathDay) Then lngAge -= 1
        Else
            lngAge = DateDiff("m", BirthDay, Now)
            If DateAdd("m", lngAge, BirthDay.Date) > Today Then lngAge -= 1
        End If
        intAge = lngAge \ 12

        Return intAge
    End Function

End Class
