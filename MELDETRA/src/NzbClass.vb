Imports System.Xml

''' <summary>
''' The contents of an NZB file: a list of file entries, each with poster, date and subject
''' attributes. Subject, Poster and PostDate come from the first entry.
''' </summary>
Public Class NzbClass
    Private strSubject As String = ""
    Private strPoster As String = ""
    Private dtPostDate As Date
    Private iCount As Integer

    Public Sub LoadNzb(ByVal NzbFile As String)
        Dim doc As New XmlDocument
        Dim FileEntries As XmlNodeList
        ' No DTD or other external resource is fetched.
        doc.XmlResolver = Nothing
        doc.Load(NzbFile)
        FileEntries = doc.GetElementsByTagName("file")
        iCount = FileEntries.Count
        If iCount > 0 Then
            strSubject = FileEntries(0).Attributes("subject").Value
            strPoster = FileEntries(0).Attributes("poster").Value
            ' The date is in seconds since 1-1-1970 UTC.
            dtPostDate = New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(CDbl(FileEntries(0).Attributes("date").Value)).ToLocalTime
        End If
    End Sub

    Public ReadOnly Property Subject() As String
        Get
            Return strSubject
        End Get
    End Property

    Public ReadOnly Property Poster() As String
        Get
            Return strPoster
        End Get
    End Property

    Public ReadOnly Property PostDate() As Date
        Get
            Return dtPostDate
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return iCount
        End Get
    End Property
End Class
