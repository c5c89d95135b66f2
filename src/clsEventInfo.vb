''' <summary>
''' Holds one dated event with a name, photo path and memo, and sorts by date through IComparable.
''' Line breaks in the memo are stored as the \CRLF\ token and decoded on read; DeepCopy is
''' member-wise.
''' </summary>
Public Class clsEventInfo
    Implements ICloneable
    Implements IComparable

    Public Name As String
    Public Day As Date
    Public PhotoPath As String 'フレームに書く場合は相対パスに変換せよ(基本。UC等保存前の変換は不要)
    Private _Memo As String

    Public Function DeepCopy() As clsEventInfo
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

        ' Counts month boundaries only, with no day adjustment, so 1/31 to 2/1 already counts as
        ' one month.
        lngAge = DateDiff("m", Day, Now)
        temp = CStr(lngAge \ 12) & "年" & CStr(lngAge Mod 12) & "ヶ月"

        Return temp
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

        ' Dates become yyyyMMdd numbers, so order goes by calendar day alone and time is ignored;
        ' e.g. 20200102 minus 20191231 gives 8871, a positive result.
        Return CInt(Val(Format(Me.Day, "yyyyMMdd")) - Val(Format(CType(obj, clsEventInfo).Day, "yyyyMMdd")))

    End Function

End Class
