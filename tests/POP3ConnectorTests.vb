Imports POP3Connector

<TestFixture()> _
Public Class POP3ConnectorTests
    ''' <summary>
    ''' The three-file NZB is built once per fixture instance. The same bytes are attached to the
    ''' request mail and later compared with the saved attachment.
    ''' </summary>
    Private Nzb As Byte() = TestFiles.NzbFile(3)

    ''' <summary>
    ''' Runs before every test, so each test starts with exactly two messages: the multipart request
    ''' and a plain mail. CreateDirectory does nothing when Attachments already exists.
    ''' </summary>
    <SetUp()> _
    Public Sub FillMailbox()
        TestFiles.ClearMailbox()
        TestFiles.AddMail(TestFiles.MultipartMail("MELDETRA:NZB", "test.nzb", Nzb))
        TestFiles.AddMail(TestFiles.PlainMail("Something else"))
        Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Attachments"))
    End Sub

    <Test()> _
    Public Sub ListsGetsAndDeletesMessages()
        Dim Connector As New POP3Connector.POP3Connector("127.0.0.1", 110)
        Assert.IsTrue(Connector.Connect("meldetra", "secret", False))
        Dim Items As New List(Of POP3MessageListItem)
        For Each Item As POP3MessageListItem In Connector.List()
            Items.Add(Item)
        Next
        Assert.AreEqual(2, Items.Count)
        ' The mailbox lists the messages in no fixed order.
        Dim Request As POP3MessageListItem = Items.Find(Function(Item) Item.Size <> TestFiles.PlainMail("Something else").Length)
        ' The two messages are told apart by size. The plain one must report exactly the character
        ' count of its text, and the request any other size.
        Dim Other As POP3MessageListItem = Items.Find(Function(Item) Item.Size = TestFiles.PlainMail("Something else").Length)
        Assert.AreEqual("Something else", Connector.GetMessage(Other.MessageId, POP3Connector.POP3Connector.StreamType.InMemoryStream).Subject)

        ' The same message is fetched once per stream type without being deleted, so both paths
        ' must yield the same headers, first text part and attachment bytes.
        For Each Kind As POP3Connector.POP3Connector.StreamType In {POP3Connector.POP3Connector.StreamType.InMemoryStream, POP3Connector.POP3Connector.StreamType.FileStream}
            Dim Mail As POP3Email = Connector.GetMessage(Request.MessageId, Kind)
            Assert.AreEqual("MELDETRA:NZB", Mail.Subject)
            Assert.AreEqual("Requester <requester@example.org>", Mail.From)
            Assert.AreEqual("meldetra@example.org", Mail.To)
            Assert.AreEqual("Please fetch this.", CType(Mail.Messages(0), POP3Message).Content)
            Assert.AreEqual("test.nzb", Mail.POP3Attachments(0).Name)
            ' Reading the file at Filename checks that the base64 attachment was decoded and
            ' written back byte for byte.
            Assert.AreEqual(Nzb, File.ReadAllBytes(Mail.POP3Attachments(0).Filename))
        Next

        Connector.Delete(Request.MessageId)
        Connector.Close()
        ' MailCount polls for up to 5 seconds because the deletion shows in the Maildir only after
        ' Close has ended the session.
        Assert.AreEqual(1, TestFiles.MailCount(1))
    End Sub

    <Test()> _
    Public Sub ConnectFailsOnWrongPasswordOrUnknownServer()
        ' A rejected password and an unresolvable host both come back as False rather than an
        ' exception. The last call shows that a correct login still works after the failed
        ' attempts.
        Assert.IsFalse(New POP3Connector.POP3Connector("127.0.0.1", 110).Connect("meldetra", "wrong", True))
        Assert.IsFalse(New POP3Connector.POP3Connector("no-such-host.invalid", 110).Connect("meldetra", "secret", True))
        Assert.IsTrue(New POP3Connector.POP3Connector("127.0.0.1", 110).Connect("meldetra", "secret", True))
    End Sub

    <Test()> _
    Public Sub DecodesPartsAndAlternatives()
        ' The mailbox is replaced by one multipart/alternative message: a quoted-printable part, a
        ' base64 HTML part and a base64 UTF-8 part.
        TestFiles.ClearMailbox()
        TestFiles.AddMail("Subject: Parts" & vbCrLf & "Content-Type: multipart/alternative; boundary=b1" & vbCrLf & vbCrLf &
            "--b1" & vbCrLf & "Content-Type: text/plain; charset=us-ascii" & vbCrLf & "Content-Transfer-Encoding: quoted-printable" & vbCrLf & vbCrLf &
            "a=3Db and a long=" & vbCrLf & " line" & vbCrLf & "--b1" & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf & vbCrLf &
            Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("<p>Hi</p>")) & vbCrLf & "--b1" & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf & vbCrLf &
            Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Grüße, Zoë")) & vbCrLf & "--b1--" & vbCrLf)
        Dim Connector As New POP3Connector.POP3Connector("127.0.0.1", 110)
        Connector.Connect("meldetra", "secret", False)
        Dim Mail As POP3Email = Connector.GetMessage(1, POP3Connector.POP3Connector.StreamType.InMemoryStream)
        Connector.Close()
        ' In quoted-printable, "=3D" becomes "=". The soft break "long=" CRLF " line" joins to
        ' "long line", giving "a=b and a long line".
        Assert.AreEqual("a=b and a long line", CType(Mail.Messages(0), POP3Message).Content)
        Assert.AreEqual("text/html", CType(Mail.Messages(1), POP3Message).ContentType)
        Assert.AreEqual("<p>Hi</p>", CType(Mail.Messages(1), POP3Message).Content)
        Assert.AreEqual("Grüße, Zoë", CType(Mail.Messages(2), POP3Message).Content)
        ' All three parts are text without a name or disposition, and none may show up as an
        ' attachment.
        Assert.AreEqual(0, Mail.POP3Attachments.Count)
    End Sub

    ''' <summary>
    ''' A POP3 server on 127.0.0.1 that accepts one login and answers RETR with Reply
    ''' </summary>
    Private Function Server(ByVal Reply As Action(Of Net.Sockets.Socket)) As Integer
        ' Port 0 lets the system pick a free port. That port is read back from LocalEndpoint once
        ' Start has bound the listener.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        ' The thread serves one client: greeting first, then "+OK" to every command except RETR,
        ' so any user and password log in. QUIT gets no reply and ends the loop, as does end of
        ' stream.
        Dim Serve As New Threading.Thread(Sub()
                                              Dim Client As Net.Sockets.Socket = Listener.AcceptSocket()
                                              Dim Reader As New StreamReader(New Net.Sockets.NetworkStream(Client))
                                              Client.Send(Text.Encoding.ASCII.GetBytes("+OK ready" & vbCrLf))
                                              Try
                                                  Do
                                                      Dim Line As String = Reader.ReadLine()
                                                      If Line Is Nothing OrElse Line = "QUIT" Then Exit Do
                                                      If Line.StartsWith("RETR") Then Reply(Client) Else Client.Send(Text.Encoding.ASCII.GetBytes("+OK" & vbCrLf))
                                                  Loop
                                                  Client.Close()
                                              Catch ex As Exception
                                                  ' The reply closed the connection itself.
                                              End Try
                                              Listener.Stop()
                                          End Sub) With {.IsBackground = True}
        Serve.Start()
        Return CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Private Function Retrieve(ByVal Port As Integer, ByVal Kind As POP3Connector.POP3Connector.StreamType) As POP3Email
        Dim Connector As New POP3Connector.POP3Connector("127.0.0.1", Port)
        Assert.IsTrue(Connector.Connect("meldetra", "secret", False))
        ' If GetMessage throws, Close is skipped and the exception reaches the caller, which the
        ' reset case relies on.
        Retrieve = Connector.GetMessage(1, Kind)
        Connector.Close()
    End Function

    <Test()> _
    Public Sub ReadsAMessageThatIsSplitCutOffOrReset()
        Dim Split As Integer = Server(Sub(Client)
                                          ' The lone "." of the end marker goes out without its
                                          ' CRLF, which follows 300 ms later in a second send, so
                                          ' the marker arrives split across reads.
                                          Client.Send(Text.Encoding.ASCII.GetBytes("+OK" & vbCrLf & "Subject: Split" & vbCrLf & vbCrLf & "Body" & vbCrLf & "."))
                                          Threading.Thread.Sleep(300)
                                          Client.Send(Text.Encoding.ASCII.GetBytes(vbCrLf))
                                      End Sub)
        Assert.AreEqual("Split", Retrieve(Split, POP3Connector.POP3Connector.StreamType.InMemoryStream).Subject)

        Dim CutOff As Integer = Server(Sub(Client)
                                           ' Headers and half a body are sent, then the send side
                                           ' is shut down, so the connector meets end of stream
                                           ' with no "." terminator.
                                           Client.Send(Text.Encoding.ASCII.GetBytes("+OK" & vbCrLf & "Subject: Cut" & vbCrLf & vbCrLf & "Bo"))
                                           Client.Shutdown(Net.Sockets.SocketShutdown.Send)
                                       End Sub)
        Dim Mail As POP3Email = Nothing
        ' Retrieval runs on a background thread joined for 5 seconds, so a connector that waits
        ' forever for the terminator fails the test instead of hanging it.
        Dim Reading As New Threading.Thread(Sub() Mail = Retrieve(CutOff, POP3Connector.POP3Connector.StreamType.InMemoryStream)) With {.IsBackground = True}
        Reading.Start()
        Assert.IsTrue(Reading.Join(5000))
        Assert.AreEqual("Cut", Mail.Subject)

        ' A reset during a download through temp.dat leaves the file free for the next one.
        Dim Reset As Integer = Server(Sub(Client)
                                          Client.Send(Text.Encoding.ASCII.GetBytes("+OK" & vbCrLf & "Subject: Reset" & vbCrLf))
                                          ' Linger on with a zero timeout makes Close reset the
                                          ' connection instead of closing it gracefully, right
                                          ' after the first header line.
                                          Client.LingerState = New Net.Sockets.LingerOption(True, 0)
                                          Client.Close()
                                      End Sub)
        Assert.Throws(Of Net.Sockets.SocketException)(Sub() Retrieve(Reset, POP3Connector.POP3Connector.StreamType.FileStream))
        ' Split is reused for a fresh server that sends a complete message, which is fetched again
        ' through FileStream.
        Split = Server(Sub(Client) Client.Send(Text.Encoding.ASCII.GetBytes("+OK" & vbCrLf & "Subject: Next" & vbCrLf & vbCrLf & "." & vbCrLf)))
        Assert.AreEqual("Next", Retrieve(Split, POP3Connector.POP3Connector.StreamType.FileStream).Subject)
    End Sub
End Class
