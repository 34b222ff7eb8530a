Imports System.IO
''' <summary>
''' A client of a POP3 server: logs in, lists, retrieves and deletes the messages of a mailbox.
''' Builds on the socket, buffer and commands of POP3Socket.
''' </summary>
Public Class POP3Connector
	Inherits POP3Socket

	''' <summary>
	''' Where a retrieved message is held while it is read: in the file temp.dat or in memory
	''' </summary>
	Public Enum StreamType
		FileStream
		InMemoryStream
	End Enum

	''' <summary>
	''' An instance without a server; Connect gives False
	''' </summary>
	Public Sub New()
		MyBase.New("", 0)
	End Sub

	''' <param name="vstrServer">IP address or domain name of a POP3 server</param>
	''' <param name="vintPort">Port of the POP3 server</param>
	Public Sub New(ByVal vstrServer As String, ByVal vintPort As Integer)
		MyBase.New(vstrServer, vintPort)
	End Sub

	''' <summary>
	''' Connects and logs in with USER and PASS. An unreachable server or a refused login gives
	''' False and closes the connection; vblnTestOnly closes it after a successful login too.
	''' </summary>
	Public Function Connect(ByVal vstrUserName As String, ByVal vstrPassword As String, ByVal vblnTestOnly As Boolean) As Boolean
		Try
			mblnConnected = SocketConnect(vstrUserName, vstrPassword) AndAlso GetMsg().StartsWith(STRLOGINTERMINATOR)
			If mblnConnected Then
				SetMsg("USER " & vstrUserName)
				mblnConnected = GetMsg().StartsWith(STRLOGINTERMINATOR)
			End If
			If mblnConnected Then
				SetMsg("PASS " & vstrPassword)
				mblnConnected = GetMsg().StartsWith(STRLOGINTERMINATOR)
			End If
		Catch ex As Exception
			mblnConnected = False
		End Try

		If vblnTestOnly Or Not mblnConnected Then Close()
		Return mblnConnected
	End Function

	''' <summary>
	''' Returns a POP3MessageListItem (message id and size) for every message in the mailbox
	''' </summary>
	Public Function List() As POP3MessageCollection
		Dim objList As New POP3MessageCollection
		Dim strFields() As String

		SetMsg("LIST")
		' The status line ("+OK 2 messages:") and the terminating "." are not message lines.
		For Each strLine As String In GetMultiLineMsg().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
			strFields = strLine.Split(" "c)
			If strFields.Length = 2 AndAlso IsNumeric(strFields(0)) Then
				objList.Add(New POP3MessageListItem(CInt(strFields(0)), CDbl(strFields(1))))
			End If
		Next
		Return objList
	End Function

	''' <summary>
	''' Retrieves a message (RETR) through a file or a memory stream and parses it
	''' </summary>
	Public Function GetMessage(ByVal vintMessageId As Integer, ByVal venuStreamType As StreamType) As POP3Email
		Dim objReader As StreamReader

		SetMsg("RETR " & vintMessageId)
		' ISO-8859-1 maps every byte to one character, so 8-bit content keeps its bytes.
		objReader = New StreamReader(GetMsgMemoryStream(venuStreamType), System.Text.Encoding.GetEncoding(28591))
		GetMessage = New POP3Email(objReader.ReadToEnd)
		objReader.Close()
	End Function

	''' <summary>
	''' Marks a message for deletion; the server deletes it when the session ends with Close
	''' </summary>
	Public Sub Delete(ByVal vintMessageId As Integer)
		SetMsg("DELE " & vintMessageId)
		GetMsg()
	End Sub

	''' <summary>
	''' Ends the session with QUIT and closes the connection
	''' </summary>
	Public Sub Close()
		SocketClose()
	End Sub

	''' <summary>
	''' Reads a reply until the terminating "." line, an -ERR reply or a closed connection
	''' </summary>
	Private Function GetMultiLineMsg() As String
		Dim strReply As String = ""
		Dim strChunk As String

		Do
			strChunk = GetMsg()
			strReply &= strChunk
		Loop Until strChunk = "" Or strReply.EndsWith(STRMSGTERMINATOR) Or strReply.StartsWith(STRERRORTERMINATOR)
		Return strReply
	End Function
End Class
