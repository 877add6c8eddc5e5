' Edits two things: the player settings held in shared variables, and the song catalogue in an
' Access database reached over OLE DB through conn and juyinConn. For settings, Form1_Load calls
' StartAPP and fills the screen lists, then getIniData copies the shared values into controls;
' INIEdit enables btnUpdate, and btnUpdate_Click writes each value back with writeIni and fills
' the controls again. For songs, btnNewSong_Click lists rows from qty_SongNew, and a selected row
' is loaded by getData and changed or deleted through saveData and btnDelete_Click. Dropped video
' files are parsed into the addSong staging array, edited with getNewData and storeBack, and
' inserted by btnAddtoDB_Click; nowInAddMode decides which of the two modes the shared list and
' the Save and Delete buttons serve.
Imports System.Data.OleDb
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' isEdit is raised by DataChange when a song field changes; isFilling is held True while
    ''' getData fills those fields, so the change events it causes are not counted as edits.
    ''' </summary>
    Dim isEdit As Boolean = False
    Dim isFilling As Boolean = False

    ''' <summary>
    ''' Same pair as above for the settings controls: isINIFilling silences INIEdit while getIniData
    ''' fills controls, and isINIEdit records a user change.
    ''' </summary>
    Dim isINIEdit As Boolean = False
    Dim isINIFilling As Boolean = False

    ''' <summary>
    ''' Copies the shared settings into the controls. Each assignment raises a change event that
    ''' reaches INIEdit, which is why isINIFilling is raised first and cleared only after the last
    ''' control is set.
    ''' </summary>
    Public Sub getIniData()
        isINIFilling = True
        chkTopMost.Checked = (topmostSetting = "True")
        chkMixMode.Checked = mixMode
        chkFixSinger.Checked = fixSingerMode
        cmbMixRatio.Text = mixRatio.ToString("0.0")
        ' zoomModeStd counts from 1 and the index from 0, so a value of 2 selects item 1.
        ' btnUpdate_Click reads the mode back from the first character of the item text, so each
        ' item's text must begin with its number.
        cmbZoomMode.SelectedIndex = zoomModeStd - 1
        ' The trailing backslash is removed for display; btnUpdate_Click appends exactly one again
        ' before saving.
        txtRecordPath.Text = recordPath.TrimEnd("\")
        cmbRecordType.Text = recordType
        chkRecordRestart.Checked = recordRestart
        txtZoomRatio.Text = zoomRatio
        txtZoomAdjValue.Text = zoomAdjValue
        cmbSoundVolume.Text = soundVolume.ToString("0.0")
        cmbVideoRander.Text = videoRender
        ' The drive list is rebuilt on every call. "{appDrive}" is added as literal text, and
        ' ready drives are shown by letter only, so "D:\" becomes "D".
        cmbDriveList.Items.Clear()
        cmbDriveList.Items.Add("{appDrive}")
        For Each drive As DriveInfo In DriveInfo.GetDrives()
            If drive.IsReady Then
                cmbDriveList.Items.Add(drive.Name.Replace(":\", ""))
            End If
        Next
        cmbDriveList.Text = songFixPath
        txtSongDB.Text = songDBPath
        ' Item 0 stands for the right side: btnUpdate_Click sets logoAtRight by comparing the text
        ' with "右上方", so item 0 is expected to carry that text.
        If logoAtRight Then
            cmbLogo.SelectedIndex = 0
        Else
            cmbLogo.SelectedIndex = 1
        End If

        chkDeInterlace.Checked = deInterlace
        chkRemoter.Checked = remoter

        isINIFilling = False
        isINIEdit = False

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tabSound.Enabled = False
        ' Runs before the screen loop, which compares each index with mainScreen and playScreen.
        Call StartAPP()
        ' Each screen goes into both lists with its zero-based index as the first character, as in
        ' "0. 螢幕#1: 1920x1080 (主螢幕)"; btnUpdate_Click parses only that first character back into
        ' mainScreen and playScreen.
        Dim screens As Screen() = Screen.AllScreens
        For i As Integer = 0 To screens.Length - 1
            Dim scr As Screen = screens(i)
            Dim ss As String = ""
            If scr.Primary Then
                ss = " (主螢幕)"
            End If
            Dim sInfo As String = String.Format("{0}. 螢幕#{1}: {2}x{3}", i, i + 1, scr.Bounds.Width, scr.Bounds.Height)
            If ss <> "" Then sInfo &= ss
            cmbMainScreen.Items.Add(sInfo)
            cmbPlayScreen.Items.Add(sInfo)
            ' A screen number past the screens present shows as the primary screen, where the
            ' player puts its windows then.
            If i = mainScreen Or (scr.Primary And (mainScreen < 0 Or mainScreen >= screens.Length)) Then
                cmbMainScreen.SelectedIndex = i
            End If
            If i = playScreen Or (scr.Primary And (playScreen < 0 Or playScreen >= screens.Length)) Then
                cmbPlayScreen.SelectedIndex = i
            End If
        Next
        Me.Text = "JetKTV 2025 設定 ver." & My.Application.Info.Version.ToString
        ' The three filter lists start on item 0. btnNewSong_Click adds no condition for any text
        ' that matches none of its cases.
        cmbSexSQL.SelectedIndex = 0
        cmbWordSQL.SelectedIndex = 0
        cmbTypeSQL.SelectedIndex = 0
        ' Called last, so the filling done during load ends with isINIEdit False.
        getIniData()
    End Sub

    Private Sub btnSongDBFolder_Click(sender As Object, e As EventArgs) Handles btnSongDBFolder.Click
        ' Setting txtSongDB.Text raises its TextChanged handler, which checks the folder for
        ' song.mdb and reopens the database when the file is found.
        If folder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtSongDB.Text = folder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Lists songs from qty_SongNew, newest CreateDate first, filtered by the sex, word-count,
    ''' language and search inputs. Clear also removes the columns, so they are added again on every
    ''' search.
    ''' </summary>
    Private Sub btnNewSong_Click(sender As Object, e As EventArgs) Handles btnNewSong.Click
        With dbView
            .Clear()
            .View = View.Details
            .Columns.Add("曲號", 60)
            .Columns.Add("語系", 50)
            .Columns.Add("字部", 47)
            .Columns.Add("性別", 47)
            .Columns.Add("歌手", 120)
            .Columns.Add("曲名", 200)
            .FullRowSelect = True
            .GridLines = True
        End With

        Dim sex As String = ""
        Dim word As String = ""
        Dim langID As String = ""
        ' Each filter list maps to one SQL fragment; text that matches no Case leaves the fragment
        ' empty, and that filter is then left out.
        Select Case cmbSexSQL.Text
            Case "女"
                sex = " sex = 0 "
            Case "男"
                sex = " sex = 1"
            Case "團體"
                sex = " sex = 2"
        End Select
        Select Case cmbTypeSQL.Text
            Case "國語"
                langID = " TypeID = 1 "
            Case "台語"
                langID = " TypeID = 2 "
            Case "粵語"
                langID = " TypeID = 3 "
            Case "客語"
                langID = " TypeID = 4 "
            Case "英語"
                langID = " TypeID = 5 "
            Case "日語"
                langID = " TypeID = 6 "
        End Select
        Select Case cmbWordSQL.Text
            Case "1-2字部"
                word = " Word <= 2 "
            Case "3字部"
                word = " Word = 3 "
            Case "4字部"
                word = " Word = 4 "
            Case "5字部"
                word = " Word = 5 "
            Case "6字部"
                word = " Word = 6 "
            Case "7字部"
                word = " Word = 7 "
            Case "8字部"
                word = " Word = 8 "
            Case "9字部以上"
                word = " Word >= 9 "
        End Select

        ' Non-empty fragments are joined with AND in the order sex, word, language, search. For
        ' example 男 with 3字部 and no search text gives " WHERE  sex = 1 AND  Word = 3 ".
        Dim whereSQL As String = ""
        If sex <> "" Then whereSQL = sex
        If word <> "" Then
            If whereSQL <> "" Then whereSQL &= " AND "
            whereSQL &= word
        End If
        If langID <> "" Then
            If whereSQL <> "" Then whereSQL &= " AND "
            whereSQL &= langID
        End If
        If txtSearch.Text.Trim <> "" Then
            If whereSQL <> "" Then whereSQL &= " AND "
            ' The search term is matched against both Title and SingerList. OLE DB binds "?" by
            ' position, so the two parameters added below fill these two placeholders in order.
            whereSQL &= " (INSTR(Title,?)>0 OR INSTR(SingerList,?)>0) "
        End If

        If whereSQL <> "" Then
            whereSQL = " WHERE " & whereSQL
        End If
        Dim sql As String = String.Format("SELECT * FROM qty_SongNew {0} order by CreateDate Desc", whereSQL)
        Dim dbCmd As New OleDbCommand(sql, conn)
        If txtSearch.Text.Trim <> "" Then
            dbCmd.Parameters.AddWithValue("?", txtSearch.Text)
            dbCmd.Parameters.AddWithValue("?", txtSearch.Text)
        End If
        Dim dbR As OleDbDataReader = dbCmd.ExecuteReader

        Dim songCount As Integer = 0
        ' cmbTop.Text is converted to a number; -1 means no limit, otherwise the loop stops after
        ' that many rows, for example 50 rows when it holds "50".
        Dim topN As Integer = cmbTop.Text

        While dbR.Read And (topN = -1 Or songCount < topN)
            songCount += 1
            Dim lvi As ListViewItem = New ListViewItem(dbR("ID").ToString())

            ' A second query per row looks up the language name in tbl_type by TypeID; full-width
            ' spaces are stripped from the name before it is shown.
            Dim dbR2 As OleDbDataReader = New OleDbCommand(String.Format("Select * from tbl_type where type_id ={0}", dbR("TypeID")), conn).ExecuteReader()
            dbR2.Read()
            lvi.SubItems.Add(dbR2("Type_Title").ToString.Replace("　", ""))
            dbR2.Close()

            lvi.SubItems.Add(dbR("Word").ToString())
            ' Sex 1 shows as 男 and 2 as 團; every other value, including 0, shows as 女.
            Dim f As String = "女"
            If dbR("sex").ToString = "1" Then
                f = "男"
            ElseIf dbR("sex").ToString = "2" Then
                f = "團"
            End If
            lvi.SubItems.Add(f)
            lvi.SubItems.Add(dbR("SingerList").ToString())
            lvi.SubItems.Add(dbR("Title").ToString())
            dbView.Items.Add(lvi)
        End While
        dbR.Close()
        labShow.Text = String.Format("共顯示 {0} 首歌曲", dbView.Items.Count)
        ' Leaving add mode makes a row selection load the song from the database through getData
        ' instead of from addSong.
        nowInAddMode = False
    End Sub

    ''' <summary>
    ''' Rebuilds the database file path from the folder text, e.g. ".\" gives ".\song.mdb", a path
    ''' resolved against the current working directory. It runs on every keystroke; INIEdit also
    ''' handles the same event.
    ''' </summary>
    Private Sub txtSongDB_TextChanged(sender As Object, e As EventArgs) Handles txtSongDB.TextChanged
        songDB = txtSongDB.Text.TrimEnd("\") & "\song.mdb"
        If Not File.Exists(songDB) Then
            labCheckSongDB.ForeColor = Color.Red
            labCheckSongDB.Text = "歌曲資料庫檔案不存在，請確認路徑是否正確。"
        Else
            labCheckSongDB.ForeColor = Color.Green
            labCheckSongDB.Text = "已確認歌曲資料庫檔案存在。"

            ' The old connections are closed before dbOpen, which opens both again, so only one of
            ' each stays open when the folder changes.
            If isDBOpen Then
                conn.Close()
                juyinConn.Close()
                isDBOpen = False
                conn.Dispose()
            End If


            ' Runs only when song.mdb is found; while the file is missing, the connections stay as
            ' they were.
            dbOpen()

        End If
    End Sub

    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        dbClose()
        ' Closing the database first, then exiting the whole application. Mono's Application.Exit
        ' raises Closing again, so this handler is unhooked before it.
        RemoveHandler Me.Closing, AddressOf Form1_Closing
        Application.Exit()
    End Sub

    ''' <summary>
    ''' One song staged from a dropped file. Sex is 0, 1 or 2 and indexes the sex labels; Channel
    ''' counts from 1; Singer holds the first name from SingerList; isOK says whether the required
    ''' fields were filled.
    ''' </summary>
    Structure SongData
        Dim ID As String
        Dim Lang As String
        Dim Sex As Integer
        Dim Singer As String
        Dim SingerList As String
        Dim Word As Integer
        Dim Title As String
        Dim dir As String
        Dim filename As String
        Dim Channel As Integer
        Dim isOK As Boolean
    End Structure
    ''' <summary>
    ''' addSong is used from index 1: slot n backs list row n-1, and slot 0 is never filled.
    ''' dragArea_DragDrop enlarges it when more files are dropped, newCount holds the number of
    ''' filled slots, and nowInAddMode is True while the list shows staged songs.
    ''' </summary>
    Dim addSong(2000) As SongData
    Dim newCount As Integer = 0
    Dim nowInAddMode As Boolean = False
    ''' <summary>
    ''' Loads staged slot id into the edit controls. "&amp;" in SingerList is shown as "、", Sex
    ''' picks 女性, 男性 or 團體, and Channel counts from 1, so Channel 1 selects index 0. isFilling is
    ''' not raised here, so these assignments reach DataChange and enable btnSave; the lines at the
    ''' end disable it again.
    ''' </summary>
    Public Sub getNewData(id As Integer)
        With addSong(id)
            Dim sex() As String = {"女性", "男性", "團體"}
            labNewID.Text = id.ToString
            txtID.Text = .ID
            txtTitle.Text = .Title
            txtSingerList.Text = .SingerList.Replace("&", "、")
            txtWord.Text = .Word.ToString
            cmbType.Text = .Lang
            txtFilename.Text = .filename
            txtPath.Text = .dir
            cmbSex.Text = sex(.Sex)
            cmbChannel.SelectedIndex = .Channel - 1
            ' The file check joins folder and file name with exactly one backslash, whether or not
            ' the stored folder ends with one.
            If Not File.Exists(txtPath.Text.TrimEnd("\") & "\" & txtFilename.Text) Then
                labCheckFile.ForeColor = Color.Red
                labCheckFile.Text = "歌曲檔案不存在，請確認是否正確。"
            Else
                labCheckFile.ForeColor = Color.Green
                labCheckFile.Text = "已確認歌曲檔案存在。"
            End If

            btnSave.Enabled = False
            btnDelete.Enabled = True
            isEdit = False
            isFilling = False
        End With

    End Sub
    Private Sub dbView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dbView.SelectedIndexChanged
        ' In add mode, list row i maps to addSong(i + 1); otherwise the row's first column holds
        ' the database ID that getData loads.
        If dbView.SelectedItems.Count > 0 Then
            If Not nowInAddMode Then
                Dim selectedItem As ListViewItem = dbView.SelectedItems(0)
                txtID.Text = selectedItem.Text
                getData(txtID.Text)
            Else
                getNewData(dbView.SelectedIndices(0) + 1)
            End If
        End If
    End Sub

    Private Sub btnBrower_Click(sender As Object, e As EventArgs) Handles btnBrower.Click
        ' Starting the dialog in the current song folder; the chosen path and file name then raise
        ' DataChange, enabling btnSave.
        fileDialog.InitialDirectory = txtPath.Text.TrimEnd("\")
        fileDialog.Filter = "歌曲檔|*.mpg;*.mpeg;*.mp4;*.mkv;*.avi;*.mov"
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPath.Text = Path.GetDirectoryName(fileDialog.FileName)
            txtFilename.Text = Path.GetFileName(fileDialog.FileName)
            If Not File.Exists(txtPath.Text.TrimEnd("\") & "\" & txtFilename.Text) Then
                labCheckFile.ForeColor = Color.Red
                labCheckFile.Text = "歌曲檔案不存在，請確認是否正確。"
            Else
                labCheckFile.ForeColor = Color.Green
                labCheckFile.Text = "已確認歌曲檔案存在。"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared change handler for every song field; changes made while isFilling is True are
    ''' ignored.
    ''' </summary>
    Private Sub DataChange(sender As Object, e As EventArgs) Handles txtTitle.TextChanged, txtSingerList.TextChanged, txtWord.TextChanged, cmbChannel.SelectedIndexChanged, cmbType.SelectedIndexChanged, cmbSex.SelectedIndexChanged, txtPath.TextChanged, txtFilename.TextChanged
        If Not isFilling Then
            isEdit = True
            If isEdit Then
                btnSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnWordCalc_Click(sender As Object, e As EventArgs) Handles btnWordCalc.Click
        ' The title is trimmed before CountTextWords counts it, so leading and trailing spaces do
        ' not add to the count.
        txtWord.Text = CountTextWords(txtTitle.Text.Trim).ToString
    End Sub

    Private Sub btnSameFolder_Click(sender As Object, e As EventArgs) Handles btnSameFolder.Click
        ' ".\" points the database at song.mdb in the current working directory; the assignment
        ' raises txtSongDB's TextChanged handler.
        txtSongDB.Text = ".\"
    End Sub

    ''' <summary>
    ''' Shared change handler for every settings control; it only enables btnUpdate, and the values
    ''' are read when btnUpdate_Click runs.
    ''' </summary>
    Private Sub INIEdit(sender As Object, e As EventArgs) Handles chkTopMost.CheckedChanged, chkMixMode.CheckedChanged, chkFixSinger.CheckedChanged, cmbZoomMode.SelectedIndexChanged, cmbMainScreen.SelectedIndexChanged, cmbPlayScreen.SelectedIndexChanged, cmbLogo.SelectedIndexChanged, cmbDriveList.SelectedIndexChanged, txtRecordPath.TextChanged, txtSongDB.TextChanged, chkRecordRestart.CheckedChanged, cmbRecordType.TextChanged, txtZoomRatio.TextChanged, txtZoomAdjValue.TextChanged, cmbSoundVolume.TextChanged, cmbVideoRander.SelectedIndexChanged, cmbMixRatio.TextChanged, chkDeInterlace.CheckedChanged, chkRemoter.CheckedChanged
        If Not isINIFilling Then
            isINIEdit = True
            If isINIEdit Then
                btnUpdate.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every settings control into its shared variable and writes it with writeIni under
    ''' Settings or Adjustment. Booleans are written as Yes or No, except topmost, which is written
    ''' as True or False to match the comparison in getIniData.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Only the first character of the item text is parsed, e.g. "1. 螢幕#2: …" gives 1.
        mainScreen = CInt(Mid(cmbMainScreen.Text, 1, 1))
        writeIni("Settings", "MainScreen", mainScreen.ToString)
        playScreen = CInt(Mid(cmbPlayScreen.Text, 1, 1))
        writeIni("Settings", "PlayScreen", playScreen.ToString)
        zoomModeStd = CInt(Mid(cmbZoomMode.Text, 1, 1))
        writeIni("Settings", "ZoomMode", zoomModeStd.ToString)
        Me.TopMost = chkTopMost.Checked
        writeIni("Settings", "topmost", Me.TopMost.ToString)
        fixSingerMode = chkFixSinger.Checked
        If fixSingerMode Then
            writeIni("Settings", "FixSingerMode", "Yes")
        Else
            writeIni("Settings", "FixSingerMode", "No")
        End If
        deInterlace = chkDeInterlace.Checked
        If deInterlace Then
            writeIni("Settings", "deInterlace", "Yes")
        Else
            writeIni("Settings", "deInterlace", "No")
        End If
        remoter = chkRemoter.Checked
        If remoter Then
            writeIni("Adjustment", "remoter", "Yes")
        Else
            writeIni("Adjustment", "remoter", "No")
        End If
        mixMode = chkMixMode.Checked
        If mixMode Then
            writeIni("Settings", "mixMode", "Yes")
        Else
            writeIni("Settings", "mixMode", "No")
        End If
        ' CDec throws InvalidCastException on text that is not a number; the handler then stops
        ' here and the values below are not written.
        mixRatio = CDec(cmbMixRatio.Text)
        writeIni("Settings", "mixRatio", mixRatio.ToString("0.0"))
        songFixPath = cmbDriveList.Text
        writeIni("Settings", "songPath", songFixPath)
        ' Folders are saved with exactly one trailing backslash; getIniData strips it again for
        ' display.
        songDBPath = txtSongDB.Text.TrimEnd("\") & "\"
        writeIni("Settings", "songDB", songDBPath)
        logoAtRight = (cmbLogo.Text = "右上方")
        If logoAtRight Then
            writeIni("Settings", "logoAtRight", "Yes")
        Else
            writeIni("Settings", "logoAtRight", "No")
        End If
        recordPath = txtRecordPath.Text.TrimEnd("\") & "\"
        writeIni("Settings", "recordPath", recordPath)
        recordRestart = chkRecordRestart.Checked
        If recordRestart Then
            writeIni("Settings", "recordRestart", "Yes")
        Else
            writeIni("Settings", "recordRestart", "No")
        End If
        recordType = cmbRecordType.Text
        writeIni("Settings", "recordType", recordType)

        zoomAdjValue = txtZoomAdjValue.Text
        writeIni("Adjustment", "zoomAdjValue", zoomAdjValue)
        zoomRatio = txtZoomRatio.Text
        writeIni("Adjustment", "zoomRatio", zoomRatio)
        soundVolume = CDec(cmbSoundVolume.Text)
        writeIni("Adjustment", "soundVolume", soundVolume.ToString("0.0"))
        videoRender = cmbVideoRander.Text
        writeIni("Adjustment", "videoRender", videoRender)
        labStatus.Text = "設定已儲存。"
        btnUpdate.Enabled = False
        ' After saving, StartAPP runs again and getIniData refills the controls from the shared
        ' variables, which also clears isINIEdit.
        StartAPP()
        getIniData()
    End Sub

    Private Sub btnRecordFolder_Click(sender As Object, e As EventArgs) Handles btnRecordFolder.Click
        If folder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtRecordPath.Text = folder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Loads one song by ID with a parameterised query. "、" in SingerList is shown as "&amp;"; Sex
    ''' is used as the list index as stored, while TypeID and Channel count from 1, so TypeID 3
    ''' selects index 2. When no row matches, the controls keep what they held.
    ''' </summary>
    Public Sub getData(id As String)
        Dim sql As String = "SELECT * FROM qty_SongNew WHERE ID = ?"
        Dim dbCmd As New OleDbCommand(sql, conn)
        dbCmd.Parameters.AddWithValue("?", id)
        Dim dbR As OleDbDataReader = dbCmd.ExecuteReader

        If dbR.Read Then

            isFilling = True
            txtID.Text = dbR("ID").ToString()
            txtTitle.Text = dbR("Title").ToString()
            txtSingerList.Text = dbR("SingerList").ToString.Replace("、", "&")
            txtWord.Text = dbR("Word").ToString()
            cmbSex.SelectedIndex = CInt(dbR("Sex").ToString())
            cmbType.SelectedIndex = CInt(dbR("TypeID").ToString()) - 1
            cmbChannel.SelectedIndex = CInt(dbR("Channel").ToString()) - 1
            txtFilename.Text = dbR("Filename").ToString()
            txtPath.Text = dbR("Path").ToString()
            If Not File.Exists(txtPath.Text.TrimEnd("\") & "\" & txtFilename.Text) Then
                labCheckFile.ForeColor = Color.Red
                labCheckFile.Text = "歌曲檔案不存在，請確認是否正確。"
            Else
                labCheckFile.ForeColor = Color.Green
                labCheckFile.Text = "已確認歌曲檔案存在。"
            End If
            btnSave.Enabled = False
            btnDelete.Enabled = True
            isEdit = False
            isFilling = False



        End If
        dbR.Close()

    End Sub

    ''' <summary>
    ''' Writes the edit controls back to qty_SongNew. "A&amp;B" is stored as Singer "A" and
    ''' SingerList "A、B"; Sex is the list index and TypeID and Channel are the index plus one. The
    ''' parameters are added in the same order as the "?" placeholders, which OLE DB binds by
    ''' position.
    ''' </summary>
    Public Sub saveData()
        Dim id As String = txtID.Text
        ' "&" is turned into "、" first, so Singer keeps only the text before the first of either.
        Dim singer As String = txtSingerList.Text.Replace("&", "、")
        If InStr(singer, "、") > 0 Then
            singer = Mid(singer, 1, InStr(singer, "、") - 1)
        End If
        Dim singerList As String = txtSingerList.Text.Replace("&", "、")

        Dim sql As String = "UPDATE qty_SongNew SET Title=?, Singer=?, SingerList=?, Word=?, Sex=?, TypeID=?, Channel=?, Filename=?, Path=? WHERE ID=?"

        Dim cmd As New OleDbCommand(sql, conn)
        '' 使用參數化查詢
        cmd.Parameters.AddWithValue("?", txtTitle.Text)
        cmd.Parameters.AddWithValue("?", singer)
        cmd.Parameters.AddWithValue("?", singerList)
        cmd.Parameters.AddWithValue("?", txtWord.Text)
        cmd.Parameters.AddWithValue("?", cmbSex.SelectedIndex)
        cmd.Parameters.AddWithValue("?", cmbType.SelectedIndex + 1)
        cmd.Parameters.AddWithValue("?", cmbChannel.SelectedIndex + 1)
        cmd.Parameters.AddWithValue("?", txtFilename.Text)
        cmd.Parameters.AddWithValue("?", txtPath.Text)
        cmd.Parameters.AddWithValue("?", id)


        '' 執行更新
        Dim rowsAffected As Integer = cmd.ExecuteNonQuery()

        ' The success text is set only when a row changed; btnSave is disabled either way.
        If rowsAffected > 0 Then
            labStatus.Text = "更新成功"
        End If
        btnSave.Enabled = False
        isEdit = False

    End Sub
    ''' <summary>
    ''' Saves the edit controls into staging slot n, read from labNewID, and rebuilds list row n-1.
    ''' Text that is not numeric gives Word 0. The row turns red and isOK is False when Title or
    ''' SingerList is empty or Word is 0; this test checks Word where the one in dragArea_DragDrop
    ''' checks Lang.
    ''' </summary>
    Public Sub storeBack()
        Dim n As Integer = CInt(labNewID.Text)
        Dim song As SongData
        Dim sex() As String = {"女", "男", "團"}

        With song
            .ID = txtID.Text

            .Lang = cmbType.Text
            .Title = txtTitle.Text
            .SingerList = txtSingerList.Text.Replace("、", "&")
            .Singer = txtSingerList.Text
            If InStr(.Singer, "、") > 0 Then .Singer = Mid(.Singer, 1, InStr(.Singer, "、") - 1)

            If IsNumeric(txtWord.Text) Then
                .Word = CInt(txtWord.Text)
            Else
                .Word = 0
            End If
            .filename = txtFilename.Text
            .dir = txtPath.Text.TrimEnd("\")
            .Sex = cmbSex.SelectedIndex
            .Channel = cmbChannel.SelectedIndex + 1
            Dim lvi As ListViewItem = New ListViewItem(.ID)
            lvi.SubItems.Add(.Lang)
            lvi.SubItems.Add(.Word.ToString)
            lvi.SubItems.Add(sex(.Sex))
            lvi.SubItems.Add(.SingerList)
            lvi.SubItems.Add(.Title)
            ' The row is replaced by a new ListViewItem, so a row that was red loses that colour
            ' unless the check below sets it again.
            dbView.Items(n - 1) = lvi
            If (.Title = "") Or (.SingerList = "") Or (.Word = 0) Then
                dbView.Items(n - 1).ForeColor = Color.Red
                .isOK = False
            Else
                .isOK = True
            End If
        End With
        addSong(n) = song
        ' Selecting the new row raises dbView_SelectedIndexChanged, which reloads the controls
        ' from the slot just saved through getNewData.
        dbView.Items(n - 1).Selected = True
        dbView.EnsureVisible(n - 1)
    End Sub
    ''' <summary>
    ''' In add mode the edit changes only the staged slot in memory; otherwise saveData updates the
    ''' database at once.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If nowInAddMode Then
            storeBack()
            Exit Sub
        End If
        saveData()
    End Sub

    ''' <summary>
    ''' Only file drops are accepted; any other data shows the no-drop cursor.
    ''' </summary>
    Private Sub dragArea_DragEnter(sender As Object, e As DragEventArgs) Handles dragArea.DragEnter
        ' 檢查拖放的數據是否為檔案
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy ' 允許複製操作
        Else
            e.Effect = DragDropEffects.None ' 不允許其他數據格式
        End If
    End Sub

    ''' <summary>
    ''' Collects video files from the dropped files and folders, searching folders recursively, into
    ''' tmp from index 1; other entries count as errors. Each name, without extension, is split on
    ''' "_", "-" and "." into up to four fields whose meaning comes from cmbB1 to cmbB4. With 語系,
    ''' 歌手, 曲名 chosen, "國語_SingerA_Title.mp4" gives language 國語, singer SingerA and title Title; a
    ''' dot inside the name also splits it.
    ''' </summary>
    Private Sub dragArea_DragDrop(sender As Object, e As DragEventArgs) Handles dragArea.DragDrop
        Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim songCount As Integer = 0
        Dim errCount As Integer = 0
        Dim tmp(2000) As String
        Dim sex() As String = {"女", "男", "團"}
        For Each item As String In files
            If Directory.Exists(item) Then
                Dim folderFiles As String() = Directory.GetFiles(item, "*.*", System.IO.SearchOption.AllDirectories)
                For Each it As String In folderFiles
                    Dim ext As String = System.IO.Path.GetExtension(it).ToLower
                    ' The extension is wrapped in "|" before the search, so ".mp4" matches while
                    ' ".mp" does not, since "|.mp|" is not in the list.
                    If InStr("|.mp4|.mpg|.mpeg|.mkv|.avi|.mov|", "|" & ext & "|") > 0 Then
                        If File.Exists(it) Then
                            songCount += 1
                            ' tmp grows to twice the count once the count passes its upper bound;
                            ' the 2001st file resizes it to 4002.
                            If songCount > UBound(tmp) Then ReDim Preserve tmp(songCount * 2)
                            tmp(songCount) = it
                        Else
                            errCount += 1
                        End If
                    Else
                        errCount += 1
                    End If
                Next
            Else
                Dim ext As String = System.IO.Path.GetExtension(item).ToLower
                If InStr("|.mp4|.mpg|.mpeg|.mkv|.avi|.mov|", "|" & ext & "|") = 0 Then
                    errCount += 1
                Else
                    If Not File.Exists(item) Then
                        errCount += 1
                    Else
                        songCount += 1
                        If songCount > UBound(tmp) Then ReDim Preserve tmp(songCount * 2)
                        tmp(songCount) = item
                    End If
                End If
            End If
        Next
        If songCount > 0 Then
            With dbView
                .Clear()
                .View = View.Details
                .Columns.Add("曲號", 60)
                .Columns.Add("語系", 50)
                .Columns.Add("字部", 47)
                .Columns.Add("性別", 47)
                .Columns.Add("歌手", 120)
                .Columns.Add("曲名", 200)
                .FullRowSelect = True
                .GridLines = True
            End With
            ' The highest ID in qty_SongNew is read so new IDs continue after it.
            Dim sql As String = "SELECT TOP 1 ID FROM qty_SongNew ORDER BY ID DESC"
            Dim dbCmd As New OleDbCommand(sql, conn)
            Dim dbR As OleDbDataReader = dbCmd.ExecuteReader
            Dim lastID As Long = 0
            If dbR.Read Then
                lastID = CInt(dbR("ID").ToString())
            End If
            dbR.Close()

            ' IDs use lastID + i, the position in tmp, while list rows and addSong slots use
            ' songCount. With lastID 1000 and the second file rejected, the IDs are 1001 and 1003
            ' while the slots and rows stay consecutive.
            Dim tmpCount As Integer = songCount
            ' addSong is enlarged to hold every collected file before any slot is written.
            If tmpCount > UBound(addSong) Then ReDim Preserve addSong(tmpCount)
            songCount = 0
            For i As Integer = 1 To tmpCount
                Dim it As String = tmp(i)
                Dim filename As String = System.IO.Path.GetFileName(it)
                Dim dirname As String = System.IO.Path.GetDirectoryName(it)

                ' Empty parts are dropped, so "a__b" yields two fields; a name with fewer than two
                ' fields counts as an error and is skipped.
                Dim f() As String = System.IO.Path.GetFileNameWithoutExtension(it).Split("_-.".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                ' 檢查片段數量
                If f.Length < 2 Then
                    ' 無效格式
                    errCount += 1
                    Continue For
                End If
                songCount += 1
                Dim lang As String = ""
                Dim singer As String = ""
                Dim sx As Integer = 0
                Dim title As String = ""
                ' Each field is assigned by its position's list; if two positions pick the same
                ' meaning, the later one wins. A sex field without 女, 男 or 團 leaves sx at 0.
                Select Case cmbB1.Text
                    Case "語系"
                        lang = f(0).Trim
                    Case "歌手"
                        singer = f(0).Trim
                    Case "性別"
                        If InStr(f(0).Trim, "女") > 0 Then
                            sx = 0
                        ElseIf InStr(f(0).Trim, "男") > 0 Then
                            sx = 1
                        ElseIf InStr(f(0).Trim, "團") > 0 Then
                            sx = 2
                        End If
                    Case "曲名"
                        title = f(0).Trim
                End Select
                Select Case cmbB2.Text
                    Case "語系"
                        lang = f(1).Trim
                    Case "歌手"
                        singer = f(1).Trim
                    Case "性別"
                        If InStr(f(1).Trim, "女") > 0 Then
                            sx = 0
                        ElseIf InStr(f(1).Trim, "男") > 0 Then
                            sx = 1
                        ElseIf InStr(f(1).Trim, "團") > 0 Then
                            sx = 2
                        End If
                    Case "曲名"
                        title = f(1).Trim
                End Select
                If (f.Length > 2) Then
                    Select Case cmbB3.Text
                        Case "語系"
                            lang = f(2).Trim
                        Case "歌手"
                            singer = f(2).Trim
                        Case "性別"
                            If InStr(f(2).Trim, "女") > 0 Then
                                sx = 0
                            ElseIf InStr(f(2).Trim, "男") > 0 Then
                                sx = 1
                            ElseIf InStr(f(2).Trim, "團") > 0 Then
                                sx = 2
                            End If
                        Case "曲名"
                            title = f(2).Trim
                    End Select
                End If
                If (f.Length > 3) Then
                    Select Case cmbB4.Text
                        Case "語系"
                            lang = f(3).Trim
                        Case "歌手"
                            singer = f(3).Trim
                        Case "性別"
                            If InStr(f(3).Trim, "女") > 0 Then
                                sx = 0
                            ElseIf InStr(f(3).Trim, "男") > 0 Then
                                sx = 1
                            ElseIf InStr(f(3).Trim, "團") > 0 Then
                                sx = 2
                            End If
                        Case "曲名"
                            title = f(3).Trim
                    End Select
                End If
                ' The list row shows the whole singer text; only the staged Singer is cut down
                ' below.
                Dim l As ListViewItem = New ListViewItem((lastID + i).ToString)
                l.SubItems.Add(lang)
                l.SubItems.Add(CountTextWords(title).ToString)
                l.SubItems.Add(sex(sx))
                l.SubItems.Add(singer)
                l.SubItems.Add(title)
                dbView.Items.Add(l)

                addSong(songCount).ID = (lastID + i).ToString
                addSong(songCount).Lang = lang
                addSong(songCount).SingerList = singer
                addSong(songCount).Sex = sx
                ' Singer keeps the text before the first "&", so "A&B" stores Singer "A" and
                ' SingerList "A&B".
                If InStr(singer, "&") > 0 Then
                    singer = Mid(singer, 1, InStr(singer, "&") - 1)
                End If
                addSong(songCount).Singer = singer
                addSong(songCount).Word = CountTextWords(title)
                ' The channel comes from the default list, index plus one; a title containing
                ' "(MV)" in any letter case gets channel 3 instead.
                addSong(songCount).Channel = cmbDefaultChannel.SelectedIndex + 1
                If InStr(title.ToUpper, "(MV)") > 0 Then
                    addSong(songCount).Channel = 3
                End If


                addSong(songCount).Title = title
                addSong(songCount).dir = dirname
                addSong(songCount).filename = filename

                ' A staged song is complete only with title, first singer and language all
                ' non-empty; incomplete rows are shown in red and block btnAddtoDB_Click.
                If (title = "") Or (singer = "") Or (lang = "") Then
                    dbView.Items(songCount - 1).ForeColor = Color.Red
                    addSong(songCount).isOK = False
                Else
                    addSong(songCount).isOK = True
                End If

            Next
            ' newCount counts only the files that parsed; the error count covers rejected files
            ' and rejected names together.
            newCount = songCount
            labStatus.Text = String.Format("辨識結果：成功 {0} 首歌曲，失敗 {1} 首歌曲。", newCount, errCount)
            nowInAddMode = True
            btnAddtoDB.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' In add mode the selected song is removed only from staging; otherwise it is deleted from
    ''' qty_SongNew by the ID in txtID.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If nowInAddMode Then
            If MsgBox("是否要移除這首歌?", MsgBoxStyle.YesNo, "確認移除") = MsgBoxResult.Yes Then
                ' Later slots shift down one place to keep slot n behind row n-1. With newCount 5
                ' and row 1 selected (idx 2), slots 3 to 5 move to 2 to 4 and slot 5 is cleared.
                Dim idx As Integer = dbView.SelectedIndices(0) + 1
                For i As Integer = idx To newCount - 1
                    addSong(i) = addSong(i + 1)
                Next
                addSong(newCount) = Nothing
                newCount -= 1
                dbView.Items.Remove(dbView.SelectedItems(0))
                ' 清空相關欄位
                txtID.Clear()
                txtTitle.Clear()
                txtSingerList.Clear()
                txtWord.Clear()
                cmbSex.Text = ""
                cmbType.Text = ""
                cmbChannel.Text = ""
                txtFilename.Clear()
                txtPath.Clear()
                labCheckFile.Text = ""
                btnDelete.Enabled = False
                btnSave.Enabled = False
                labStatus.Text = "已成功移除歌曲。"
            End If
        Else
            If MsgBox("是否要刪除這首歌?", MsgBoxStyle.YesNo, "確認刪除") = MsgBoxResult.Yes Then
                Dim id As String = txtID.Text
                Dim sql As String = "DELETE FROM qty_SongNew WHERE ID = ?"

                Dim cmd As New OleDbCommand(sql, conn)
                cmd.Parameters.AddWithValue("?", id)
                '' 執行刪除
                Dim rowsAffected As Integer = cmd.ExecuteNonQuery()

                If rowsAffected > 0 Then

                    labStatus.Text = "已成功刪除歌曲。"
                    ' 更新 ListView
                    dbView.Items.Remove(dbView.SelectedItems(0))
                    ' 清空相關欄位
                    txtID.Clear()
                    txtTitle.Clear()
                    txtSingerList.Clear()
                    txtWord.Clear()
                    cmbSex.Text = ""
                    cmbType.Text = ""
                    cmbChannel.Text = ""
                    txtFilename.Clear()
                    txtPath.Clear()
                    labCheckFile.Text = ""
                    btnDelete.Enabled = False
                    btnSave.Enabled = False

                Else
                    labStatus.Text = "刪除歌曲失敗。"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a string from the first character of each title character's Spe_Juyin in Tbl_Spell,
    ''' one query per character. Characters with no entry add nothing, so a three-character title
    ''' with two matches gives two characters. The parameter name is ignored by OLE DB, which binds
    ''' by position.
    ''' </summary>
    Public Function getJuyin(ByVal Title As String) As String

        Dim sql As String = ""
        Dim yin As String = ""
        For i As Integer = 0 To Title.Length - 1
            Dim ch As String = Title.Substring(i, 1)
            sql = "SELECT * FROM Tbl_Spell WHERE Spe_CWord = ?"
            Dim juyinCmd As New OleDbCommand(sql, juyinConn)
            juyinCmd.Parameters.AddWithValue("@p1", ch)
            Dim juyinR As OleDbDataReader = juyinCmd.ExecuteReader
            If juyinR.Read Then
                yin &= juyinR("Spe_Juyin").ToString.Substring(0, 1)
            End If
            juyinR.Close()
        Next

        Return yin
    End Function
    ''' <summary>
    ''' Returns the Str_Stroke value of the title's first character only, or 0 when it has no entry.
    ''' An empty title makes Substring throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Function getStroke(ByVal Title As String) As Integer

        Dim sql As String = ""
        Dim stroke As Integer = 0
        Dim ch As String = Title.Substring(0, 1)
        sql = "SELECT * FROM Tbl_Stroke WHERE Str_CWord = ?"
        Dim juyinCmd As New OleDbCommand(sql, juyinConn)
        juyinCmd.Parameters.AddWithValue("@p1", ch)
        Dim juyinR As OleDbDataReader = juyinCmd.ExecuteReader
        If juyinR.Read Then
            stroke = CInt(juyinR("Str_Stroke").ToString)
        End If
        juyinR.Close()
        Return stroke
    End Function

    ''' <summary>
    ''' Finds a singer by exact name and returns its Singer_ID. An unknown name is inserted with its
    ''' sex and the values from getJuyin and getStroke, and the new ID is taken as the highest
    ''' Singer_ID afterwards, which relies on the new row holding that highest value. It returns 0
    ''' when the insert changes no row.
    ''' </summary>
    Public Function getSingerID(ByVal Singer As String, ByVal Sex As Integer) As Long

        Dim sql As String = ""
        Dim id As Long = 0
        sql = "SELECT * FROM Tbl_Singer WHERE Singer_Name = ?"
        Dim singerCmd As New OleDbCommand(sql, conn)
        singerCmd.Parameters.AddWithValue("@p1", Singer)
        Dim singerR As OleDbDataReader = singerCmd.ExecuteReader
        If singerR.Read Then
            id = CLng(singerR("Singer_ID").ToString)
        End If
        singerR.Close()
        If id = 0 Then
            sql = "INSERT INTO Tbl_Singer (Singer_Name, Singer_Sex, Singer_Juyin, Singer_Stroke) " &
                        "VALUES (?, ?, ?, ?)"

            Dim juyin As String = getJuyin(Singer)
            Dim stroke As Integer = getStroke(Singer)
            Dim cmd As New OleDbCommand(sql, conn)
            cmd.Parameters.AddWithValue("?", Singer)
            cmd.Parameters.AddWithValue("?", Sex)
            cmd.Parameters.AddWithValue("?", juyin)
            cmd.Parameters.AddWithValue("?", stroke)
            Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
            If rowsAffected > 0 Then
                sql = "SELECT TOP 1 Singer_ID FROM Tbl_Singer ORDER BY Singer_ID DESC"
                singerR = New OleDbCommand(sql, conn).ExecuteReader
                If singerR.Read Then
                    id = CLng(singerR("Singer_ID").ToString)
                End If
                singerR.Close()
            End If
        End If


        Return id
    End Function

    ''' <summary>
    ''' Inserts every staged song into tbl_song, but only if every slot is complete; one incomplete
    ''' song stops the whole batch before anything is written.
    ''' </summary>
    Private Sub btnAddtoDB_Click(sender As Object, e As EventArgs) Handles btnAddtoDB.Click

        Dim insertCount As Integer = 0
        Dim dataOK As Boolean = True
        For i As Integer = 1 To newCount
            If Not addSong(i).isOK Then dataOK = False
        Next
        If Not dataOK Then
            MsgBox("有歌曲資料不完整，請檢查後再加入。", MsgBoxStyle.Exclamation, "資料不完整")
            Exit Sub
        End If
        For i As Integer = 1 To newCount
            With addSong(i)
                ' As in saveData, the first singer is the text before the first "&" or "、", and
                ' the list is stored with "、".
                Dim singer As String = .SingerList.Replace("&", "、")
                If InStr(singer, "、") > 0 Then
                    singer = Mid(singer, 1, InStr(singer, "、") - 1)
                End If
                Dim singerList As String = .SingerList.Replace("&", "、")
                Dim juyin As String = ""
                Dim stroke As Integer = 0
                Dim singerID As Long = 0
                ' Title pronunciation and stroke are looked up only for a title with a word count
                ' above 0, which also keeps the empty-title case away from getStroke.
                If .Word > 0 Then
                    juyin = getJuyin(.Title)
                    stroke = getStroke(.Title)
                End If
                singerID = getSingerID(singer, .Sex)

                ' Song_Type is found by putting Lang into cmbType and reading its position: when
                ' Lang matches the third item, the type is 3. These assignments also raise
                ' DataChange, which is why btnSave is disabled at the end.
                cmbType.Text = .Lang
                cmbChannel.Text = cmbDefaultChannel.Text
                Dim sql As String = "INSERT INTO tbl_song (Song_ID, Song_Title, Song_Singer, Song_SingerList, Song_Word, Song_Type, Song_Channel, Song_Filename, Song_Path, Song_Juyin, Song_Stroke) "
                sql &= "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim cmd As New OleDbCommand(sql, conn)
                cmd.Parameters.AddWithValue("?", .ID)
                cmd.Parameters.AddWithValue("?", .Title)
                cmd.Parameters.AddWithValue("?", singerID)
                cmd.Parameters.AddWithValue("?", singerList)
                cmd.Parameters.AddWithValue("?", .Word)
                cmd.Parameters.AddWithValue("?", cmbType.SelectedIndex + 1)
                cmd.Parameters.AddWithValue("?", .Channel)
                cmd.Parameters.AddWithValue("?", .filename)
                cmd.Parameters.AddWithValue("?", .dir)
                cmd.Parameters.AddWithValue("?", juyin)
                cmd.Parameters.AddWithValue("?", stroke)
                Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
                ' insertCount adds up the rows each INSERT reports, so the message counts only
                ' songs that were written.
                insertCount += rowsAffected

            End With
        Next
        If insertCount > 0 Then
            labStatus.Text = String.Format("加入 {0} 首歌成功", insertCount)
        End If
        cmbType.Text = ""
        cmbChannel.Text = ""
        ' Staging is emptied after the insert, and the list is cleared so no row points at an
        ' emptied slot.
        For i As Integer = 1 To newCount
            addSong(i) = Nothing
        Next
        newCount = 0

        dbView.Items.Clear()

        btnSave.Enabled = False
        isEdit = False
    End Sub
End Class
