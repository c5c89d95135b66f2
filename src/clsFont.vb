''' <summary>
''' Font settings as plain fields; DeepCopy is member-wise, which is enough because no field holds a
''' mutable object.
''' </summary>
Public Class clsFont
    Public Size As Single
    Public Name As String
    Public Bold As Boolean
    Public Italic As Boolean
    Public Underline As Boolean

    Public Function DeepCopy() As clsFont
        Return CType(Me.MemberwiseClone(), clsFont)
    End Function
End Class
