Imports System.Data.OleDb
Imports System.Drawing
Imports JetKTVConfig

''' <summary>The settings and song-database editor, driven through its own window.</summary>
Public Class ConfigTests

    Private Shared Function Open() As Form1
        Dim f As New Form1()
        f.Show()
        f.TabControl1.SelectedTab = f.tabSongEdit
        Return f
    End Function

    ''' <summary>Drops files on the drop area, as a user drags them from a file manager.</summary>
    Private Shared Sub Drop(f As Form1, ParamArray paths() As String)
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Dim handler = GetType(Form1).GetMethod("dragArea_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        handler.Invoke(f, {f.dragArea, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    Private Shared Function SongFile(name As String) As String
        Directory.CreateDirectory("songs")
        File.WriteAllText(Path.Combine("songs", name), "")
        Return Path.GetFullPath(Path.Combine("songs", name))
    End Function

    ''' <summary>Imports three songs by two singers into song.mdb.</summary>
    Private Shared Function Imported() As Form1
        Dim f As Form1 = Open()
        SongFile("國語_女_小美_月亮.mp4")
        SongFile("台語_男_阿明_海風.mp4")
        SongFile("國語_女_小美&阿明_天空.mkv")
        Drop(f, Path.GetFullPath("songs"))
        f.btnAddtoDB.PerformClick()
        Return f
    End Function

    Private Shared Function Count(sql As String) As Integer
        Return CInt(Value(Main.conn, "SELECT COUNT(*) AS v " & sql))
    End Function

    <Fact>
    Public Sub CountTextWordsCountsLetterRunsAndIdeographs()
        Assert.Equal(3, CountTextWords("Love 愛你 (MV)"))
        Assert.Equal(2, CountTextWords("ABC123DEF"))
    End Sub

    <Fact>
    Public Sub StartSeedsSettingsAndOpensTheDatabaseOnce()
        Run(Sub()
                Dim f As Form1 = Open()
                Dim ini As String = File.ReadAllText("config.ini")
                Assert.Contains("playScreen=1", ini)
                Assert.Contains("SongDB=.\", ini)
                Assert.Equal(Color.Green, f.labCheckSongDB.ForeColor)
                Assert.Equal(15, New OleDbCommand("SELECT * FROM Tbl_Song", Main.conn).ExecuteReader().FieldCount)
                Assert.Equal(0, Count("FROM qty_SongNew"))
                ' A second window opens the upgraded file again, with both databases reopened.
                Dim again As Form1 = Open()
                Assert.Equal(15, New OleDbCommand("SELECT * FROM Tbl_Song", Main.conn).ExecuteReader().FieldCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportAddsSongsAndEachSingerOnce()
        Run(Sub()
                Dim f As Form1 = Imported()
                Assert.Equal("加入 3 首歌成功", f.labStatus.Text)
                Assert.Equal(2, Count("FROM Tbl_Singer"))
                Assert.Equal("ㄩㄌ", Value(Main.conn, "SELECT Song_Juyin AS v FROM Tbl_Song WHERE Song_Title = '月亮'"))
                Assert.Equal(1L, Value(Main.conn, "SELECT Song_Type AS v FROM Tbl_Song WHERE Song_Title = '月亮'"))
                Assert.Equal(2L, Value(Main.conn, "SELECT Song_Type AS v FROM Tbl_Song WHERE Song_Title = '海風'"))
                Assert.Equal("小美、阿明", Value(Main.conn, "SELECT SingerList AS v FROM qty_SongNew WHERE Title = '天空'"))
                Assert.Equal(3L, Value(Main.conn, "SELECT Singer_Stroke AS v FROM Tbl_Singer WHERE Singer_Name = '小美'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnIncompleteStagedRowBlocksTheAdd()
        Run(Sub()
                Dim f As Form1 = Open()
                Drop(f, SongFile("國語_男__阿明.mp4"), SongFile("單.mp4"))
                Assert.Equal("辨識結果：成功 1 首歌曲，失敗 1 首歌曲。", f.labStatus.Text)
                Assert.Equal(Color.Red, f.dbView.Items(0).ForeColor)
                Assert.Equal("資料不完整", Answer(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick()))
                Assert.Equal(0, Count("FROM Tbl_Song"))
            End Sub)
    End Sub
End Class
