''' <summary>
''' Collection of POP3Message objects (the alternatives of a message part) or of
''' POP3MessageListItem objects (the messages on the server)
''' </summary>
Public Class POP3MessageCollection
	Inherits System.Collections.CollectionBase

	Public Sub Add(ByVal vobjItem As Object)
		List.Add(vobjItem)
	End Sub
End Class
