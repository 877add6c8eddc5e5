Imports System.Data.OleDb
Imports JetKTV2025

''' <summary>The player, driven through its song-selection window as the program joins it.</summary>
Public Class PlayerTests

    ''' <summary>The program's default instance of a form, My.Forms.T, through which its code joins the forms.</summary>
    Private Shared Function DefaultForm(Of T)() As T
        ' MyProject is the class behind VB's My namespace; it is not public, hence the lookup by
        ' name.
        Dim project As Type = GetType(Form1).Assembly.GetType("JetKTV2025.My.MyProject")
        ' Forms is a non-public shared property, so the flags must name both Static and NonPublic.
        Dim forms As Object = project.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        ' Reading My.Forms.T returns the instance that the program's code means by a bare form
        ' name, as in Form1's frmPlayer.Show(). It creates a new one when there is none or the old
        ' one was disposed.
        Return forms.GetType().GetProperty(GetType(T).Name).GetValue(forms)
    End Function

    ''' <summary>
    ''' The tests drive this instance rather than a New Form1, so the frmPlayer, frmMarkee and
    ''' osdLogo they check are the ones this window set up.
    ''' </summary>
    Private Shared ReadOnly Property Selection As Form1
        Get
            Return DefaultForm(Of Form1)()
        End Get
    End Property

    ''' <summary>
    ''' Adds singers and songs to song.mdb, all songs playing song.y4m, a clip of half a second
    ''' (YUV4MPEG2, which mpv plays), then opens the song-selection window.
    ''' </summary>
    Private Shared Sub Open(Optional rankedSongs As Integer = 0)
        ' The header asks for 16×16 frames at 10 per second, progressive, 4:2:0. Each frame is
        ' FRAME, a line feed and 384 zero bytes: 256 for luma and 64 for each chroma plane. Five
        ' frames at 10 per second give the half second.
        File.WriteAllBytes("song.y4m", Text.Encoding.ASCII.GetBytes("YUV4MPEG2 W16 H16 F10:1 Ip A1:1 C420jpeg" & vbLf).
            Concat(Enumerable.Repeat(Text.Encoding.ASCII.GetBytes("FRAME" & vbLf).Concat(New Byte(383) {}), 5).SelectMany(Function(b) b)).ToArray())
        ' The file is filled through its own connection before the window opens, and it is closed
        ' afterwards so the program's own connection can open it.
        Dim db As New OleDbConnection With {.ConnectionString = "Data Source=song.mdb"}
        db.Open()
        ' The female-singer menu lists 小美 and 美美, which carry 0 in the third column, and shows
        ' their last-column values 3 and 9 as 3劃 and 9劃. The doubled quote in O''Neil is SQL's
        ' escape for one quote.
        Dim sql As New List(Of String) From {
            "INSERT INTO Tbl_Singer VALUES (1, '小美', 0, 'ㄒㄇ', 3), (2, '阿明', 1, 'ㄚㄇ', 8), (3, '美美', 0, 'ㄇㄇ', 9)",
            "INSERT INTO Tbl_Song (Song_ID, Song_Title, Song_Type, Song_Word, Song_Singer, Song_SingerList, Song_Channel, Song_Path, Song_FileName) VALUES " &
            "('1', '月亮', 1, 2, 1, '小美', 1, ?, 'song.y4m'), ('2', '天空', 1, 2, 2, '阿明', 1, ?, 'song.y4m'), " &
            "('3', '海風', 2, 2, 2, '阿明', 1, ?, 'song.y4m'), ('4', '愛你一生', 1, 4, 1, '小美', 1, ?, 'song.y4m'), ('5', 'O''Neil', 5, 1, 3, '美美', 3, ?, 'song.y4m')"}
        ' Each ranked song gets its own ID from 101 up, the type of the 國語 songs, and a play count
        ' of 1.
        For i As Integer = 1 To rankedSongs
            sql.Add(String.Format("INSERT INTO Tbl_Song (Song_ID, Song_Title, Song_Type, Song_Word, Song_Singer, Song_Count, Song_Path, Song_FileName) VALUES ('{0}', '排行', 1, 2, 1, 1, ?, 'song.y4m')", 100 + i))
        Next
        For Each command As String In sql
            Dim cmd As New OleDbCommand(command, db)
            ' Parameters bind by position, so each ? gets one value: none for the singers, five
            ' for the songs and one for each ranked song. Every value is the working folder, where
            ' song.y4m was written.
            For Each mark As Char In command.Where(Function(c) c = "?"c)
                cmd.Parameters.AddWithValue("?", Environment.CurrentDirectory)
            Next
            cmd.ExecuteNonQuery()
        Next
        db.Close()
        ' Showing the window runs Form1_Load: StartAPP, the main menu, and the play window,
        ' marquee and logo.
        Selection.Show()
    End Sub

    ''' <summary>Runs a test, then closes the window as a user does, which stops mpv, and resets what a new start of the program would.</summary>
    Private Shared Sub RunPlayer(body As Action)
        Run(Sub()
                Try
                    body()
                Finally
                    ' Closing runs Form1_FormClosing, which kills mpv if it is still running and
                    ' calls dbClose, even when the body failed.
                    Selection.Close()
                    ' These module fields outlive the window. A leftover isPlaying of True would
                    ' make the next test's first addQue queue its song without playing it.
                    autoPlayMode = False
                    isPlaying = False
                End Try
            End Sub)
    End Sub

    ''' <summary>A key pressed in a control of form, handled by the form's handler of that name.</summary>
    Private Shared Sub Press(form As Form, handler As String, key As Keys)
        ' Form1's key handlers read only e, so Nothing is passed as the sender; a KeyEventArgs
        ' built from a bare key gives that key as its KeyCode.
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {Nothing, New KeyEventArgs(key)})
    End Sub

    Private Shared Function Listed() As String()
        ' Menu entries are tab-separated with the label last. Stray tabs at either end are trimmed
        ' first so the last field is never empty; for example, 3劃, a tab, then 小美 gives 小美.
        Return Selection.lstMenu.Items.Cast(Of String).Select(Function(m) m.Trim(vbTab(0)).Split(vbTab(0)).Last()).ToArray()
    End Function

    ''' <summary>Moves the menu to the entry with this label and opens it, as Down and Enter do.</summary>
    Private Shared Sub Choose(label As String)
        ' The search starts from the top each time. The label must be listed, because the loop
        ' only ends on a match.
        Selection.lstMenu.SelectedIndex = 0
        While Listed()(Selection.lstMenu.SelectedIndex) <> label
            Selection.keyCheck(Keys.Down)
        End While
        ' Enter opens menuFunction at the index plus 1, because the menu arrays count from 1.
        Selection.keyCheck(Keys.Enter)
    End Sub

    <Fact>
    Public Sub StartShowsTheMainMenuAndThePlayScreen()
        RunPlayer(Sub()
                Open()
                Assert.Equal({"語　系　點　歌", "歌　手　點　歌", "排　行　點　歌", "新　進　歌　曲", "自　播　專　區", "點　播　記　錄"}, Listed())
                Assert.True(DefaultForm(Of frmPlayer)().Visible)
                ' screenOf gives the primary screen both for screen 0 and for any number past the
                ' screens present, so the play window takes the primary screen's bounds here.
                Assert.Equal(Screen.PrimaryScreen.Bounds, DefaultForm(Of frmPlayer)().Bounds)
                Assert.True(DefaultForm(Of frmMarkee)().Visible)
                ' With the logo at the right, osdLogo is placed at play.Right minus its width, so
                ' its right edge meets the screen's.
                Assert.Equal(Screen.PrimaryScreen.Bounds.Right, DefaultForm(Of osdLogo)().Right)
                Pump(Function() DefaultForm(Of frmPlayer)().Opacity >= 1)
            End Sub)
    End Sub

    <Fact>
    Public Sub AtAScreenScaleTheLogoOverlayHoldsTheWholeLogo()
        ' screenScale is a module field and outlives the test, so Finally puts it back to 1
        ' whatever the outcome.
        JetKTV2025.Main.screenScale = 1.5D
        Try
            RunPlayer(Sub()
                    Open()
                    Dim logo As osdLogo = DefaultForm(Of osdLogo)()
                    Assert.Equal(logo.logoJetKTV.Size, logo.Size)
                    Assert.Equal(Screen.PrimaryScreen.Bounds.Right, logo.Right)
                End Sub)
        Finally
            JetKTV2025.Main.screenScale = 1
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheDatabaseTheErrorShowsAndTheMenuStill()
        RunPlayer(Sub()
                File.Delete("song.mdb")
                ' With song.mdb gone, showing the window raises a 錯誤 message, which is answered
                ' with OK; the menu still fills.
                Assert.Equal("錯誤", Answer(DialogResult.OK, Sub() Selection.Show()))
                Assert.Equal(6, Selection.lstMenu.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub LanguageThenWordCountListsSongsAndEscapeGoesBack()
        RunPlayer(Sub()
                Open()
                Choose("語　系　點　歌")
                Choose("國　語")
                ' 國語 opens the word-count groups: ten entries, ending with 十字部以上.
                Assert.Equal(10, Listed().Length)
                Choose("二字部")
                ' 二字部 holds the two-character type 1 songs, 天空 and 月亮; 海風 is type 2.
                Assert.Equal({"天空", "月亮"}, Listed())
                Selection.keyCheck(Keys.Escape)
                Assert.Equal("十字部以上", Listed().Last())
                Selection.keyCheck(Keys.Escape)
                Selection.keyCheck(Keys.Escape)
                ' Extra Escapes never go above main, because keyCheck keeps lastMenuPos at 1 or
                ' more.
                Selection.keyCheck(Keys.Escape)
                Assert.Equal("語　系　點　歌", Listed().First())
            End Sub)
    End Sub

    <Fact>
    Public Sub SingersOfASexAreListedByStrokesThenTheirSongs()
        RunPlayer(Sub()
                Open()
                Choose("歌　手　點　歌")
                Choose("女　歌　手")
                ' The female list holds the two singers with 0 in the third column, ordered by
                ' strokes; the first tab field of each entry is the stroke count.
                Assert.Equal({"3劃", "9劃"}, Selection.lstMenu.Items.Cast(Of String).Select(Function(m) m.Split(vbTab(0))(0)))
                Choose("小美")
                Assert.Equal({"月亮", "愛你一生"}, Listed())
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchFindsTitlesAndSingersEvenWithAQuote()
        RunPlayer(Sub()
                Open()
                Selection.txtSearch.Text = "阿明"
                ' Enter in the search box stores the text in searchText, runs SearchSong and
                ' relists the menu.
                Press(Selection, "txtSearch_KeyDown", Keys.Enter)
                Assert.Equal({"天空", "海風"}, Listed())
                Assert.Equal("阿明", searchText)
                ' The quote in O'Neil still finds its one song.
                SearchSong("O'Neil")
                Assert.Equal(1, menuItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub AChosenSongPlaysIsCountedAndTheQueuedOneFollows()
        RunPlayer(Sub()
                Open()
                Choose("語　系　點　歌")
                Choose("台　語")
                Choose("二字部")
                Choose("海風")
                ' The first choice plays at once: addQue adds 海風 and playNext takes it straight
                ' off the queue. The second arrives while the first is playing and stays queued,
                ' hence one item.
                Choose("海風")
                Assert.True(isPlaying)
                Assert.Equal("海風", DefaultForm(Of frmMarkee)().nowPlayTitle)
                Assert.Equal(1, Selection.lstFilename.Items.Count)
                ' When the half-second clip ends, Exited posts playNext, which starts the queued
                ' 海風.
                Pump(Function() Selection.lstFilename.Items.Count = 0)
                ' When that one ends, the queue is empty and auto-play is off, so playNext finds
                ' no ID and stops.
                Pump(Function() Not isPlaying)
                Assert.Equal("", DefaultForm(Of frmMarkee)().nowPlayTitle)
                ' Each of the two plays ran updatePlayCount.
                Assert.Equal(2L, Value(conn, "SELECT Song_Count AS v FROM Tbl_Song WHERE Song_ID = '3'"))
                ' Both the history menu and ranking_2 put 海風 first.
                loadMenu("history")
                Assert.Equal("海風", Main.menu(1).Split(vbTab(0)).Last())
                loadMenu("ranking_2")
                Assert.Equal("海風", Main.menu(1).Split(vbTab(0)).Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoPlayPlaysOnAndRandomAddQueuesTenAtMostAndEscapeGoesToMain()
        RunPlayer(Sub()
                ' Twelve ranked songs leave more than ten to choose from.
                Open(rankedSongs:=12)
                Dim played = Function() CInt(Value(conn, "SELECT SUM(Song_Count) AS v FROM Tbl_Song"))
                Choose("自　播　專　區")
                Choose("全部國語自播")
                ' With auto-play on and the queue empty, playNext draws a song from autoPlaySQL at
                ' once.
                Assert.True(autoPlayMode And isPlaying)
                Choose("全部台語自播")
                Dim count As Integer = played()
                ' Choosing an entry is no menu level: Escape goes back to main and runs no entry again.
                Selection.keyCheck(Keys.Escape)
                Assert.Equal("語　系　點　歌", Listed().First())
                Assert.Equal(count, played())
                Choose("自　播　專　區")
                Choose("國語排行隨機點歌")
                Choose("國語排行隨機點歌")
                Selection.keyCheck(Keys.Escape)
                Assert.Equal("語　系　點　歌", Listed().First())
                ' Each random add queues ten songs while one is playing, so two adds give 20.
                Assert.Equal(20, Selection.lstFilename.Items.Count)
                ' Tag(6) is the ID in the field layout that addQue takes, and every queued song
                ' has a play count above zero.
                Assert.All(Selection.lstFilename.Items.Cast(Of ListViewItem), Sub(i) Assert.True(CInt(Value(conn, "SELECT Song_Count AS v FROM Tbl_Song WHERE Song_ID = '" & i.Tag(6) & "'")) > 0))
                Selection.lstFilename.Items.Clear()
                count = played()
                ' With the queue cleared and auto-play still on, the next clip's end makes
                ' playNext draw from autoPlaySQL, which raises the total.
                Pump(Function() played() > count)
                Assert.True(isPlaying)
            End Sub)
    End Sub

    <Fact>
    Public Sub PlayWindowKeysReachTheMenuUnlessRemoterIsOn()
        RunPlayer(Sub()
                Open()
                ' The play window passes Down on to the menu, moving it from index 0 to 1.
                Press(DefaultForm(Of frmPlayer)(), "frmPlayer_KeyDown", Keys.Down)
                Assert.Equal(1, Selection.lstMenu.SelectedIndex)
                remoter = True
                Press(DefaultForm(Of frmPlayer)(), "frmPlayer_KeyDown", Keys.Down)
                ' remoter is turned off before the assertion so that a failure cannot leave it on
                ' for later tests.
                remoter = False
                Assert.Equal(1, Selection.lstMenu.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheMarqueeAlternatesThePlayingTitleWithTheWelcome()
        RunPlayer(Sub()
                Open()
                Dim markee As frmMarkee = DefaultForm(Of frmMarkee)()
                markee.nowPlayTitle = "月亮"
                Dim pass = Sub(text As String)
                               ' pass puts the label just past the left edge, then waits for its
                               ' text to change as a new run begins.
                               markee.labMarkee.Left = -markee.labMarkee.Width
                               Pump(Function() markee.labMarkee.Text = text)
                           End Sub
                pass("月亮")
                ' A new run starts with the label at the marquee's right edge.
                Assert.Equal(markee.Width, markee.labMarkee.Left)
                pass(markee.ktvMarkee)
                pass("月亮")
                ' With the title gone the welcome text comes back.
                markee.nowPlayTitle = ""
                pass(markee.ktvMarkee)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingStopsPlaybackAndTheDatabase()
        RunPlayer(Sub()
                Open()
                Choose("新　進　歌　曲")
                Choose("新進國語歌曲")
                Choose("月亮")
                ' Closing runs FormClosing, which calls stopPlayer and then dbClose.
                Selection.Close()
                Assert.False(isDBOpen)
                ' mpv is told to end; it is gone a moment later.
                Pump(Function() Diagnostics.Process.GetProcessesByName("mpv").Length = 0)
            End Sub)
    End Sub
End Class
