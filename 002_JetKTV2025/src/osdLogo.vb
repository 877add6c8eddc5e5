' Shows a logo in a small form scaled by Main.screenScale that fades between hidden and half
' opacity, plus a label that paints only its text. FadeIn and FadeOut share the inFade flag, so
' only one fade runs at a time.
Imports System.Windows.Forms

Public Class osdLogo
    Private inFade As Boolean = False
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H80 is the Win32 WS_EX_TOOLWINDOW extended style, which keeps the form off the
            ' taskbar and Alt+Tab list.
            cp.ExStyle = cp.ExStyle Or &H80
            Return cp
        End Get
    End Property


    Private Sub osdLogo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        logoJetKTV.Left = 0
        logoJetKTV.Top = 0
        ' The form takes the logo's size with the scale applied, as the logo gets below, so the
        ' whole logo shows.
        Me.Width = Main.screenScale * logoJetKTV.Width
        Me.Height = Main.screenScale * logoJetKTV.Height

        ' The logo is scaled only after the form has taken its size from the unscaled logo; in the
        ' other order the scale would be applied twice.
        logoJetKTV.Height = Main.screenScale * logoJetKTV.Height
        logoJetKTV.Width = Main.screenScale * logoJetKTV.Width
    End Sub

    Public Sub FadeIn()
        ' While a fade runs, further calls are dropped, not queued.
        If Not inFade Then
            inFade = True
            Me.Opacity = 0

            Dim timer As New Windows.Forms.Timer()
            timer.Interval = 50
            AddHandler timer.Tick, Sub(s, e)
                                       ' Steps of 0.05 every 50 ms reach 0.5 in about ten ticks,
                                       ' roughly half a second.
                                       If Me.Opacity < 0.5 Then
                                           Me.Opacity += 0.05
                                       Else
                                           timer.Stop()
                                           timer.Dispose()
                                           inFade = False
                                       End If
                                   End Sub
            timer.Start()
        End If
    End Sub

    Public Sub FadeOut()
        If Not inFade Then
            inFade = True

            Dim timer As New Windows.Forms.Timer()
            timer.Interval = 50
            AddHandler timer.Tick, Sub(s, e)
                                       ' Fades from whatever opacity the form has now, so from 0.5
                                       ' it takes about ten ticks.
                                       If Me.Opacity > 0 Then
                                           Me.Opacity -= 0.05
                                       Else
                                           timer.Stop()
                                           timer.Dispose()
                                           inFade = False
                                       End If
                                   End Sub
            timer.Start()
        End If
    End Sub
End Class

Public Class TransparentLabel
    Inherits Label

    Public Sub New()
        ' SupportsTransparentBackColor must be set before BackColor can be Color.Transparent.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.Transparent
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Using bshFont As New SolidBrush(ForeColor)
            ' The text is drawn at the top-left corner.
            e.Graphics.DrawString(Me.Text, Font, bshFont, 0, 0)
        End Using
    End Sub

    ''' <summary>
    ''' Left empty so nothing is painted behind the text.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
    End Sub
End Class
