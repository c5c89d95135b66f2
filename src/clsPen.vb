''' <summary>
''' Pen settings for drawing the tree: colour, weight and line style.
''' </summary>
Public Class clsPen
	Public Color As New clsRGB()
	Public Bold As Integer
	Public Line As Integer
End Class
