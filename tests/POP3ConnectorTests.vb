Imports POP3Connector

<TestFixture()> _
Public Class POP3ConnectorTests
    Private Nzb As Byte() = TestFiles.NzbFile(3)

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
        Dim Other As POP3MessageListItem = Items.Find(Function(Item) Item.Size = TestFiles.PlainMail("Something else").Length)
        Assert.AreEqual("Something else", Connector.GetMessage(Other.MessageId, POP3Connector.POP3Connector.StreamType.InMemoryStream).Subject)

        For Each Kind As POP3Connector.POP3Connector.StreamType In {POP3Connector.POP3Connector.StreamType.InMemoryStream, POP3Connector.POP3Connector.StreamType.FileStream}
            Dim Mail As POP3Email = Connector.GetMessage(Request.MessageId, Kind)
            Assert.AreEqual("MELDETRA:NZB", Mail.Subject)
            Assert.AreEqual("Requester <requester@example.org>", Mail.From)
            Assert.AreEqual("meldetra@example.org", Mail.To)
            Assert.AreEqual("Please fetch this.", CType(Mail.Messages(0), POP3Message).Content)
            Assert.AreEqual("test.nzb", Mail.POP3Attachments(0).Name)
            Assert.AreEqual(Nzb, File.ReadAllBytes(Mail.POP3Attachments(0).Filename))
        Next

        Connector.Delete(Request.MessageId)
        Connector.Close()
        Assert.AreEqual(1, TestFiles.MailCount(1))
    End Sub

    <Test()> _
    Public Sub ConnectFailsOnWrongPasswordOrUnknownServer()
        Assert.IsFalse(New POP3Connector.POP3Connector("127.0.0.1", 110).Connect("meldetra", "wrong", True))
        Assert.IsFalse(New POP3Connector.POP3Connector("no-such-host.invalid", 110).Connect("meldetra", "secret", True))
        Assert.IsTrue(New POP3Connector.POP3Connector("127.0.0.1", 110).Connect("meldetra", "secret", True))
    End Sub

    <Test()> _
    Public Sub DecodesPartsAndAlternatives()
        TestFiles.ClearMailbox()
        TestFiles.AddMail("Subject: Parts" & vbCrLf & "Content-Type: multipart/alternative; boundary=b1" & vbCrLf & vbCrLf &
            "--b1" & vbCrLf & "Content-Type: text/plain; charset=us-ascii" & vbCrLf & "Content-Transfer-Encoding: quoted-printable" & vbCrLf & vbCrLf &
            "a=3Db and a long=" & vbCrLf & " line" & vbCrLf & "--b1" & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf & vbCrLf &
            Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("<p>Hi</p>")) & vbCrLf & "--b1--" & vbCrLf)
        Dim Connector As New POP3Connector.POP3Connector("127.0.0.1", 110)
        Connector.Connect("meldetra", "secret", False)
        Dim Mail As POP3Email = Connector.GetMessage(1, POP3Connector.POP3Connector.StreamType.InMemoryStream)
        Connector.Close()
        Assert.AreEqual("a=b and a long line", CType(Mail.Messages(0), POP3Message).Content)
        Assert.AreEqual("text/html", CType(Mail.Messages(1), POP3Message).ContentType)
        Assert.AreEqual("<p>Hi</p>", CType(Mail.Messages(1), POP3Message).Content)
        Assert.AreEqual(0, Mail.POP3Attachments.Count)
    End Sub
End Class
