Imports System.IO
''' <summary>
''' A retrieved mail message: its header fields, its parts as POP3Message objects and its
''' attachments, which are saved as files in the Attachments folder beside the program
''' </summary>
Public Class POP3Email
	Private mstrSubject, mstrFrom, mstrTo As String
	Private mobjMessages As New POP3MessageCollection
	Private mobjAttachments As New Collections.Generic.List(Of POP3Attachment)

	''' <param name="vstrRAWMessage">Reply to RETR: status line, message and terminating "." line</param>
	Friend Sub New(ByVal vstrRAWMessage As String)
		Dim strHeader As String = ""
		Dim strBody As String = ""

		If vstrRAWMessage.StartsWith("+OK") Then vstrRAWMessage = vstrRAWMessage.Substring(vstrRAWMessage.IndexOf(vbCrLf) + 2)
		If vstrRAWMessage.EndsWith(vbCrLf & "." & vbCrLf) Then vstrRAWMessage = vstrRAWMessage.Remove(vstrRAWMessage.Length - 3)
		' Lines that start with "." were sent with a second "." in front.
		vstrRAWMessage = vstrRAWMessage.Replace(vbCrLf & "..", vbCrLf & ".")

		SplitPart(vstrRAWMessage, strHeader, strBody)
		mstrSubject = POP3Lib.GetHeaderValue(strHeader, "Subject")
		mstrFrom = POP3Lib.GetHeaderValue(strHeader, "From")
		mstrTo = POP3Lib.GetHeaderValue(strHeader, "To")
		AddParts(strHeader, strBody, mobjMessages)
	End Sub

	Public ReadOnly Property Subject() As String
		Get
			Return mstrSubject
		End Get
	End Property

	Public ReadOnly Property From() As String
		Get
			Return mstrFrom
		End Get
	End Property

	Public ReadOnly Property [To]() As String
		Get
			Return mstrTo
		End Get
	End Property

	''' <summary>
	''' The parts of the message; the parts of a multipart/alternative part are its Alternatives
	''' </summary>
	Public ReadOnly Property Messages() As POP3MessageCollection
		Get
			Return mobjMessages
		End Get
	End Property

	Public ReadOnly Property POP3Attachments() As Collections.Generic.List(Of POP3Attachment)
		Get
			Return mobjAttachments
		End Get
	End Property

	''' <summary>
	''' Splits a message or a part at its first empty line into header and body
	''' </summary>
	Private Sub SplitPart(ByVal vstrPart As String, ByRef rstrHeader As String, ByRef rstrBody As String)
		Dim intPos As Integer = vstrPart.IndexOf(vbCrLf & vbCrLf)

		If intPos < 0 Then
			rstrHeader = vstrPart
			rstrBody = ""
		Else
			rstrHeader = vstrPart.Substring(0, intPos)
			rstrBody = vstrPart.Substring(intPos + 4)
		End If
	End Sub

	''' <summary>
	''' Adds a message part to vobjMessages, or with a boundary each of its parts, and saves the parts
	''' that carry a file name
	''' </summary>
	Private Sub AddParts(ByVal vstrHeader As String, ByVal vstrBody As String, ByVal vobjMessages As POP3MessageCollection)
		Dim strBoundry As String = POP3Lib.GetHeaderParameter(vstrHeader, "Content-Type", "boundary")
		Dim strParts() As String
		Dim strHeader As String = ""
		Dim strBody As String = ""
		Dim objMessage As POP3Message

		If strBoundry = "" Then
			vobjMessages.Add(New POP3Message(vstrHeader, vstrBody))
			SaveAttachment(vstrHeader, vstrBody)
			Exit Sub
		End If

		' The text before the first boundary and after the closing one is no part.
		strParts = vstrBody.Split(New String() {"--" & strBoundry}, StringSplitOptions.None)
		For intPart As Integer = 1 To strParts.Length - 2
			SplitPart(strParts(intPart).Substring(2), strHeader, strBody)
			If strBody.EndsWith(vbCrLf) Then strBody = strBody.Remove(strBody.Length - 2)
			If POP3Lib.GetContentType(strHeader).StartsWith("multipart/") Then
				objMessage = New POP3Message(strHeader, "", strBoundry)
				AddParts(strHeader, strBody, objMessage.Alternatives)
			Else
				objMessage = New POP3Message(strHeader, strBody, strBoundry)
				SaveAttachment(strHeader, strBody)
			End If
			vobjMessages.Add(objMessage)
		Next
	End Sub

	''' <summary>
	''' Saves the decoded content of a part with a file name in the Attachments folder
	''' </summary>
	Private Sub SaveAttachment(ByVal vstrHeader As String, ByVal vstrBody As String)
		Dim strName As String = POP3Lib.GetHeaderParameter(vstrHeader, "Content-Disposition", "filename")
		Dim strFilename As String
		Dim bytContent() As Byte

		If strName = "" Then strName = POP3Lib.GetHeaderParameter(vstrHeader, "Content-Type", "name")
		If strName = "" Then Exit Sub

		If POP3Lib.GetEncodingType(vstrHeader) = "base64" Then
			bytContent = POP3Lib.GetBase64EncodedString(vstrBody)
		Else
			bytContent = System.Text.Encoding.GetEncoding(28591).GetBytes(vstrBody)
		End If
		strFilename = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Attachments", Path.GetFileName(strName))
		File.WriteAllBytes(strFilename, bytContent)
		mobjAttachments.Add(New POP3Attachment(strName, strFilename))
	End Sub
End Class

''' <summary>
''' An attachment of a POP3Email, saved as a file
''' </summary>
Public Class POP3Attachment
	Private mstrName, mstrFilename As String

	Friend Sub New(ByVal vstrName As String, ByVal vstrFilename As String)
		mstrName = vstrName
		mstrFilename = vstrFilename
	End Sub

	''' <summary>
	''' Name of the attachment as it was sent
	''' </summary>
	Public ReadOnly Property Name() As String
		Get
			Return mstrName
		End Get
	End Property

	''' <summary>
	''' Full path of the saved content
	''' </summary>
	Public ReadOnly Property Filename() As String
		Get
			Return mstrFilename
		End Get
	End Property
End Class
