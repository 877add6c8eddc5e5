Imports System.Data.OleDb
Imports System.Drawing
Imports JetKTVConfig

''' <summary>The settings and song-database editor, driven through its own window.</summary>
Public Class ConfigTests

    ''' <summary>
    ''' Showing the window is what the tests count on to write config.ini and open Main.conn, as the
    ''' start test checks; the song-edit tab is made current because the import, listing and edit
    ''' tests work there.
    ''' </summary>
    Private Shared Function Open() As Form1
        Dim f As New Form1()
        f.Show()
        f.TabControl1.SelectedTab = f.tabSongEdit
        Return f
    End Function

    ''' <summary>Drops files on the drop area, as a user drags them from a file manager.</summary>
    Private Shared Sub Drop(f As Form1, ParamArray paths() As String)
        ' FileDrop data holds the paths as a string array, the form Windows gives for files
        ' dragged from a file manager.
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        ' The handler is private, so it is found by reflection; if it were renamed, GetMethod
        ' would return Nothing and every drop would fail at Invoke.
        Dim handler = GetType(Form1).GetMethod("dragArea_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The event comes from dragArea with no key state, at point 0,0, with Copy as both the
        ' allowed and the current effect.
        handler.Invoke(f, {f.dragArea, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    ''' <summary>
    ''' The songs are empty files, because only their names matter to the import. The names are read
    ''' as language_sex_singer_title, and the full path is returned so that a drop or a file dialog
    ''' gets an absolute name.
    ''' </summary>
    Private Shared Function SongFile(name As String) As String
        Directory.CreateDirectory("songs")
        File.WriteAllText(Path.Combine("songs", name), "")
        Return Path.GetFullPath(Path.Combine("songs", name))
    End Function

    ''' <summary>Imports three songs by two singers into song.mdb.</summary>
    Private Shared Function Imported() As Form1
        ' 小美 sings one song, 阿明 sings one, and the third is their duet, so two singer rows are
        ' expected.
        Dim f As Form1 = Open()
        SongFile("國語_女_小美_月亮.mp4")
        SongFile("台語_男_阿明_海風.mp4")
        SongFile("國語_女_小美&阿明_天空.mkv")
        ' The folder, not the single files, is dropped, so the import also has to scan a
        ' directory.
        Drop(f, Path.GetFullPath("songs"))
        f.btnAddtoDB.PerformClick()
        Return f
    End Function

    ''' <summary>After the import, lists the song with this title by search text and picks it.</summary>
    Private Shared Function Picked(title As String) As Form1
        ' The search text narrows the list to the one imported song with that title, so the first
        ' row is the song wanted.
        Dim f As Form1 = Imported()
        f.txtSearch.Text = title
        f.btnNewSong.PerformClick()
        f.dbView.Items(0).Selected = True
        Return f
    End Function

    ''' <summary>
    ''' Every query passed to Value names its result v. Counts come back as Long, as the 1L
    ''' comparisons below show, so CInt turns them into Integer for Assert.Equal.
    ''' </summary>
    Private Shared Function Count(sql As String) As Integer
        Return CInt(Value(Main.conn, "SELECT COUNT(*) AS v " & sql))
    End Function

    <Fact>
    Public Sub CountTextWordsCountsLetterRunsAndIdeographs()
        Assert.Equal(3, CountTextWords("Love 愛你 (MV)"))
        ' The digits split the letters into two runs and count as no word themselves.
        Assert.Equal(2, CountTextWords("ABC123DEF"))
    End Sub

    <Fact>
    Public Sub StartSeedsSettingsAndOpensTheDatabaseOnce()
        Run(Sub()
                Dim f As Form1 = Open()
                Dim ini As String = File.ReadAllText("config.ini")
                ' The first start writes default settings: playScreen=1, and the song database in
                ' the program's own folder.
                Assert.Contains("playScreen=1", ini)
                Assert.Contains("SongDB=.\", ini)
                Assert.Equal(Color.Green, f.labCheckSongDB.ForeColor)
                ' FieldCount is known without any row, so this counts the columns of a table that
                ' is still empty.
                Assert.Equal(15, New OleDbCommand("SELECT * FROM Tbl_Song", Main.conn).ExecuteReader().FieldCount)
                Assert.Equal(0, Count("FROM qty_SongNew"))
                ' A second window opens the upgraded file again, with both databases reopened.
                Dim again As Form1 = Open()
                ' Getting the same 15 after a second start shows that reopening an already
                ' upgraded file adds no columns.
                Assert.Equal(15, New OleDbCommand("SELECT * FROM Tbl_Song", Main.conn).ExecuteReader().FieldCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportAddsSongsAndEachSingerOnce()
        Run(Sub()
                Dim f As Form1 = Imported()
                Assert.Equal("加入 3 首歌成功", f.labStatus.Text)
                ' The duet adds no third singer, since both of its singers are the singers of the
                ' other two songs.
                Assert.Equal(2, Count("FROM Tbl_Singer"))
                Assert.Equal("ㄩㄌ", Value(Main.conn, "SELECT Song_Juyin AS v FROM Tbl_Song WHERE Song_Title = '月亮'"))
                ' Song_Type follows the language field: 國語 gives 1 and 台語 gives 2.
                Assert.Equal(1L, Value(Main.conn, "SELECT Song_Type AS v FROM Tbl_Song WHERE Song_Title = '月亮'"))
                Assert.Equal(2L, Value(Main.conn, "SELECT Song_Type AS v FROM Tbl_Song WHERE Song_Title = '海風'"))
                ' The & between singers in the file name is stored as 、 in SingerList.
                Assert.Equal("小美、阿明", Value(Main.conn, "SELECT SingerList AS v FROM qty_SongNew WHERE Title = '天空'"))
                Assert.Equal(3L, Value(Main.conn, "SELECT Singer_Stroke AS v FROM Tbl_Singer WHERE Singer_Name = '小美'"))
                ' Two more adds take the count past ten: each new song gets an ID of its own.
                For Each batch As Integer In {7, 1}
                    ' Each batch starts its numbers at the current song count, so names never
                    ' repeat. The first batch adds 歌3 to 歌9, taking 3 songs to 10, and the second
                    ' adds 歌10 as the eleventh.
                    Drop(f, Enumerable.Range(Count("FROM Tbl_Song"), batch).Select(Function(n) SongFile("國語_男_阿明_歌" & n & ".mp4")).ToArray())
                    f.btnAddtoDB.PerformClick()
                Next
                ' Eleven distinct IDs for eleven songs means no new song reused an ID.
                Assert.Equal(11, Count("FROM (SELECT DISTINCT Song_ID FROM Tbl_Song)"))
                ' A folder of more than 2000 songs is staged whole.
                Directory.CreateDirectory("many")
                For n As Integer = 1 To 2001
                    File.WriteAllText(Path.Combine("many", "國語_男_阿明_多" & n & ".mp4"), "")
                Next
                Drop(f, Path.GetFullPath("many"))
                ' Only the drop is done here; the status reports all 2001 files as recognised and
                ' none as failed.
                Assert.Equal("辨識結果：成功 2001 首歌曲，失敗 0 首歌曲。", f.labStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnIncompleteStagedRowBlocksTheAdd()
        Run(Sub()
                Dim f As Form1 = Open()
                ' The double underscore leaves one field empty, and 單.mp4 has no underscore at
                ' all; one of the two is reported as recognised and one as failed.
                Drop(f, SongFile("國語_男__阿明.mp4"), SongFile("單.mp4"))
                Assert.Equal("辨識結果：成功 1 首歌曲，失敗 1 首歌曲。", f.labStatus.Text)
                Assert.Equal(Color.Red, f.dbView.Items(0).ForeColor)
                ' The add is refused with 資料不完整, answered with OK, and nothing reaches Tbl_Song.
                Assert.Equal("資料不完整", Answer(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick()))
                Assert.Equal(0, Count("FROM Tbl_Song"))
            End Sub)
    End Sub
    <Fact>
    Public Sub SavedSettingsComeBackWhenReopenedAndInThePlayer()
        Run(Sub()
                Dim f As Form1 = Open()
                f.TabControl1.SelectedTab = f.tabConfig
                f.chkTopMost.Checked = True
                f.chkRecordRestart.Checked = False
                f.cmbMixRatio.Text = "0.5"
                f.cmbLogo.SelectedIndex = 1
                f.txtZoomRatio.Text = "0.4"
                ' btnUpdate writes these values to config.ini, as the reopened window and the
                ' player's StartAPP then show.
                f.btnUpdate.PerformClick()
                Assert.Equal("設定已儲存。", f.labStatus.Text)
                ' The section is written straight into the file with a value that itself holds =.
                ' Both programs keep everything after the key's first =, which gives 掌聲=大.
                File.AppendAllText("config.ini", "[SoundEffects]" & vbLf & "soundButton_2=掌聲=大" & vbLf)
                ' Reopening starts a new process, with the module's first value.
                Main.recordRestart = True
                Dim again As Form1 = Open()
                Assert.True(again.chkTopMost.Checked)
                Assert.False(again.chkRecordRestart.Checked)
                Assert.Equal("0.5", again.cmbMixRatio.Text)
                Assert.Equal(1, again.cmbLogo.SelectedIndex)
                Assert.Equal("0.4", again.txtZoomRatio.Text)
                Assert.Equal("掌聲=大", Main.SoundButton(2))
                ' Main alone is the config program's module, through the import. The player's
                ' module of the same name reads this same config.ini in StartAPP, and it needs its
                ' full name.
                JetKTV2025.Main.StartAPP()
                ' The player reads cmbLogo index 1 as a logo on the left, so osdLogo is placed at
                ' play.Left.
                Assert.False(JetKTV2025.Main.logoAtRight)
                Assert.Equal(0, JetKTV2025.Main.playScreen)
                Assert.Equal("掌聲=大", JetKTV2025.Main.SoundButton(2))
                Assert.Equal(6, JetKTV2025.Main.langItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSongFolderIsPickedCheckedOpenedAndSavedAndClosingClosesTheDatabases()
        Run(Sub()
                Dim f As Form1 = Imported()
                ' The songs stay in a copy in songs\ and leave the database of the program's folder.
                File.Copy("song.mdb", Path.Combine("songs", "song.mdb"))
                ' Call is needed because a VB statement cannot start with New.
                Call New OleDbCommand("DELETE FROM Tbl_Song", Main.conn).ExecuteNonQuery()
                f.TabControl1.SelectedTab = f.tabConfig
                f.txtSongDB.Text = "none"
                ' The check label turns red as soon as the text names a missing folder, with no
                ' button pressed.
                Assert.Equal(Color.Red, f.labCheckSongDB.ForeColor)
                ' The folder as the … button gives it.
                f.txtSongDB.Text = Path.GetFullPath("songs")
                Assert.Equal(Color.Green, f.labCheckSongDB.ForeColor)
                f.TabControl1.SelectedTab = f.tabSongEdit
                f.btnNewSong.PerformClick()
                ' Three songs show even though the program folder's database is empty, so the
                ' listing now reads the chosen folder's database.
                Assert.Equal("共顯示 3 首歌曲", f.labShow.Text)
                f.TabControl1.SelectedTab = f.tabConfig
                f.btnUpdate.PerformClick()
                ' Saving stores the folder with a trailing backslash added.
                Assert.Equal(Path.GetFullPath("songs") & "\", ReadIni("Settings", "SongDB", ""))
                ' btnSameFolder puts the setting back to the program's own folder, which is saved
                ' as .\ .
                f.btnSameFolder.PerformClick()
                Assert.Equal(Color.Green, f.labCheckSongDB.ForeColor)
                f.btnUpdate.PerformClick()
                Assert.Equal(".\", ReadIni("Settings", "SongDB", ""))
                f.Close()
                ' Closing the window closes the database connection.
                Assert.False(Main.isDBOpen)
            End Sub, alone:=True)
    End Sub

    <Fact>
    Public Sub SongsAreListedByFilterAndSearchText()
        Run(Sub()
                Dim f As Form1 = Imported()
                f.cmbSexSQL.Text = "女"
                f.btnNewSong.PerformClick()
                ' Only the two songs whose file names carry 女 remain. SubItems(5) holds the title,
                ' and the titles are sorted so the list's own order does not matter.
                Assert.Equal({"天空", "月亮"}, f.dbView.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(5).Text).OrderBy(Function(t) t))
                ' SubItems(1) shows the language as text, not as the stored Song_Type number.
                Assert.Equal("國語", f.dbView.Items(0).SubItems(1).Text)
                f.cmbSexSQL.Text = "全部"
                f.txtSearch.Text = "阿明"
                f.btnNewSong.PerformClick()
                ' With 全部 the sex filter is off, so 阿明's solo 海風 and the duet 天空 both match.
                Assert.Equal("共顯示 2 首歌曲", f.labShow.Text)
                f.cmbTypeSQL.Text = "台語"
                f.btnNewSong.PerformClick()
                ' The language filter and the search text act together, which leaves the one 台語
                ' song.
                Assert.Equal("海風", f.dbView.Items.Cast(Of ListViewItem).Single().SubItems(5).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub APickedSongIsEditedAndSavedThroughTheView()
        Run(Sub()
                Dim f As Form1 = Picked("月亮")
                Assert.Equal("小美", f.txtSingerList.Text)
                ' Green means the picked song's file, made by SongFile, is present.
                Assert.Equal(Color.Green, f.labCheckFile.ForeColor)
                f.txtTitle.Text = "小月亮"
                f.btnWordCalc.PerformClick()
                ' The three ideographs of 小月亮 give 3.
                Assert.Equal("3", f.txtWord.Text)
                f.txtSingerList.Text = "小美&阿明"
                f.cmbSex.SelectedIndex = 2
                f.btnSave.PerformClick()
                Assert.Equal("更新成功", f.labStatus.Text)
                Assert.Equal(3L, Value(Main.conn, "SELECT Song_Word AS v FROM Tbl_Song WHERE Song_Title = '小月亮'"))
                Assert.Equal("小美、阿明", Value(Main.conn, "SELECT Song_SingerList AS v FROM Tbl_Song WHERE Song_Title = '小月亮'"))
                ' One save changes both Tbl_Song and Tbl_Singer: the sex picked at index 2 is
                ' stored as 2 for 小美.
                Assert.Equal(2L, Value(Main.conn, "SELECT Singer_Sex AS v FROM Tbl_Singer WHERE Singer_Name = '小美'"))
                ' Picking another file alone is saved too.
                Pick(f.fileDialog, SongFile("新.mp4"), Sub() f.btnBrower.PerformClick())
                f.btnSave.PerformClick()
                Assert.Equal("新.mp4", Value(Main.conn, "SELECT Song_FileName AS v FROM Tbl_Song WHERE Song_Title = '小月亮'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DeletingASongAfterYesKeepsItsSinger()
        Run(Sub()
                Dim f As Form1 = Picked("海風")
                Answer(DialogResult.Yes, Sub() f.btnDelete.PerformClick())
                Assert.Equal("已成功刪除歌曲。", f.labStatus.Text)
                Assert.Equal(2, Count("FROM Tbl_Song"))
                ' Tbl_Singer keeps both rows; deleting 海風 removes only the song.
                Assert.Equal(2, Count("FROM Tbl_Singer"))
            End Sub)
    End Sub

    <Fact>
    Public Sub AStagedRowIsEditedStoredBackAndRemoved()
        Run(Sub()
                Dim f As Form1 = Open()
                ' Nothing is in the database yet; these rows are only staged in dbView.
                Drop(f, SongFile("國語_男__阿明.mp4"), SongFile("台語_女_小美_海風.mp4"))
                f.dbView.Items(0).Selected = True
                Assert.Equal("阿明", f.txtSingerList.Text)
                f.txtTitle.Text = "晴天"
                f.txtSingerList.Text = "阿明"
                f.btnWordCalc.PerformClick()
                ' Saving a staged row writes the edit back into the row rather than into the
                ' database, and the red mark goes once the data is complete.
                f.btnSave.PerformClick()
                Assert.Equal("晴天", f.dbView.Items(0).SubItems(5).Text)
                Assert.NotEqual(Color.Red, f.dbView.Items(0).ForeColor)
                ' Row 0 is deselected first so that only row 1 is selected when Delete is pressed.
                f.dbView.SelectedItems.Clear()
                f.dbView.Items(1).Selected = True
                Answer(DialogResult.Yes, Sub() f.btnDelete.PerformClick())
                Assert.Equal(1, f.dbView.Items.Count)
                f.btnAddtoDB.PerformClick()
                Assert.Equal("晴天", Value(Main.conn, "SELECT Title AS v FROM qty_SongNew WHERE Singer = '阿明'"))
                ' Only 晴天 is added; the deleted 海風 row never reaches Tbl_Song.
                Assert.Equal(1, Count("FROM Tbl_Song"))
            End Sub)
    End Sub
End Class
