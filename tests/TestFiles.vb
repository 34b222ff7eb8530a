Imports System.Text

''' <summary>
''' Test data: mail in the POP3 server's mailbox, RAR 4 archives (stored method) and par2 sets.
''' </summary>
Module TestFiles
    ''' <summary>
    ''' Root of the Maildir the POP3 server serves. Each message is a single file in its new or cur
    ''' subfolder.
    ''' </summary>
    Public Const MailFolder As String = "/tmp/meldetra-mail"

    ''' <summary>
    ''' Empties both subfolders. Directory.GetFiles throws if either one is missing.
    ''' </summary>
    Public Sub ClearMailbox()
        For Each Folder As String In {"new", "cur"}
            For Each MailFile As String In Directory.GetFiles(MailFolder & "/Maildir/" & Folder)
                File.Delete(MailFile)
            Next
        Next
    End Sub

    Public Sub AddMail(ByVal Text As String)
        ' A GUID in N format gives each mail a unique file name, so adds never overwrite each
        ' other. CRLF is turned into LF before writing.
        File.WriteAllText(MailFolder & "/Maildir/new/" & Guid.NewGuid.ToString("N"), Text.Replace(vbCrLf, vbLf))
    End Sub

    ''' <summary>
    ''' The number of messages in the mailbox, once it is Expected or after 5 seconds: the server
    ''' deletes messages when the session has ended.
    ''' </summary>
    Public Function MailCount(ByVal Expected As Integer) As Integer
        ' Sleeps 100 ms even when the first count already matches. After the deadline it returns
        ' the last count it saw, and the caller's assertion decides.
        Dim Until As Date = Now.AddSeconds(5)
        Do
            MailCount = Directory.GetFiles(MailFolder & "/Maildir/new").Length + Directory.GetFiles(MailFolder & "/Maildir/cur").Length
            Threading.Thread.Sleep(100)
        Loop Until MailCount = Expected Or Now > Until
    End Function

    ''' <summary>
    ''' A request with a text part and Attachment base64 encoded as Name
    ''' </summary>
    Public Function MultipartMail(ByVal Subject As String, ByVal Name As String, ByVal Attachment As Byte()) As String
        ' The attachment is base64 with a line break every 76 characters, and Name fills both the
        ' name and the filename parameter.
        Return "From: Requester <requester@example.org>" & vbCrLf & "To: meldetra@example.org" & vbCrLf & "Subject: " & Subject & vbCrLf &
            "MIME-Version: 1.0" & vbCrLf & "Content-Type: multipart/mixed; boundary=""XYZ""" & vbCrLf & vbCrLf &
            "--XYZ" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "Please fetch this." & vbCrLf &
            "--XYZ" & vbCrLf & "Content-Type: application/octet-stream; name=""" & Name & """" & vbCrLf &
            "Content-Transfer-Encoding: base64" & vbCrLf & "Content-Disposition: attachment; filename=""" & Name & """" & vbCrLf & vbCrLf &
            Convert.ToBase64String(Attachment, Base64FormattingOptions.InsertLineBreaks) & vbCrLf & "--XYZ--" & vbCrLf
    End Function

    Public Function PlainMail(ByVal Subject As String) As String
        Return "From: other@example.org" & vbCrLf & "To: meldetra@example.org" & vbCrLf & "Subject: " & Subject & vbCrLf & vbCrLf & "Just text." & vbCrLf
    End Function

    Public Function NzbFile(ByVal FileCount As Integer) As Byte()
        ' With FileCount 3 the subjects run from "Holiday show [1/3]" to "[3/3]" and the segments
        ' from part1@example to part3@example. A count of 0 leaves only the root element. Lines
        ' end in LF.
        Dim Nzb As String = "<?xml version=""1.0"" encoding=""iso-8859-1"" ?>" & vbLf & "<nzb xmlns=""http://www.newzbin.com/DTD/2003/nzb"">" & vbLf
        For i As Integer = 1 To FileCount
            Nzb &= "<file poster=""poster@example.org"" date=""1262304000"" subject=""Holiday show [" & i & "/" & FileCount & "]""><groups><group>alt.binaries.test</group></groups><segments><segment bytes=""100"" number=""1"">part" & i & "@example</segment></segments></file>" & vbLf
        Next
        Return Encoding.ASCII.GetBytes(Nzb & "</nzb>" & vbLf)
    End Function

    ''' <summary>
    ''' Writes a RAR 4 archive with each file, stored, in a volume of its own: Name.rar, then the
    ''' old naming Name.r00, Name.r01...
    ''' </summary>
    Public Sub WriteRar(ByVal Folder As String, ByVal Name As String, ByVal ParamArray Files As String())
        ' Volume 0 is Name.rar and each later volume v is Name.r plus v-1 in two digits, so three
        ' files give .rar, .r00 and .r01. An empty Files writes nothing.
        For Volume As Integer = 0 To Files.Length - 1
            Dim Content As Byte() = File.ReadAllBytes(Files(Volume))
            Dim FileName As Byte() = Encoding.ASCII.GetBytes(Path.GetFileName(Files(Volume)))
            Dim Body As New MemoryStream
            Dim Writer As New BinaryWriter(Body)
            ' BinaryWriter writes little-endian: the content length twice, a zero byte, the
            ' content CRC, then fixed values. After those come the name length as 2 bytes, &H20 as
            ' 4 bytes, and the name.
            Writer.Write(Content.Length) : Writer.Write(Content.Length) : Writer.Write(CByte(0)) : Writer.Write(Crc32(Content, 0, Content.Length))
            Writer.Write(&H5A210000) : Writer.Write(CByte(20)) : Writer.Write(CByte(&H30)) : Writer.Write(CShort(FileName.Length)) : Writer.Write(&H20) : Writer.Write(FileName)
            Dim Archive As New MemoryStream
            Archive.Write({&H52, &H61, &H72, &H21, &H1A, &H7, 0}, 0, 7)
            ' Only the first volume gets flags &H101 here, and only the last gets end-block flags
            ' 0. The content follows its header unchanged.
            WriteBlock(Archive, &H73, If(Volume = 0, &H101, &H1), New Byte(5) {})
            WriteBlock(Archive, &H74, &H8000, Body.ToArray)
            Archive.Write(Content, 0, Content.Length)
            WriteBlock(Archive, &H7B, If(Volume = Files.Length - 1, 0, 1), New Byte() {})
            File.WriteAllBytes(Path.Combine(Folder, Name & If(Volume = 0, ".rar", ".r" & (Volume - 1).ToString("00"))), Archive.ToArray)
        Next
    End Sub

    Private Sub WriteBlock(ByVal Archive As Stream, ByVal Type As Integer, ByVal Flags As Integer, ByVal Body As Byte())
        ' The size is the 7-byte header plus the body, so a 6-byte body gives 13, stored low byte
        ' first as 13, 0. Flags &H8000 become bytes 0, &H80.
        Dim Block As Byte() = New Byte() {CByte(Type), CByte(Flags And &HFF), CByte(Flags >> 8), CByte((7 + Body.Length) And &HFF), CByte((7 + Body.Length) >> 8)}.Concat(Body).ToArray
        ' The CRC covers the five header bytes and the body but not itself. Only its low 16 bits
        ' are written, ahead of them.
        Dim Crc As UInteger = Crc32(Block, 0, Block.Length)
        Archive.Write({CByte(Crc And &HFF), CByte((Crc >> 8) And &HFF)}, 0, 2)
        Archive.Write(Block, 0, Block.Length)
    End Sub

    Private Function Crc32(ByVal Data As Byte(), ByVal Start As Integer, ByVal Length As Integer) As UInteger
        ' Bitwise CRC-32 without a table: start from all ones, shift right once per bit, XOR
        ' &HEDB88320 when the dropped bit was 1, and invert at the end. Empty input yields 0.
        Dim Crc As UInteger = &HFFFFFFFFUI
        For i As Integer = Start To Start + Length - 1
            Crc = Crc Xor Data(i)
            For Bit As Integer = 1 To 8
                Crc = If((Crc And 1UI) = 1UI, (Crc >> 1) Xor &HEDB88320UI, Crc >> 1)
            Next
        Next
        Return Not Crc
    End Function

    ''' <summary>
    ''' Creates Name.par2 and its recovery volumes for the files, with Debian's par2
    ''' </summary>
    Public Sub CreatePar2(ByVal Folder As String, ByVal Name As String, ByVal Redundancy As Integer, ByVal ParamArray Files As String())
        ' File names are joined with spaces and resolved against Folder as the working directory,
        ' so they must not contain spaces. WaitForExit blocks until par2 has finished.
        Dim Par2 As Process = Process.Start(New ProcessStartInfo("par2", "create -q -q -s1000 -r" & Redundancy & " -n2 " & Name & ".par2 " & String.Join(" ", Files)) With {.WorkingDirectory = Folder, .UseShellExecute = False})
        Par2.WaitForExit()
    End Sub

    ''' <summary>
    ''' A new empty folder under /tmp
    ''' </summary>
    Public Function NewFolder(ByVal Name As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath, "meldetra-tests", Name)
        ' Deleting an earlier folder recursively means each call hands back an empty folder, even
        ' when a previous run left files in it.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function
End Module
