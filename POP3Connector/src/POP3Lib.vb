''' <summary>
''' Helper functions that read the header fields and decode the content of a mail message
''' </summary>
Public Class POP3Lib

	''' <summary>
	''' Returns the value of a header field (e.g. "Subject") without the parameters that follow a ";"
	''' when vblnValueOnly is set. Folded header lines are joined first. A missing field gives "".
	''' </summary>
	Friend Shared Function GetHeaderValue(ByVal vstrHeader As String, ByVal vstrField As String, Optional ByVal vblnValueOnly As Boolean = False) As String
		Dim strLine As String

		For Each strLine In vstrHeader.Replace(vbCrLf & vbTab, " ").Replace(vbCrLf & " ", " ").Split(New String() {vbCrLf}, StringSplitOptions.None)
			If strLine.StartsWith(vstrField & ":", StringComparison.OrdinalIgnoreCase) Then
				strLine = strLine.Substring(vstrField.Length + 1).Trim
				If vblnValueOnly And strLine.Contains(";") Then strLine = strLine.Substring(0, strLine.IndexOf(";")).Trim
				Return strLine
			End If
		Next
		Return ""
	End Function

	''' <summary>
	''' Returns a parameter of a header field, e.g. "boundary" of Content-Type or "filename" of
	''' Content-Disposition, without its quotes. A missing parameter gives "".
	''' </summary>
	Friend Shared Function GetHeaderParameter(ByVal vstrHeader As String, ByVal vstrField As String, ByVal vstrParameter As String) As String
		Dim strPart As String

		For Each strPart In GetHeaderValue(vstrHeader, vstrField).Split(";"c)
			strPart = strPart.Trim
			If strPart.StartsWith(vstrParameter & "=", StringComparison.OrdinalIgnoreCase) Then
				Return strPart.Substring(vstrParameter.Length + 1).Trim(""""c)
			End If
		Next
		Return ""
	End Function

	''' <summary>
	''' Content type of a message or a message part in lower case, e.g. "text/plain". A header
	''' without Content-Type is plain text.
	''' </summary>
	Public Shared Function GetContentType(ByVal vstrHeader As String) As String
		Dim strContentType As String = GetHeaderValue(vstrHeader, "Content-Type", True).ToLower

		If strContentType = "" Then strContentType = "text/plain"
		Return strContentType
	End Function

	''' <summary>
	''' Transfer encoding of a message part in lower case, e.g. "base64" or "quoted-printable"
	''' </summary>
	Public Shared Function GetEncodingType(ByVal vstrHeader As String) As String
		Return GetHeaderValue(vstrHeader, "Content-Transfer-Encoding", True).ToLower
	End Function

	''' <summary>
	''' Decodes base64 text; the line breaks between its lines are ignored
	''' </summary>
	Public Shared Function GetBase64EncodedString(ByVal vstrText As String) As Byte()
		Return Convert.FromBase64String(vstrText.Replace(vbCr, "").Replace(vbLf, "").Trim)
	End Function
End Class
