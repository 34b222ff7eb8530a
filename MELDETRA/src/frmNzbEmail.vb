Imports POP3Connector
Imports System.IO
Imports Microsoft.Win32.Registry
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Web

Public Class frmNzbEmail


    ''' <summary>
    ''' The POP3 session opened by CheckMailForNzb and used again by ProcessMessages to fetch and
    ''' delete messages, so it has to stay connected between those two steps.
    ''' </summary>
    Private objPOP3 As POP3Connector.POP3Connector
    ''' <summary>
    ''' One instance serves all attachments of a check: LoadNzb refills it for each file, and its
    ''' Subject, Poster, PostDate and Count are read right after loading.
    ''' </summary>
    Private NzbClass As NzbClass
    ''' <summary>
    ''' The NZB attachments of the current message, filled by DisplayMessage and emptied by Execute
    ''' once they are opened.
    ''' </summary>
    Private AttachementCollection As Collection

    Private Sub lsvMessages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvMessages.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Lists the messages whose subject is exactly "MELDETRA:NZB", then shows the form and
    ''' processes them, or closes the form when none matched; the match is case-sensitive, so
    ''' "meldetra:nzb" is skipped.
    ''' </summary>
    Sub CheckMailForNzb()
        Try

            Dim objPOP3Item As POP3MessageListItem
            Dim objSMTP As New SMTP
            Dim lvMessage As ListViewItem
            Dim objPOP3Email As POP3Email

            NzbClass = New NzbClass
            AttachementCollection = New Collection

            objPOP3 = New POP3Connector.POP3Connector
            objPOP3 = New POP3Connector.POP3Connector(My.Settings.POP3Server, 110)
            If objPOP3.Connect(My.Settings.POP3UserName, My.Settings.POP3PassWord, False) Then
                For Each objPOP3Item In objPOP3.List()
                    ' Each message is downloaded in full just to read its subject.
                    objPOP3Email = objPOP3.GetMessage(objPOP3Item.MessageId, POP3Connector.POP3Connector.StreamType.InMemoryStream)
                    If String.Compare(objPOP3Email.Subject, "MELDETRA:NZB") = 0 Then
                        ' The item text keeps the message number, which ProcessMessages converts
                        ' back to fetch and delete the same message.
                        lvMessage = New ListViewItem(objPOP3Item.MessageId)
                        lvMessage.SubItems.Add(objPOP3Email.Subject)
                        lvMessage.SubItems.Add(objPOP3Email.From)
                        lvMessage.SubItems.Add(objPOP3Item.Size)
                        lsvMessages.Items.Add(lvMessage)
                    End If
                Next
            End If
            ' Processing starts only after all matches are listed, while the session is still
            ' open.
            If lsvMessages.Items.Count <> 0 Then
                Me.Show()
                ProcessMessages(objSMTP)
            Else
                Me.Close()
            End If

        Catch MyException As Exception
            MsgBox(MyException.Message, MsgBoxStyle.Critical)
        Finally
            ' The session ends also after an error, so the server is not left connected.
            objPOP3.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Handles only attachments whose extension is .nzb, compared without case, so "list.NZB"
    ''' counts. Each one is loaded into NzbClass, shown as a row with its icon, collected for
    ''' Execute and described in strBody. The parameters carry the same names as the fields they
    ''' receive.
    ''' </summary>
    Private Sub DisplayMessage(ByVal vobjPOP3Email As POP3Email, ByVal AttachementCollection As Collection, ByVal NzbClass As NzbClass, ByVal SMTP As SMTP)
        Dim Attachement As Attachement
        Dim strBody As String
        Dim objFileInfo As IO.FileInfo
        Dim objFileIcon As System.Drawing.Icon
        Dim count As Integer = 0
        Dim lvitem As ListViewItem
        Dim subSHFI As IntPtr
        Dim shfi As IconLib.SHFILEINFO

        colImages.Images.Clear()
        ' A failing attachment ends the message: the caller shows the error and keeps the message
        ' on the server.
        For Each objPOP3Attachment As POP3Attachment In vobjPOP3Email.POP3Attachments
            Attachement = New Attachement
            Attachement.Name = objPOP3Attachment.Name
            Attachement.FileReference = objPOP3Attachment.Filename
            objFileInfo = My.Computer.FileSystem.GetFileInfo(Attachement.FileReference)

            If String.Compare(objFileInfo.Extension, ".nzb", True) = 0 Then
                'Loading the nzbclass so it contains all information

                NzbClass.LoadNzb(Attachement.FileReference)
                AttachementCollection.Add(Attachement, Nothing, Nothing, Nothing)

                ' The icon handle that SHGetFileInfo returns in shfi.hIcon is wrapped by
                ' Icon.FromHandle below.
                subSHFI = IconLib.SHGetFileInfo(objPOP3Attachment.Filename, _
                                                0, _
                                                shfi, _
                                                System.Runtime.InteropServices.Marshal.SizeOf(shfi), _
                                                256)
                objFileIcon = Icon.FromHandle(shfi.hIcon)
                colImages.Images.Add(objFileIcon)

                ' Index of the icon just added. colImages is cleared for each message, so the
                ' second NZB file of a message gets image 1.
                count = colImages.Images.Count - 1
                lvitem = New ListViewItem(NzbClass.Subject, count)
                lvitem.SubItems.Add(objPOP3Attachment.Name)
                lvitem.SubItems.Add(NzbClass.Poster)
                lvitem.SubItems.Add(NzbClass.PostDate)
                lvitem.SubItems.Add(NzbClass.Count)
                lvitem.Tag = objPOP3Attachment.Filename
                lsvAttachements.Items.Add(lvitem)

                ' lets resize the name column, so it always fits...
                lsvAttachements.Columns.Item(1).Width = -1

                ' Each file adds its own paragraph, so a message with two NZB files sends one
                ' confirmation with two entries.
                strBody &= "Description: " & NzbClass.Subject & vbCrLf & "Name: '" & Attachement.Name & "' (Containing: " & NzbClass.Count & " files)" & vbCrLf & "File: '" & Attachement.FileReference & "'" & vbCrLf & vbCrLf
            End If
        Next

        ' One confirmation lists every NZB file of the message, then each is opened.
        If strBody <> "" Then
            SMTP.SendMail(vobjPOP3Email.From, vobjPOP3Email.To, "Action received: " & vobjPOP3Email.Subject, _
                          "Youre request has been received:" & vbCrLf & vbCrLf & _
                          "The following NZB files wil be processed:" & vbCrLf & vbCrLf & _
                          strBody)
            Execute()

            frmMain.ToolStripStatusLabel.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the collected files through ExecuteNzbFile in the order DisplayMessage added them.
    ''' </summary>
    Sub Execute()
        Dim Attachement As Attachement

        For Each Attachement In AttachementCollection
            ExecuteNzbFile(Attachement.FileReference)
        Next
        ' Opened once: the next message's files are collected anew.
        AttachementCollection.Clear()

    End Sub

    ''' <summary>
    ''' Each listed message is fetched again, handled, and only then deleted. If handling fails, the
    ''' loop stops, and that message and all later ones stay on the server.
    ''' </summary>
    Private Sub ProcessMessages(ByVal SMTP As SMTP)
        Try

            Dim objLvItem As ListViewItem
            Dim objPOP3Email As POP3Email

            For Each objLvItem In lsvMessages.Items
                ' For example, item text "3" becomes message number 3 again.
                objPOP3Email = objPOP3.GetMessage(Convert.ToInt32(objLvItem.Text), POP3Connector.POP3Connector.StreamType.InMemoryStream)
                DisplayMessage(objPOP3Email, AttachementCollection, NzbClass, SMTP)
                objPOP3.Delete(Convert.ToInt32(objLvItem.Text))
            Next
            ' Emptied after a full pass, so the next check starts with an empty list.
            lsvMessages.Items.Clear()


        Catch MyException As Exception
            MsgBox(MyException.Message, MsgBoxStyle.Critical)
            ' The message numbers hold for this session only, so none is kept for the next check.
            lsvMessages.Items.Clear()
        End Try
    End Sub
End Class
