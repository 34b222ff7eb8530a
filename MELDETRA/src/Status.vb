Namespace Status
    ''' <summary>
    ''' A counter of files shown on one of frmMain's labels: Text shows a value on the label, Count
    ''' reads it back as a number and Clear returns it to 0.
    ''' </summary>
    Public MustInherit Class StatusCounter
        ''' <summary>
        ''' Each subclass returns one label of frmMain, reached through the form's default instance,
        ''' and the counter keeps no value of its own: the label's text is its only state.
        ''' </summary>
        Protected MustOverride ReadOnly Property CounterLabel() As Label

        Public Property Text() As String
            Get
                Return CounterLabel.Text
            End Get
            Set(ByVal value As String)
                CounterLabel.Text = value
            End Set
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                ' Val reads the leading number of the text, so "3" gives 3, and an empty or
                ' non-numeric text gives 0; CInt then turns that Double into an Integer.
                Return CInt(Val(CounterLabel.Text))
            End Get
        End Property

        Public Sub Clear()
            ' Writes "0" so Count reads 0 afterwards.
            CounterLabel.Text = "0"
        End Sub
    End Class

    Public Class OkStatus
        Inherits StatusCounter
        Protected Overrides ReadOnly Property CounterLabel() As Label
            Get
                Return frmMain.lblOk
            End Get
        End Property
    End Class

    Public Class DamageStatus
        Inherits StatusCounter
        Protected Overrides ReadOnly Property CounterLabel() As Label
            Get
                Return frmMain.lblDamaged
            End Get
        End Property
    End Class

    Public Class MissingStatus
        Inherits StatusCounter
        Protected Overrides ReadOnly Property CounterLabel() As Label
            Get
                Return frmMain.lblMissing
            End Get
        End Property
    End Class

    Public Class TotalStatus
        Inherits StatusCounter
        Protected Overrides ReadOnly Property CounterLabel() As Label
            Get
                Return frmMain.lblTotal
            End Get
        End Property
    End Class
End Namespace
