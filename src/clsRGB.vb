''' <summary>
''' Colour as red, green and blue integers; DeepCopy is member-wise.
''' </summary>
Public Class clsRGB
    Public R As Integer
    Public G As Integer
    Public B As Integer

    Public Function DeepCopy() As clsRGB
        Return CType(Me.MemberwiseClone(), clsRGB)
    End Function
End Class
