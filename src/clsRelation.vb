''' <summary>
''' DeepCopy gives the copy its own BackClor, ForeClor, Font and Pen.
''' </summary>
Public Class clsRelation
    Implements ICloneable

    Public Version As String
    Public ID As Integer
    Public Name As String
    Public Vertical As Boolean
    Private _Memo As String
    Public RelationIDs As String
    Public ArrowIDs1 As String
    Public ArrowIDs2 As String
    Public LinePercentRelation As String
    ''' <summary>
    ''' Each of these four is created with the instance, and DeepCopy calls DeepCopy on them, so
    ''' none may be Nothing when copying.
    ''' </summary>
    Public BackClor As New clsRGB
    Public ForeClor As New clsRGB
    Public Font As New clsFont
    Public Pen As New clsPen
    Public LineKind As Integer
    '■ユーザーコントロール用■
    Public PicturePath As String
    Public AppOpt As Integer
    Public AppPath As String
    '■PrintTab用パラメータ(フレーム情報から書かないように!) ↓
    Public X As Integer
    Public Y As Integer
    Public ZOrder As Integer
    Public Tag As String

    Public Function DeepCopy() As clsRelation
        ' MemberwiseClone copies values and strings but leaves the four object fields pointing at
        ' this instance's objects until the lines below replace them.
        Dim Copy As clsRelation = Me.Clone
        Copy.BackClor = BackClor.DeepCopy
        Copy.ForeClor = ForeClor.DeepCopy
        Copy.Font = Font.DeepCopy
        Copy.Pen = Pen.DeepCopy
        Return Copy
    End Function

    Private Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    ''' <summary>
    ''' CRLF is replaced before a lone CR or LF, so it becomes one \CRLF\ token rather than two; any
    ''' of the three reads back as CRLF.
    ''' </summary>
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

End Class
