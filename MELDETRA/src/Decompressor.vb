Imports SharpCompress.Archives
Imports SharpCompress.Archives.Rar
Imports SharpCompress.Common

''' <summary>
''' Extracts a RAR archive with all its volumes (name.rar, name.r00, ... or name.part01.rar, ...).
''' The RAR decoding is done by SharpCompress.
''' </summary>
Public Class Decompressor
    Public Structure RAREntry
        Dim FileName As String
        Dim UnpSize As Long
    End Structure

    ''' <summary>
    ''' Raised after each extracted file
    ''' </summary>
    Public Event OnUnpack(ByVal r As RAREntry)
    ''' <summary>
    ''' Raised during extraction with the size of the whole archive and the size extracted so far
    ''' </summary>
    Public Shared Event Unpacking(ByVal TotalFileSize As Long, ByVal CurrentFileSize As Long)

    Private strRarFile As String

    ''' <param name="RarFile">The first volume of the archive</param>
    Public Sub New(ByVal RarFile As String)
        strRarFile = RarFile
    End Sub

    ''' <summary>
    ''' Extracts every file of the archive into Folder, keeping the folders stored in the archive.
    ''' An error is logged for the set and gives False.
    ''' </summary>
    Public Function UnPackAll(ByVal Folder As String, ByVal ParSet As String) As Boolean
        Dim Entry As RAREntry
        Dim lngCurrentSize As Long
        Try
            Using Archive As RarArchive = RarArchive.Open(My.Computer.FileSystem.GetFileInfo(strRarFile))
                For Each ArchiveEntry As IArchiveEntry In Archive.Entries
                    If Not ArchiveEntry.IsDirectory Then
                        ArchiveEntry.WriteToDirectory(Folder, New ExtractionOptions With {.ExtractFullPath = True, .Overwrite = True})
                        lngCurrentSize += ArchiveEntry.Size
                        RaiseEvent Unpacking(Archive.TotalUncompressSize, lngCurrentSize)
                        Entry.FileName = ArchiveEntry.Key
                        Entry.UnpSize = ArchiveEntry.Size
                        RaiseEvent OnUnpack(Entry)
                    End If
                Next
            End Using
            Return True
        Catch ex As Exception
            AddLogEntry("Extraction of: " & strRarFile & " failed: " & ex.Message, "EXTRACTERROR", ParSet)
            Return False
        End Try
    End Function
End Class
