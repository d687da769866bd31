''' <summary>
''' Pairs display text with an arbitrary data object; ToString returns the text.
''' </summary>
Public Class OpusListItem
	Public ItemData As Object
	Public ItemText As String
	Public Sub new(ByVal Text As String, ByVal Data As Object)
		ItemText = Text
		ItemData = Data
	End Sub
	Public Overrides Function ToString() As String
		Return ItemText
	End Function
End Class
