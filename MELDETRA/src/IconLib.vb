''' <summary>
''' The associated icon of a file, in the form of the shell's SHGetFileInfo. It is read through
''' System.Drawing, so it needs no shell32.
''' </summary>
Public Class IconLib
    Public Structure SHFILEINFO
        Public hIcon As IntPtr
    End Structure

    ''' <summary>
    ''' Fills psfi.hIcon with the icon associated with the file and returns it; the attributes, size
    ''' and flags are those of the shell call.
    ''' </summary>
    Public Shared Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
        psfi.hIcon = Icon.ExtractAssociatedIcon(pszPath).Handle
        Return psfi.hIcon
    End Function
End Class
