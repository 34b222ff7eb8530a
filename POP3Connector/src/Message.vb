''' <summary>
''' Represents a single message and contains the DATA part of a mail message. Application calls the underlying
''' DATA command.
''' </summary>
Public Class POP3Message
	Private mstrRAWHeader, mstrRAWMessage As String
	Private mstrContentType, mstrBoundry As String
	Private mobjAlternative As New POP3MessageCollection

	''' <param name="vstrHeader">Message header</param>
	''' <param name="vstrMessage">Textual portion of a message</param>
	''' <param name="vstrBoundry">Message boundry (for multi-part messages)</param>
	Sub New(ByVal vstrHeader As String, ByVal vstrMessage As String, Optional ByVal vstrBoundry As String = "")
		mstrRAWHeader = vstrHeader

		' The header decides the decoding: a base64 body is decoded once here, in the charset
		' the header names (ISO-8859-1 where it names none or an unknown one), so the stored
		' text and Content never hold base64.
		If POP3Lib.GetEncodingType(vstrHeader) = "base64" Then
			Dim objEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)
			Try
				objEncoding = System.Text.Encoding.GetEncoding(POP3Lib.GetHeaderParameter(vstrHeader, "Content-Type", "charset"))
			Catch ex As ArgumentException
			End Try
			mstrRAWMessage = objEncoding.GetString(POP3Lib.GetBase64EncodedString(vstrMessage))
		Else
			mstrRAWMessage = vstrMessage
		End If
		mstrBoundry = vstrBoundry
	End Sub

	''' <summary>
	''' Returns collection of all alternative portions of a message. "Alternatives" represent different encoded 
	''' versions of a message. E.g. a message object, with "text/plain" as its contect type, can contain an alternative 
	''' with contant type "text/html"
	''' </summary>
	Public ReadOnly Property Alternatives() As POP3MessageCollection
		Get
			Return mobjAlternative
		End Get
	End Property

	''' <summary>
	''' Represents the content type of a message
	''' </summary>
	Public ReadOnly Property ContentType() As String
		Get
			' Parsed from the header on every read, not cached.
			Return POP3Lib.GetContentType(mstrRAWHeader)
		End Get
	End Property

	Public ReadOnly Property Header() As String
		Get
			Return mstrRAWHeader
		End Get
	End Property

	''' <summary>
	''' The textual portion of a message. The returned textual message is encoded into a prescribed content type
	''' </summary>
	Public ReadOnly Property Content() As String
		Get
			Dim strTemp As String = mstrRAWMessage
			'check for message termination
			If strTemp.EndsWith(vbCrLf & "--") Then
				' Drops the trailing CRLF plus "--": for "Hi" & CRLF & "--" (6 chars)
				' Remove(3, 3) leaves "Hi" & CR, and Trim removes the CR.
				strTemp = strTemp.Remove(strTemp.Length - 3, 3).Trim
			End If

			' Only plain text and HTML get the quoted-printable cleanup; other types come back
			' with just the terminator trimmed.
			If Me.ContentType = "text/plain" Or Me.ContentType = "text/html" Then
				' Soft line breaks ("=" then CRLF) are joined before "=3D" becomes "=", so an
				' escaped "=" at a line end is not taken for a break.
				Return strTemp.Replace("=" & vbCrLf, "").Replace("=3D", "=").Replace("=20" & vbCrLf, "").Trim
			Else
				Return strTemp
			End If
		End Get
	End Property

	''' <summary>
	''' Boundry that separates the header part from the textual portion of the message
	''' </summary>
	Public ReadOnly Property Boundry() As String
		Get
			Return mstrBoundry
		End Get
	End Property

End Class

''' <summary>
''' Message list item of POP3MessageCollection class
''' </summary>
Public Class POP3MessageListItem
	Private mintMessageId As Integer
	Private mdblSize As Double

	Public Sub New(ByVal vintMessageId As Integer, ByVal vdblSize As Double)
		mintMessageId = vintMessageId
		mdblSize = vdblSize
	End Sub

	''' <summary>
	''' Unique message-id on the server.
	''' </summary>
	Public ReadOnly Property MessageId() As Integer
		Get
			Return mintMessageId
		End Get
	End Property

	''' <summary>
	''' Size of a message in OCTET
	''' </summary>
	Public ReadOnly Property Size() As Double
		Get
			Return mdblSize
		End Get
	End Property
End Class
