Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
''' <summary>
''' This class encapsulates all methods that interact with a socket. POP3Socket class issues the
''' commands to get appropriate messages from a messages
''' </summary>
Public Class POP3Socket
	Protected sckSocket As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
	Protected enpIPEndPoint As IPEndPoint
	''' <summary>
	''' VB array bounds are inclusive, so this holds 2049 bytes; each Receive reads at most that
	''' many.
	''' </summary>
	Protected arrBuffer(2048) As Byte
	Protected mblnConnected As Boolean
	Protected Const STRLOGINTERMINATOR As String = "+OK"
	Protected Const STRERRORTERMINATOR As String = "-ERR"
	Protected Const STRMSGTERMINATOR As String = vbCrLf & "." & vbCrLf

	Protected Event GetMsgEvent(ByVal vstrMsg As String)

	''' <param name="strAddress">IP address or domain name of a POP3 server</param>
	''' <param name="Port">Port that a POP3 server server expects connection requests</param>
	Public Sub New(ByVal strAddress As String, Optional ByVal Port As Integer = 110)
		' Failures are swallowed, so a bad host or a port of zero or less leaves enpIPEndPoint
		' Nothing and the error surfaces at Connect.
		Try
			If Port > 0 Then
				If IsNumeric(strAddress.Replace(".", "")) Then
					enpIPEndPoint = New IPEndPoint(IPAddress.Parse(strAddress), Port)
				Else
					enpIPEndPoint = New IPEndPoint(Dns.GetHostByName(strAddress).AddressList(0), Port)
				End If
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' This method connects a client to its mail server
	''' </summary>
	Protected Function SocketConnect(ByVal Username As String, ByVal Password As String) As Boolean
		Try
			sckSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
			' 20000 ms: a Receive that waits 20 seconds without data throws instead of
			' blocking.
			sckSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
			sckSocket.Connect(enpIPEndPoint)
			Return True
		Catch ex As Exception
			Throw New Exception(ex.Message)
		End Try
	End Function

	''' <summary>
	''' This method issues the QUIT command and releases the object referred to by sckSocket
	''' variable
	''' </summary>
	Protected Sub SocketClose()
		If Not sckSocket Is Nothing Then
			SetMsg("QUIT")
			sckSocket.Close()
		End If
		sckSocket = Nothing
	End Sub

	''' <summary>
	''' The command to send to a POP3 server. This server is encapsulated in a POP3Socket
	''' class
	''' </summary>
	''' <param name="strCommand">POP3 command</param>
	Protected Sub SetMsg(ByVal strCommand As String)
		Try
			If sckSocket.Connected Then
				sckSocket.Send(System.Text.Encoding.UTF8.GetBytes(strCommand & vbCrLf))
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Return values from every request to a POP3 server contain an octet response. This response
	''' can be one of the following:
	''' +OK Success
	''' -ERR Failure
	''' </summary>
	Protected Function GetMsg() As String
		Dim intByteCnt As Integer

		If sckSocket.Connected Then
			' One Receive returns only what has arrived, so a long reply may need several
			' calls.
			intByteCnt = sckSocket.Receive(arrBuffer, arrBuffer.Length, 0)
			If intByteCnt > 0 Then
				RaiseEvent GetMsgEvent(System.Text.Encoding.ASCII.GetString(arrBuffer, 0, intByteCnt))
				Return System.Text.Encoding.ASCII.GetString(arrBuffer, 0, intByteCnt)
			End If
		End If
		Return ""
	End Function

	''' <summary>
	''' The actual message may be considerably large. In this event it may be useful to write this message
	''' to a physical portion of a hard disk than dynamic memory
	''' </summary>
	Protected Function GetMsgMemoryStream(ByVal venuStreamType As POP3Connector.StreamType) As Stream
		Dim intByteCnt As Integer
		Dim fmsStream As FileStream
		Dim objStream As Stream
		Dim sw As StreamWriter
		Dim strBuffer As String = ""

		If sckSocket.Connected Then
			If venuStreamType = POP3Connector.StreamType.FileStream Then
				' Fixed name in the working directory; FileMode.Create overwrites it on every
				' call.
				fmsStream = New FileStream("temp.dat", FileMode.Create)
				sw = New StreamWriter(fmsStream)
				objStream = sw.BaseStream
			Else
				objStream = New System.IO.MemoryStream
				sw = New StreamWriter(objStream)
			End If

			Try
				Do
					intByteCnt = sckSocket.Receive(arrBuffer, arrBuffer.Length, 0)
					' The last characters of the previous chunk are kept, so a terminator split
					' across two chunks is still seen.
					strBuffer = Right(strBuffer, STRMSGTERMINATOR.Length - 1) & System.Text.Encoding.ASCII.GetString(arrBuffer, 0, intByteCnt)
					' An -ERR reply or a closed connection ends the read before anything from that
					' chunk is written.
					If intByteCnt = 0 Or strBuffer.StartsWith(STRERRORTERMINATOR) Then Exit Do

					sw.BaseStream.Write(arrBuffer, 0, intByteCnt)
				Loop Until strBuffer.EndsWith(STRMSGTERMINATOR)
			Catch ex As Exception
				' The stream, and with it temp.dat, is closed before the error goes to the caller.
				objStream.Close()
				Throw
			End Try
			objStream.Flush()
			' Rewound so the caller reads from the start.
			objStream.Position = 0
			Return objStream
		End If
		Return Nothing
	End Function

	''' <summary>
	''' Useful debugging method
	''' </summary>
	Protected Sub DebugToFile(ByVal vstrMsg As String)
		Dim ch As Char
		Dim obj_StreamWriter As New StreamWriter("debug-socket.txt", True)

		For Each ch In vstrMsg
			obj_StreamWriter.WriteLine(ch & vbTab & Asc(ch))
		Next

		obj_StreamWriter.Close()
	End Sub
End Class
