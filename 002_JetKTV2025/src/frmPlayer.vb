''' <summary>
''' Hosts playPanel, which always fills the form, plus a fade-in helper that ramps opacity up from
''' zero. Double-clicking the panel raises Form1 when mainScreen equals playScreen. Key presses go
''' to Form1.keyCheck unless remoter is set.
''' </summary>
Public Class frmPlayer
    Private speed As Integer = 5

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_TOOLWINDOW = &H80
            cp.ExStyle = cp.ExStyle Or &H80
            Return cp
        End Get
    End Property


    Private Sub frmPlayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        playPanel.Top = 0
        playPanel.Left = 0
    End Sub

    Private Sub frmPlayer_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the panel covering the whole form after every resize, while Load pins it to the
        ' top-left corner.
        playPanel.Width = Me.Width
        playPanel.Height = Me.Height
    End Sub

    Private Sub timerMarkee_Tick(sender As Object, e As EventArgs) Handles timerMarkee.Tick

    End Sub

    Public Sub fadein()

        Me.Opacity = 0
        ' Each call makes its own timer. Every 50 ms tick adds 0.05 until opacity reaches 1, about
        ' 20 ticks or one second, then the timer stops and disposes itself.
        Dim tmr As New Timer
        tmr.Interval = 50
        AddHandler tmr.Tick,
                  Sub(s As Object, e As EventArgs)
                      If Me.Opacity < 1 Then
                          Me.Opacity += 0.05
                      Else
                          tmr.Stop()
                          tmr.Dispose()
                      End If
                  End Sub
        tmr.Start()
    End Sub

    Private Sub playPanel_DoubleClick(sender As Object, e As EventArgs) Handles playPanel.DoubleClick
        If mainScreen = playScreen Then
            ' Mono's Focus does not raise a window; BringToFront does.
            Form1.BringToFront()
            Form1.Focus()
        End If

    End Sub

    Private Sub frmPlayer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Not remoter Then Form1.keyCheck(e.KeyCode)

    End Sub
End Class
