''' <summary>
''' 家系情報クラス
''' </summary>
''' <remarks></remarks>
Public Class clsFamily
    Implements ICloneable

    Public Version As String                                'バージョン
    Public ID As Integer        'ID
    Public Name As String       '姓名
    Private _Memo As String      'メモ(改行文字は"\CRLF\"変換）

    Public FamilyIDs As String      '対応する系図ステップのID一覧（"/"区切り） 
    Public BackClor As New clsRGB       '背景色
    Public ForeClor As New clsRGB       '文字色
    Public Font As New clsFont      'フォント
    Public FramePen As New clsPen   '枠
    Public PicturePath As String    '写真パス
    Public ZOrder As Integer
    Public Tag As String

    Property Memo()
        Get
            Memo = Replace(_Memo, "\CRLF\", vbCrLf)                      'メモ(改行復元）
        End Get
        Set(ByVal Value)
            ' CRLF is replaced first so the pair becomes one "\CRLF\", not two. Lone CR and LF
            ' then become the same marker, and the getter returns every break as CRLF.
            Value = Replace(Value, vbCrLf, "\CRLF\")                     'メモ(改行文字を変換）
            Value = Replace(Value, vbCr, "\CRLF\")
            _Memo = Replace(Value, vbLf, "\CRLF\")
        End Set
    End Property

    Public Function DeepCopy() As clsFamily
        Dim _clsFamily As clsFamily = CType(Me.Clone(), clsFamily)
        ' The colours, font and pen are copied too, so a change to the copy leaves this family as
        ' it is.
        _clsFamily.BackClor = BackClor.DeepCopy
        _clsFamily.ForeClor = ForeClor.DeepCopy
        _clsFamily.Font = Font.DeepCopy
        _clsFamily.FramePen = FramePen.DeepCopy
        Return _clsFamily
    End Function

    ''' <summary>
    ''' MemberwiseClone copies field values only, so the copy shares the original's clsRGB,
    ''' clsFont and clsPen objects; DeepCopy then gives the copy its own.
    ''' </summary>
    Private Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function
End Class
