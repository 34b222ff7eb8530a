Imports System.Net.Mail

''' <summary>
''' Sends mail through the SMTP server in the settings
''' </summary>
Public Class SMTP
    ''' <summary>
    ''' Answers a request: the mail goes to the sender of the request, from the address the request
    ''' was sent to.
    ''' </summary>
    Public Sub SendMail(ByVal RequestFrom As String, ByVal RequestTo As String, ByVal Subject As String, ByVal Body As String)
        Dim Client As New SmtpClient(My.Settings.SMTPServer)
        Client.Send(New MailMessage(RequestTo, RequestFrom, Subject, Body))
    End Sub
End Class
