''' <summary>
''' Holds a pen's Color, Bold and Line settings; DeepCopy clones it and replaces the clone's Color
''' with Color.DeepCopy's result.
''' </summary>
Public Class clsPen
	Public Color As New clsRGB()
	Public Bold As Integer
	Public Line As Integer

	Public Function DeepCopy() As clsPen
		Dim Copy As clsPen = CType(Me.MemberwiseClone(), clsPen)
		Copy.Color = Color.DeepCopy
		Return Copy
	End Function
End Class
