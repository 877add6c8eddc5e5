''' <summary>
''' Scrolls a banner label from right to left on a timer. Once the label has fully passed the left
''' edge, it restarts at the right edge with a random palette colour and new text, alternating
''' between the public now-playing title and the welcome line. Load fills the palette and makes the
''' grey background see-through, so only the text shows.
''' </summary>
Public Class frmMarkee
    ''' <summary>
    ''' Pixels the label moves per timer tick; larger values scroll faster.
    ''' </summary>
    Private speed As Integer = 5
    '開啟KTV邊緣的Markee功能，在背景下顯示目前播出的歌曲名稱
    '如果不希望顯示Markee，只需要關閉隱藏本表單，而不需要關閉此表單
    Public nowPlayTitle As String = ""
    Public ktvMarkee As String = "歡迎使用JetKTV 2025 卡拉OK系統，與你共度美好時光。"
    Public nextTitle As String = ""
    Dim markeeColor(10) As Color

    ''' <summary>
    ''' Adding the tool-window style keeps the form off the taskbar and out of the Alt+Tab list.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_TOOLWINDOW = &H80
            cp.ExStyle = cp.ExStyle Or &H80
            Return cp
        End Get
    End Property


    Private Sub frmMarkee_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        labMarkee.Left = Me.Width
        ' Rnd returns a value in [0, 1), so c ranges from 1 to 10; e.g. Rnd 0.37 gives Int(3.7)+1
        ' = 4.
        Dim c As Integer = Int(10 * Rnd()) + 1
        labMarkee.ForeColor = markeeColor(c)
    End Sub


    Private Sub timerMarkee_Tick(sender As Object, e As EventArgs) Handles timerMarkee.Tick
        labMarkee.Left -= speed
        ' Restarts only after the label's right edge has passed the form's left edge; e.g. a
        ' 600-pixel label restarts once Left drops below -600.
        If labMarkee.Left < -labMarkee.Width Then
            labMarkee.Left = Me.Width
            Dim c As Integer = Int(10 * Rnd()) + 1
            labMarkee.ForeColor = markeeColor(c)
            ' With no title the welcome text shows; otherwise each pass swaps between the title
            ' and the welcome text.
            If nowPlayTitle <> "" Then
                If labMarkee.Text = nowPlayTitle Then
                    labMarkee.Text = ktvMarkee
                Else
                    labMarkee.Text = nowPlayTitle
                End If
            Else
                labMarkee.Text = ktvMarkee
            End If

        End If
    End Sub

    Private Sub frmMarkee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = Color.Gray
        Me.TransparencyKey = Color.Gray

        labMarkee.Text = ktvMarkee
        labMarkee.Font = New Font(labMarkee.Font.FontFamily, 40 * screenScale, FontStyle.Bold)

        markeeColor(0) = ColorTranslator.FromHtml("#B80D48")
        markeeColor(1) = ColorTranslator.FromHtml("#F29724")
        markeeColor(2) = ColorTranslator.FromHtml("#2B6A6C")
        markeeColor(3) = ColorTranslator.FromHtml("#CD557F")
        markeeColor(4) = ColorTranslator.FromHtml("#40797A")
        markeeColor(5) = ColorTranslator.FromHtml("#D1CB9F")
        markeeColor(6) = ColorTranslator.FromHtml("#5E8F8C")
        markeeColor(7) = ColorTranslator.FromHtml("#73EBEC")
        markeeColor(8) = ColorTranslator.FromHtml("#FFFF80")
        markeeColor(9) = ColorTranslator.FromHtml("#C0DF68")
        markeeColor(10) = ColorTranslator.FromHtml("#C69EB8")

    End Sub
End Class
