''' <summary>
''' Counts down to a computer shutdown. On load, InitShutdown calls ShutDownComputer at once if the
''' DoNotAskShutdown setting is set; otherwise it shows the form and starts a one-second timer. Each
''' tick turns the ShutdownDelay setting into seconds, calls ShutDownComputer when the tick count
''' reaches that value, and shows the time left on the button. Cancel stops the timer and closes
''' this form and frmMain.
''' </summary>
Public Class frmShutdown
    ''' <summary>
    ''' Seconds passed since the timer started, one per tick, checked against TickerTimes on each
    ''' tick.
    ''' </summary>
    Dim iCurrentTicks As Integer
    Dim TickerTimes As Integer

    Private Sub btnShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutdown.Click
        ShutDownComputer()
    End Sub
    Private Function ConvertSecsToMinutes(ByVal Time As Integer) As String
        'Changes the seconds into Minutes:Seconds
        Dim Minutes As String
        Dim Seconds As String
        Dim ReturnString As String


        ' TimeSpan.Minutes is only the minutes part below one hour, so 125 seconds gives 2 here
        ' and 5 on the next line, which is then padded to "2:05".
        Minutes = System.TimeSpan.FromSeconds(Time).Minutes
        Seconds = System.TimeSpan.FromSeconds(Time).Seconds
        
        If Len(Seconds) < 2 Then
            Seconds = "0" & Seconds
        End If

        ReturnString = Minutes & ":" & Seconds

        Return ReturnString

    End Function

    Private Sub tmrShutdownTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrShutdownTimer.Tick
        'Shutdown computer after timer is done...
        Dim Shutdown As String
        Shutdown = My.Settings.ShutdownDelay

        ' A value that matches none of the cases leaves TickerTimes as it was, which is 0 before
        ' any case has matched.
        Select Case Shutdown
            Case "1 Min"
                TickerTimes = 60
            Case "2 Min"
                TickerTimes = 120
            Case "3 Min"
                TickerTimes = 180
            Case "4 Min"
                TickerTimes = 240
            Case "5 Min"
                TickerTimes = 300
        End Select


        If iCurrentTicks = TickerTimes Then
            ShutDownComputer()
        End If
        ' The count goes up after the check, so with "3 Min" the first tick shows 180 - 1 = 179
        ' seconds, written as "2:59".
        iCurrentTicks = iCurrentTicks + 1
        btnShutdown.Text = "Shutdown (" & ConvertSecsToMinutes(TickerTimes - iCurrentTicks) & " sec.)"



    End Sub

    Private Sub frmShutdown_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitShutdown()
    End Sub
    Public Sub InitShutdown()
        Dim NoPrompt As Boolean
        'Init
        NoPrompt = My.Settings.DoNotAskShutdown
        If NoPrompt = True Then
            ShutDownComputer()
        Else
            Me.Show()
            tmrShutdownTimer.Interval = 1000
            tmrShutdownTimer.Enabled = True
        End If
    End Sub

    Private Sub btnCancelShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelShutdown.Click
        tmrShutdownTimer.Enabled = False
        frmMain.Close()
        Me.Close()
    End Sub

    Private Sub chkDoNotPromptAgain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoNotPromptAgain.CheckedChanged
        My.Settings.DoNotAskShutdown = chkDoNotPromptAgain.Checked
    End Sub
End Class
