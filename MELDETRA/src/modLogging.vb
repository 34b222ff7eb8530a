' Keeps the program's log as XMLLog.xml beside the executable. Every AddLogEntry call loads the
' whole file through LoadDomDocument, adds one element under the LOGGING root or under a PARSET
' element named after the set, and saves the file again. ClearAllXmlEntrys empties the root in the
' same load-and-save way.
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms

Module modLogging

    Public Function LoadDomDocument(ByVal XmlFile As String) As XmlDocument
        Dim doc As New XmlDocument
        ' Without a resolver the document does not fetch external resources such as DTDs while
        ' loading.
        doc.XmlResolver = Nothing
        Dim LogFile As FileInfo
        ' Callers pass the log beside the program, the file that saving writes.
        LogFile = My.Computer.FileSystem.GetFileInfo(XmlFile)
        If Not LogFile.Exists Then
            'No Xml file? Create a new DOM
            doc.LoadXml("<LOGGING></LOGGING>")
        Else
            Try
                doc.Load(XmlFile)
            Catch ex As Exception
                ' A log that fails to parse is replaced by an empty root, and the next save
                ' overwrites the old file with it.
                doc.LoadXml("<LOGGING></LOGGING>")
            End Try
        End If
        LoadDomDocument = doc
    End Function
    Public Sub ClearAllXmlEntrys()
        Dim doc As XmlDocument
        Dim root As XmlElement
        doc = LoadDomDocument(Application.StartupPath & "\XMLLog.xml")
        root = doc.SelectSingleNode( _
          "//LOGGING")
        root.RemoveAll()
        doc.Save(Application.StartupPath & "\XMLLog.xml")
    End Sub
    ''' <summary>
    ''' Removes quotes, ampersands, semicolons, commas and angle brackets, so Incomming file: a.rar
    ''' is 'good' becomes Incomming file: a.rar is good.
    ''' </summary>
    Public Function StripChars(ByVal Line As String) As String
        Line = Line.Replace("'", "")
        Line = Line.Replace("""", "")
        Line = Line.Replace("&", "")
        Line = Line.Replace(";", "")
        Line = Line.Replace(",", "")
        Line = Line.Replace("<", "")
        Line = Line.Replace(">", "")
        StripChars = Line
    End Function
    Public Sub AddLogEntry(ByVal LogLine As String, ByVal Type As String, Optional ByVal Parset As String = "")
        Dim doc As XmlDocument
        Dim root As XmlElement
        Dim ParsetElement As XmlElement
        Dim NameAttribute As XmlAttribute
        ' Any failing step is skipped and execution moves on, so a logging problem never reaches
        ' the caller.
        On Error Resume Next
        LogLine = StripChars(LogLine)
        doc = LoadDomDocument(Application.StartupPath & "\XMLLog.xml")
        root = doc.SelectSingleNode( _
              "//LOGGING")
        If Not Parset = "" Then
            ' The first check only covers a log with no PARSET at all. Together with the next
            ' check, a PARSET is made for this name only when none with that name exists.
            ParsetElement = doc.SelectSingleNode( _
                "//LOGGING/PARSET")
            If ParsetElement Is Nothing Then
                ParsetElement = doc.CreateElement("PARSET")
                NameAttribute = doc.CreateAttribute("Name")
                NameAttribute.Value = Parset
                ParsetElement.Attributes.Append(NameAttribute)
                root.AppendChild(ParsetElement)
            End If
            ' Parset sits inside "..." in the XPath, so a name containing an apostrophe is found
            ' too; Windows file names hold no double quote.
            ParsetElement = doc.SelectSingleNode( _
                  "//LOGGING/PARSET[@Name=""" & Parset & """]")
            If ParsetElement Is Nothing Then
                ParsetElement = doc.CreateElement("PARSET")
                NameAttribute = doc.CreateAttribute("Name")
                NameAttribute.Value = Parset
                ParsetElement.Attributes.Append(NameAttribute)
                root.AppendChild(ParsetElement)
            End If
            ParsetElement = doc.SelectSingleNode( _
                 "//LOGGING/PARSET[@Name=""" & Parset & """]")
            ' Type becomes the element name after UCase, so "info" gives an INFO element; Type
            ' must therefore be a valid XML name.
            Dim EntryElement As System.Xml.XmlElement = doc.CreateElement(UCase(Type))
            EntryElement.InnerText = LogLine
            ParsetElement.AppendChild(EntryElement)
        Else
            Dim EntryElement As System.Xml.XmlElement = doc.CreateElement(UCase(Type))
            EntryElement.InnerText = LogLine
            root.AppendChild(EntryElement)
        End If

        doc.Save(Application.StartupPath & "\XMLLog.xml")
    End Sub
End Module
