Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' The song-selection window (點歌視窗). lstMenu lists menu(1) to menu(menuItem) from Main, and
''' lstFilename is the play queue: each item keeps the song's fields in its Tag.
''' </summary>
Public Class Form1
    ''' <summary>The mpv process that plays into frmPlayer.playPanel, or Nothing.</summary>
    Dim player As Process

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartAPP()
        loadMenu("main")
        listMenu()
        ' The config program writes the check box as "True" or "False".
        Me.TopMost = (topmostSetting = "True")
        Me.Location = screenOf(mainScreen).WorkingArea.Location
        Dim play As Rectangle = screenOf(playScreen).Bounds
        frmPlayer.Bounds = play
        frmPlayer.Show()
        frmPlayer.fadein()
        frmMarkee.Show(frmPlayer)
        frmMarkee.SetBounds(play.Left, play.Bottom - frmMarkee.Height, play.Width, frmMarkee.Height)
        osdLogo.Show(frmPlayer)
        osdLogo.Location = New Point(If(logoAtRight, play.Right - osdLogo.Width, play.Left), play.Top)
    End Sub

    ''' <summary>A screen number past the screens present falls back to the primary screen.</summary>
    Private Function screenOf(n As Integer) As Screen
        If n >= 0 And n < Screen.AllScreens.Length Then Return Screen.AllScreens(n)
        Return Screen.PrimaryScreen
    End Function

    Public Sub listMenu()
        lstMenu.Items.Clear()
        For i As Integer = 1 To menuItem
            lstMenu.Items.Add(Main.menu(i))
        Next
        If menuItem > 0 Then lstMenu.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keys of this window and of the play window: Up and Down move in the menu, Enter opens the
    ''' chosen entry and Escape goes back one level, never above main.
    ''' </summary>
    Public Sub keyCheck(key As Keys)
        Select Case key
            Case Keys.Up
                If lstMenu.SelectedIndex > 0 Then lstMenu.SelectedIndex -= 1
            Case Keys.Down
                If lstMenu.SelectedIndex < lstMenu.Items.Count - 1 Then lstMenu.SelectedIndex += 1
            Case Keys.Enter
                If lstMenu.SelectedIndex < 0 Then Return
                loadMenu(menuFunction(lstMenu.SelectedIndex + 1))
                If needListMenu Then listMenu()
            Case Keys.Escape
                lastMenuPos = Math.Max(1, lastMenuPos - 1)
                isBackMenu = True
                loadMenu(lastMenu(lastMenuPos))
                isBackMenu = False
                listMenu()
        End Select
    End Sub

    Private Sub lstMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles lstMenu.KeyDown
        keyCheck(e.KeyCode)
        e.Handled = True
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            searchText = txtSearch.Text
            SearchSong(searchText)
            listMenu()
            doLostFocus()
        End If
    End Sub

    ''' <summary>Hands keyboard focus back from the search box to the menu list.</summary>
    Public Sub doLostFocus()
        lstMenu.Focus()
    End Sub

    ''' <summary>
    ''' func is "song", Title, Path, FileName, Channel, SingerList, ID, Sex and SingerID, separated
    ''' by tabs. The song plays at once when nothing is playing.
    ''' </summary>
    Public Sub addQue(func As String)
        Dim f() As String = func.Split(vbTab)
        lstFilename.Items.Add(New ListViewItem(f(1) & "　" & f(5)) With {.Tag = f})
        If Not isPlaying Then playNext()
    End Sub

    ''' <summary>
    ''' Plays the first queued song or, with the queue empty and auto-play on, a song of
    ''' autoPlaySQL. With nothing left, playing stops and the logo fades out.
    ''' </summary>
    Public Sub playNext()
        stopPlayer()
        Dim title As String = "", songPath As String = "", fileName As String = "", id As String = ""
        If lstFilename.Items.Count > 0 Then
            Dim f() As String = lstFilename.Items(0).Tag
            lstFilename.Items.RemoveAt(0)
            title = f(1) : songPath = f(2) : fileName = f(3) : id = f(6)
        ElseIf autoPlayMode Then
            Dim dtr As OleDbDataReader = New OleDbCommand(autoPlaySQL, conn).ExecuteReader
            If dtr.Read Then
                title = dtr("Title").ToString : songPath = dtr("Path").ToString : fileName = dtr("FileName").ToString : id = dtr("ID").ToString
            End If
            dtr.Close()
        End If
        If id = "" Then
            isPlaying = False
            frmMarkee.nowPlayTitle = ""
            osdLogo.FadeOut()
            Return
        End If
        ' A drive letter in the stored path gives way to songFixPath. mpv draws into the play panel,
        ' with a software renderer where there is no GPU, and leaves its keys and mouse to frmPlayer.
        If Mid(songPath, 2, 1) = ":" Then songPath = songFixPath & Mid(songPath, 2)
        player = New Process()
        player.StartInfo = New ProcessStartInfo("mpv", String.Format("--wid={0} --gpu-sw --input-vo-keyboard=no --input-cursor=no ""{1}""", frmPlayer.playPanel.Handle, Path.Combine(songPath, fileName))) With {.UseShellExecute = False}
        player.EnableRaisingEvents = True
        AddHandler player.Exited, AddressOf player_Exited
        player.Start()
        updatePlayCount(id)
        songTitle = title
        isPlaying = True
        frmMarkee.nowPlayTitle = title
        osdLogo.FadeIn()
    End Sub

    Private Sub player_Exited(sender As Object, e As EventArgs)
        BeginInvoke(New MethodInvoker(AddressOf playNext))
    End Sub

    ''' <summary>Ends mpv without playing on.</summary>
    Private Sub stopPlayer()
        If player Is Nothing Then Return
        RemoveHandler player.Exited, AddressOf player_Exited
        If Not player.HasExited Then player.Kill()
        player = Nothing
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        stopPlayer()
        dbClose()
    End Sub
End Class
