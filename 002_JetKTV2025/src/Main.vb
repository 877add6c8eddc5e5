' Keeps the program's shared state in one module: it loads settings from an INI file, opens the
' song database over OLE DB, and builds menus as two parallel arrays of display text and action
' codes. StartAPP resets the defaults and reads the settings, writing back any key that is
' missing. It then fills in the {appDrive} placeholders, calls dbOpen and fills the language list
' with languageSetting. After that, loadMenu dispatches on the action codes stored in menuFunction
' and refills menu, menuFunction and menuItem for Form1 to show. lastMenu records the navigation
' path. StartAPP must run before loadMenu, because every query uses conn and several menus read
' langMenu.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports System.IO

Module Main
    Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Copies the value, or lpDefault when the key is absent, into the StringBuilder, stopping at
    ''' nSize characters.
    ''' </summary>
    Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Declared without a type, so it holds an Object.
    ''' </summary>
    Public version = Application.ProductVersion
    ''' <summary>
    ''' StartAPP sets mainScreen and playScreen to 0 before reading them, so these initial values
    ''' count only until it runs.
    ''' </summary>
    Public mainScreen As Integer = 0
    Public playScreen As Integer = 1
    Public nowVolume As Integer = 100
    Public isPaused As Boolean = False
    Public nowDuration As Long = -1
    Public nowPos As Decimal = 0
    Public songTitle As String = ""

    Public isPlaying As Boolean = False
    Public isLoading As Boolean = False

    Public canZoom As Boolean = True
    Public firstEnter As Boolean = False

    Public youtube As Boolean = False
    Public nowPitch = 0
    Public fixSingerMode As Boolean = False

    Public karaokeMode As Boolean = True
    Public StereoMode As Boolean = True

    Public multiChannel As Integer = 0

    Public zoomMode As Integer = 3
    Public zoomModeStd As Integer = 3
    ''' <summary>
    ''' A relative path, used by File.Exists, the profile API wrappers and ReadUtf8Ini alike.
    ''' </summary>
    Public iniFileName As String = ".\config.ini"

    Public songDB As String = ".\"
    ''' <summary>
    ''' StartAPP replaces the placeholder with the drive letter of the startup path.
    ''' </summary>
    Public songFixPath As String = "{appDrive}"
    Public isDBOpen As Boolean = False
    ''' <summary>
    ''' The one connection that every query in this module uses; dbOpen opens it.
    ''' </summary>
    Public conn As OleDbConnection = New OleDbConnection()
    ''' <summary>
    ''' Both arrays are read from index 1 up to menuItem. Slots past menuItem can still hold text
    ''' from an earlier, longer menu.
    ''' </summary>
    Public menu(5000) As String
    Public menuFunction(5000) As String
    Public menuItem As Integer = 0
    Public nowLang As String = ""
    ''' <summary>
    ''' Filled from index 1 by languageSetting; langItem holds the count.
    ''' </summary>
    Public langMenu(200) As String
    Public langItem As Integer = 0
    Public searchText As String = ""

    Public topmostSetting As String = "No"

    Public menuX As Integer = 0
    Public autoPlaySQL As String = ""
    Public autoPlayMode As Boolean = False
    ''' <summary>
    ''' Only indexes 1 to 5 are used; index 0 stays empty.
    ''' </summary>
    Public SoundButton(5) As String
    Public SoundFile(5) As String
    ''' <summary>
    ''' Kept as the raw strings read from the INI file, not converted to numbers.
    ''' </summary>
    Public zoomAdjValue As String = "-0.028"
    Public zoomRatio As String = "0.35"
    Public soundVolume As Decimal = 0.7
    Public videoRender As String = "gpu"
    Public recordPath As String = "{appDrive}" & "\JetKTV_Record\"
    Public recordRestart As Boolean = True
    Public recordType As String = "mp3"
    Public mixMode As Boolean = False
    Public mixRatio As Decimal = 0.2
    Public logoAtRight As Boolean = True
    Public deInterlace As Boolean = False
    Public screenScale As Decimal = 1
    Public remoter As Boolean = False
    Public loadingLimit As Integer = 10

    ''' <summary>
    ''' A navigation stack of action codes at depths 1 to 10. The main menu sits at depth 1, each
    ''' fixed submenu at depth 2, and deeper levels stop at 10.
    ''' </summary>
    Public lastMenu(10) As String
    Public lastMenuSelect(10) As Integer
    Public lastMenuPos As Integer = 1

    ''' <summary>
    ''' When isBackMenu is set, loadMenu records nothing. loadMenu clears needListMenu when it only
    ''' queued songs or started auto-play, so the list need not be redrawn.
    ''' </summary>
    Public isBackMenu As Boolean = False
    Public needListMenu As Boolean = True
    ''' <summary>
    ''' Parses the file itself as UTF-8 instead of going through the profile API. Section and key
    ''' names match without regard to case, and the first match wins. If the file, section or key is
    ''' absent, defaultValue comes back.
    ''' </summary>
    Public Function ReadUtf8Ini(ByVal path As String, ByVal section As String, ByVal key As String, Optional ByVal defaultValue As String = "") As String
        If Not File.Exists(path) Then Return defaultValue

        Dim currentSection As String = ""
        For Each line In File.ReadAllLines(path, Encoding.UTF8)
            Dim trimmedLine = line.Trim()

            If trimmedLine.StartsWith("[") AndAlso trimmedLine.EndsWith("]") Then
                ' Only the brackets are removed, so "[ Settings ]" gives " Settings " with its
                ' spaces and does not match "Settings".
                currentSection = trimmedLine.Substring(1, trimmedLine.Length - 2)
            ElseIf currentSection.Equals(section, StringComparison.OrdinalIgnoreCase) AndAlso trimmedLine.Contains("=") Then
                ' The limit of two parts splits at the first "=" only, so "a=b=c" gives key "a"
                ' and value "b=c".
                Dim parts = trimmedLine.Split(New Char() {"="c}, 2)
                If parts(0).Trim().Equals(key, StringComparison.OrdinalIgnoreCase) Then
                    Return parts(1).Trim()
                End If
            End If
        Next

        Return defaultValue ' 找不到時回傳預設值
    End Function

    Public Sub writeIni(Section As String, ParamName As String, ParamVal As String)
        ' The Win32 call creates the file, the section or the key as needed.
        WritePrivateProfileString(Section, ParamName, ParamVal, iniFileName)
    End Sub
    Public Function ReadIni(Section As String, ParamName As String, ParamDefault As String) As String
        ' Values longer than the buffer come back cut short. The call's return value is not
        ' checked.
        Dim Temp As New StringBuilder(1024)
        GetPrivateProfileString(Section, ParamName, ParamDefault, Temp, Temp.Capacity, iniFileName)
        Return Temp.ToString
    End Function
    Public Function readIniString(Section As String, ParamName As String, ParamDefault As String) As String
        ' "ERR" marks a missing key. The default is then written back, so after the first run the
        ' file lists every key that was read. A value stored as "ERR" is treated the same way.
        Dim val As String = ""
        val = ReadIni(Section, ParamName, "ERR")
        If val = "ERR" Then
            val = ParamDefault
            writeIni(Section, ParamName, val)
        End If
        Return val
    End Function
    Public Function readIniValue(Section As String, ParamName As String, ParamDefault As Decimal) As Decimal
        Dim val As Decimal = 0
        ' The returned string is converted to Decimal implicitly. Both a missing key and a stored
        ' -1 give ParamDefault, which is then saved; for example, a missing loadingLimit becomes
        ' 10 and is written to the file.
        val = ReadIni(Section, ParamName, "-1")
        If val = -1 Then
            val = ParamDefault
            writeIni(Section, ParamName, ParamDefault.ToString)
        End If
        Return val
    End Function

    Public Sub StartAPP()
        ' Resets the globals first, so a second call starts from the same defaults as the first.
        mainScreen = 0
        playScreen = 0
        nowVolume = 100
        isPaused = False
        nowDuration = -1
        nowPos = 0
        songTitle = ""
        zoomMode = 3
        zoomModeStd = 3
        fixSingerMode = False
        songFixPath = "{appDrive}"
        logoAtRight = True
        zoomAdjValue = "-0.028"
        zoomRatio = "0.35"
        soundVolume = 0.7
        videoRender = "gpu"

        ' When there is no INI file, three keys are seeded; this is how playScreen starts at 1,
        ' while readIniValue's default of 0 applies only when the key is missing later.
        If File.Exists(iniFileName) = False Then
            writeIni("Settings", "mainScreen", "0")
            writeIni("Settings", "playScreen", "1")
            writeIni("Settings", "volume", "100")
        End If
        mainScreen = Convert.ToInt32(readIniValue("Settings", "mainScreen", 0))
        playScreen = Convert.ToInt32(readIniValue("Settings", "playScreen", 0))
        nowVolume = Convert.ToInt32(readIniValue("Settings", "Volume", 100))
        topmostSetting = readIniString("Settings", "Topmost", "No")
        ' Flags are true only for exactly "Yes". The comparison is case-sensitive, so "yes" reads
        ' as No.
        logoAtRight = (readIniString("Settings", "logoAtRight", "Yes") = "Yes")
        deInterlace = (readIniString("Settings", "deInterlace", "No") = "Yes")
        zoomModeStd = Convert.ToInt32(readIniValue("Settings", "zoomMode", 3))
        loadingLimit = Convert.ToInt32(readIniValue("Settings", "loadingLimit", 10))
        fixSingerMode = (readIniString("Settings", "FixSingerMode", "No") = "Yes")
        mixMode = (readIniString("Settings", "MixMode", "No") = "Yes")
        mixRatio = readIniValue("Settings", "MixRatio", 0.3D)
        songDB = readIniString("Settings", "SongDB", songDB)
        songFixPath = readIniString("Settings", "SongPath", "{appDrive}")
        recordPath = readIniString("Settings", "RecordPath", recordPath)
        recordType = LCase(readIniString("Settings", "RecordType", "mp3"))
        ' After lowercasing, any type other than mp3 or wav falls back to mp3.
        If recordType <> "mp3" And recordType <> "wav" Then recordType = "mp3"
        Dim strAppDrive As String
        strAppDrive = Path.GetPathRoot(Application.StartupPath)
        ' GetPathRoot of a path such as "D:\App" returns "D:\", and Mid keeps only "D", with no
        ' colon.
        If songFixPath = "{appDrive}" Then songFixPath = Mid(strAppDrive, 1, 1)

        zoomAdjValue = readIniString("Adjustment", "zoomAdjValue", zoomAdjValue)
        zoomRatio = readIniString("Adjustment", "zoomRatio", zoomRatio)
        soundVolume = readIniValue("Adjustment", "soundVolume", soundVolume)
        videoRender = readIniString("Adjustment", "videoRender", videoRender)
        remoter = (readIniString("Adjustment", "remoter", "No") = "Yes")

        ' Only the letter replaces the placeholder, so the INI value must supply the colon;
        ' "{appDrive}:\Songs\" becomes "D:\Songs\". This has to happen before dbOpen, which builds
        ' its data source from songDB.
        If InStr(songDB, "{appDrive}") > 0 Then songDB = Replace(songDB, "{appDrive}", Mid(strAppDrive, 1, 1))
        If InStr(recordPath, "{appDrive}") > 0 Then recordPath = Replace(recordPath, "{appDrive}", Mid(strAppDrive, 1, 1))
        ' If the open fails, a message is shown and StartAPP returns early. The language list and
        ' sound effects then keep the values they had before.
        If Not isDBOpen Then
            Try
                dbOpen()
            Catch ex As Exception
                MsgBox("無法開啟資料庫連線，請檢查 song.mdb 是否存在或路徑是否正確。", MsgBoxStyle.Critical, "錯誤")
                Return
            End Try
        End If
        languageSetting()

        SoundButton(1) = "進場"
        SoundButton(2) = "緊張"
        SoundButton(3) = "金馬奔騰"
        SoundButton(4) = "噓聲"
        SoundButton(5) = "歡呼"

        SoundFile(1) = "Enter01.mp3"
        SoundFile(2) = "MIF.mp3"
        SoundFile(3) = "Gift03.mp3"
        SoundFile(4) = "FX10.wav"
        SoundFile(5) = "FX02.wav"
        ' The defaults above apply unless the SoundEffects section overrides them with keys
        ' soundButton_1 to soundButton_5 and soundFile_1 to soundFile_5. Unlike readIniString,
        ' missing keys are not written back.
        For i = 1 To 5
            SoundButton(i) = ReadUtf8Ini(iniFileName, "SoundEffects", "soundButton_" & i, SoundButton(i))
            SoundFile(i) = ReadUtf8Ini(iniFileName, "SoundEffects", "soundFile_" & i, SoundFile(i))
        Next
    End Sub

    Public Sub dbOpen()
        Dim cmd As New OleDbCommand
        ' "song.mdb" is appended directly, so songDB must end with a path separator; ".\" gives
        ' ".\song.mdb".
        conn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & songDB & "song.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        conn.Open()
        ' Set only after Open succeeds, because a failed Open throws before reaching it.
        isDBOpen = True

        cmd.CommandText = "Select * From tbl_Song"
        cmd.Connection = conn
        Dim dtr1 As OleDbDataReader = cmd.ExecuteReader
        Dim dtr1Col As Integer
        ' The column count tells whether the table is the 14-column layout that lacks
        ' Song_LastPlay.
        dtr1Col = dtr1.FieldCount
        dtr1.Close()

        ' Adds the LastPlay column and the qty_SongNew view. Once the column is added, the count
        ' is no longer 14, so this step does not run again.
        If dtr1Col = 14 Then
            cmd.CommandText = "ALTER TABLE Tbl_Song ADD COLUMN Song_LastPlay DateTime"
            cmd.Connection = conn
            cmd.ExecuteNonQuery()

            ' Joins singers to songs and renames the columns (ID, Word, TypeID, Count, LastPlay
            ' and the rest) to the names that every song query in this module uses. Count is
            ' bracketed because it is also an SQL function name.
            cmd.CommandText = "CREATE VIEW qty_SongNew AS SELECT Tbl_Song.Song_ID AS ID, Tbl_Song.Song_Word AS Word, Tbl_Song.Song_Title AS Title, Tbl_Song.Song_Type AS TypeID, Tbl_Song.Song_Volume AS Volume, Tbl_Song.Song_Channel AS Channel, Tbl_Singer.Singer_ID AS SingerID, Tbl_Singer.Singer_Name AS Singer, Tbl_Song.Song_SingerList AS SingerList, Tbl_Song.Song_Path AS Path, Tbl_Song.Song_FileName AS FileName, Tbl_Singer.Singer_Sex AS Sex, Tbl_Song.Song_Count AS [Count], Tbl_Song.Song_CreateDate AS CreateDate, Tbl_Song.Song_LastPlay AS LastPlay, Tbl_Song.Song_Stroke AS Stroke, Tbl_Song.Song_Juyin AS Juyin FROM (Tbl_Singer INNER JOIN Tbl_Song ON Tbl_Singer.Singer_ID = Tbl_Song.Song_Singer) "
            cmd.ExecuteNonQuery()
        End If

    End Sub
    Public Sub dbClose()
        ' The flag makes a second call do nothing.
        If isDBOpen Then
            conn.Close()
            isDBOpen = False
        End If
    End Sub
    Public Sub languageSetting()
        ' Titles are stored in Type_ID order. loadMenu later uses each entry's position as the
        ' TypeID, so entries match the type IDs only when those run 1, 2, 3 and so on.
        Dim cmd As OleDbCommand = New OleDbCommand("Select * from Tbl_type order by Type_ID", conn)
        Dim dtr As OleDbDataReader = cmd.ExecuteReader
        Dim i As Integer = 0
        While dtr.Read
            i = i + 1
            langMenu(i) = dtr("Type_Title").ToString
        End While

        dtr.Close()
        langItem = i
    End Sub

    ''' <summary>
    ''' Ten entries whose codes carry the number that loadMenu compares with the view's Word column;
    ''' strok_10 also covers every value above 10.
    ''' </summary>
    Public Sub strokeSetting()
        menu(1) = vbTab & vbTab & vbTab & vbTab & "一字部"
        menu(2) = vbTab & vbTab & vbTab & vbTab & "二字部"
        menu(3) = vbTab & vbTab & vbTab & vbTab & "三字部"
        menu(4) = vbTab & vbTab & vbTab & vbTab & "四字部"
        menu(5) = vbTab & vbTab & vbTab & vbTab & "五字部"
        menu(6) = vbTab & vbTab & vbTab & vbTab & "六字部"
        menu(7) = vbTab & vbTab & vbTab & vbTab & "七字部"
        menu(8) = vbTab & vbTab & vbTab & vbTab & "八字部"
        menu(9) = vbTab & vbTab & vbTab & vbTab & "九字部"
        menu(10) = vbTab & vbTab & vbTab & vbTab & "十字部以上"
        menuFunction(1) = "strok_1"
        menuFunction(2) = "strok_2"
        menuFunction(3) = "strok_3"
        menuFunction(4) = "strok_4"
        menuFunction(5) = "strok_5"
        menuFunction(6) = "strok_6"
        menuFunction(7) = "strok_7"
        menuFunction(8) = "strok_8"
        menuFunction(9) = "strok_9"
        menuFunction(10) = "strok_10"
        menuItem = 10
    End Sub

    ''' <summary>
    ''' Works in two steps. Fixed menus fill the arrays, record func at a set depth and exit. Every
    ''' other code is split by prefix, and the text after the prefix supplies a query value; for
    ''' example, "singer_123" selects SingerID=123.
    ''' </summary>
    Public Sub loadMenu(func As String)
        Dim isBasic As Boolean = False
        needListMenu = True
        Select Case func
            Case "main"
                menu(1) = vbTab & vbTab & vbTab & vbTab & "語　系　點　歌"
                menu(2) = vbTab & vbTab & vbTab & vbTab & "歌　手　點　歌"
                menu(3) = vbTab & vbTab & vbTab & vbTab & "排　行　點　歌"
                menu(4) = vbTab & vbTab & vbTab & vbTab & "新　進　歌　曲"
                menu(5) = vbTab & vbTab & vbTab & vbTab & "自　播　專　區"
                menu(6) = vbTab & vbTab & vbTab & vbTab & "點　播　記　錄"

                menuFunction(1) = "language"
                menuFunction(2) = "singer"
                menuFunction(3) = "ranking"
                menuFunction(4) = "newsong"
                menuFunction(5) = "autoplay"
                menuFunction(6) = "history"
                menuItem = 6
                isBasic = True
                lastMenuPos = 1

            Case "language"
                ' Each entry's code is "lang_" followed by its position in langMenu.
                For i = 1 To langItem
                    menu(i) = vbTab & vbTab & vbTab & vbTab & langMenu(i)
                    menuFunction(i) = "lang_" & i
                Next
                menuItem = langItem
                isBasic = True
                lastMenuPos = 2

            Case "singer"
                menu(1) = vbTab & vbTab & vbTab & vbTab & "女　歌　手"
                menu(2) = vbTab & vbTab & vbTab & vbTab & "男　歌　手"
                menu(3) = vbTab & vbTab & vbTab & vbTab & "團　體"

                menuFunction(1) = "sex_0"
                menuFunction(2) = "sex_1"
                menuFunction(3) = "sex_2"
                menuItem = 3
                isBasic = True
                lastMenuPos = 2

            Case "ranking"
                ' Uses the first four languages, with full-width spaces removed from each title
                ' before the suffix is added.
                For i = 1 To 4
                    menu(i) = vbTab & vbTab & vbTab & vbTab & langMenu(i).Replace("　", "") & "排行榜"
                    menuFunction(i) = "ranking_" & i
                Next
                menuItem = 4
                isBasic = True
                lastMenuPos = 2

            Case "newsong"
                For i = 1 To 4
                    menu(i) = vbTab & vbTab & vbTab & vbTab & "新進" & langMenu(i).Replace("　", "") & "歌曲"
                    menuFunction(i) = "newsong_" & i
                Next
                menuItem = 4
                isBasic = True
                lastMenuPos = 2

            Case "autoplay"
                menu(1) = vbTab & vbTab & vbTab & vbTab & "國語排行自播"
                menu(2) = vbTab & vbTab & vbTab & vbTab & "台語排行自播"
                menu(3) = vbTab & vbTab & vbTab & vbTab & "國台語排行自播"
                menu(4) = vbTab & vbTab & vbTab & vbTab & "全部國語自播"
                menu(5) = vbTab & vbTab & vbTab & vbTab & "全部台語自播"
                menu(6) = vbTab & vbTab & vbTab & vbTab & "全部國台語自播"
                menu(7) = vbTab & vbTab & vbTab & vbTab & "國語排行隨機點歌"
                menu(8) = vbTab & vbTab & vbTab & vbTab & "台語排行隨機點歌"
                menu(9) = vbTab & vbTab & vbTab & vbTab & "國台語排行隨機點歌"

                menuFunction(1) = "autoplay_1"
                menuFunction(2) = "autoplay_2"
                menuFunction(3) = "autoplay_3"
                menuFunction(4) = "autoplay_4"
                menuFunction(5) = "autoplay_5"
                menuFunction(6) = "autoplay_6"
                menuFunction(7) = "autoadd_1"
                menuFunction(8) = "autoadd_2"
                menuFunction(9) = "autoadd_3"

                menuItem = 9
                isBasic = True
                lastMenuPos = 2

        End Select

        If isBasic Then
            ' Writing at a fixed depth replaces whatever entry was stored there from an earlier,
            ' deeper path.
            lastMenu(lastMenuPos) = func
            Exit Sub
        End If

        If Mid(func, 1, 4) = "sex_" Then
            ' Only one character after "sex_" is read, so the code is one digit, converted
            ' implicitly to Integer.
            menuItem = loadSinger(Mid(func, 5, 1))
        ElseIf Mid(func, 1, 7) = "singer_" Then
            menuItem = loadSong("Select * from qty_songnew where SingerID=" & Mid(func, 8) & " order by Word, Title", -1)
        ElseIf Mid(func, 1, 5) = "lang_" Then
            ' Saves the language position for the stroke queries that follow; this step only shows
            ' the stroke menu.
            nowLang = Mid(func, 6)
            strokeSetting()
        ElseIf Mid(func, 1, 6) = "strok_" Then
            If Mid(func, 7).Trim = "10" Then
                ' Code 10 uses >= so longer titles are included, sorted by Word; other codes match
                ' Word exactly.
                menuItem = loadSong("Select * from qty_songnew where TypeID=" & nowLang & " and Word>=" & Mid(func, 7) & " order by Word, Title", -1)
            Else
                menuItem = loadSong("Select * from qty_songnew where TypeID=" & nowLang & " and Word=" & Mid(func, 7) & " order by Title", -1)
            End If
        ElseIf Mid(func, 1, 8) = "ranking_" Then
            ' One digit after the prefix selects the type. Ranking shows at most 200 songs by play
            ' count; new songs show at most 100 by creation date.
            menuItem = loadSong("Select  * from qty_songnew where TypeID=" & Mid(func, 9, 1) & " order by Count desc", 200)
        ElseIf Mid(func, 1, 8) = "newsong_" Then
            menuItem = loadSong("Select  * from qty_songnew where TypeID=" & Mid(func, 9, 1) & " order by CreateDate desc", 100)
        ElseIf func = "history" Then
            ' Lists the songs that updatePlayCount has stamped, newest first, up to 100.
            menuItem = loadSong("Select  * from qty_songnew where LastPlay is not NULL order by LastPlay desc", 100)
        ElseIf Mid(func, 1, 5) = "song" & vbTab Then
            ' The whole tab-separated code that loadSong built is passed on. This branch returns
            ' before the stack update below, so choosing a song never adds a level.
            Form1.addQue(func)
            Form1.doLostFocus()
            needListMenu = False
            Return
        ElseIf Mid(func, 1, 9) = "autoplay_" Then
            ' The SQL ordering relies on the database's own Rnd. A negative argument reseeds it
            ' for each row from the current time and the song ID, which gives a shuffled order.
            Randomize()
            ' A digit outside 1 to 6 matches no case, so autoPlaySQL keeps its previous text.
            Dim playMode As Integer = CInt(Mid(func, 10, 1))
            Select Case playMode
                Case 1 '國語排行榜自播
                    autoPlaySQL = "Select * from qty_songnew where TypeID=1 and Count>0 order by Rnd(-Timer()*[ID])"
                Case 2 '台語排行榜自播
                    autoPlaySQL = "Select * from qty_songnew where TypeID=2 and Count>0 order by Rnd(-Timer()*[ID])"
                Case 3 '國台語排行榜自播
                    autoPlaySQL = "Select * from qty_songnew where (TypeID=1 or TypeID=2) and Count>0 order by Rnd(-Timer()*[ID])"
                Case 4 '國語全部自播
                    autoPlaySQL = "Select * from qty_songnew where TypeID=1 order by Rnd(-Timer()*[ID])"
                Case 5 '台語全部自播
                    autoPlaySQL = "Select * from qty_songnew where TypeID=2 order by Rnd(-Timer()*[ID])"
                Case 6 '國台語全部自播
                    autoPlaySQL = "Select * from qty_songnew where TypeID=1 or TypeID=2 order by Rnd(-Timer()*[ID])"
            End Select
            Dim autoDtr As OleDbDataReader = New OleDbCommand(autoPlaySQL, conn).ExecuteReader
            ' Reads only far enough to know that at least one song matches.
            Dim hasRecord As Boolean = autoDtr.Read
            autoDtr.Close()
            ' Starts playback only when the list is empty and the player is either idle or already
            ' in auto mode.
            If Form1.lstFilename.Items.Count = 0 And (Not isPlaying Or autoPlayMode) And hasRecord Then
                autoPlayMode = True
                Form1.playNext()
            End If
        ElseIf Mid(func, 1, 8) = "autoadd_" Then
            Randomize()
            Dim playMode As Integer = CInt(Mid(func, 9, 1))
            Dim autoSql As String = ""
            Select Case playMode
                Case 1 '國語排行隨機點歌
                    autoSql = "Select * from qty_songnew where TypeID=1 and Count>0 order by Rnd(-Timer()*[ID])"
                Case 2 '台語排行隨機點歌
                    autoSql = "Select * from qty_songnew where TypeID=2 and Count>0 order by Rnd(-Timer()*[ID])"
                Case 3 '國台語排行隨機點歌
                    autoSql = "Select * from qty_songnew where (TypeID=1 or TypeID=2) and Count>0 order by Rnd(-Timer()*[ID])"
            End Select
            Dim autoDtr As OleDbDataReader = New OleDbCommand(autoSql, conn).ExecuteReader()
            Dim ii As Integer = 0
            ' Queues up to ten random songs, in the same code format loadSong writes to
            ' menuFunction.
            While autoDtr.Read And ii < 10
                ii = ii + 1
                Form1.addQue("song" & vbTab & autoDtr("Title").ToString & vbTab & autoDtr("Path").ToString & vbTab & autoDtr("FileName").ToString & vbTab & autoDtr("Channel").ToString & vbTab & autoDtr("SingerList").ToString & vbTab & autoDtr("ID").ToString & vbTab & autoDtr("Sex") & vbTab & autoDtr("SingerID").ToString)
            End While
            autoDtr.Close()
        End If
        ' Going back reuses the recorded entry instead of pushing a new one. Auto-play and random add
        ' act on the list shown, as a song does, and are no level.
        If Mid(func, 1, 4) = "auto" Then
            needListMenu = False
        ElseIf Not isBackMenu Then
            ' Deeper levels stop at 10, so a move at depth 10 overwrites the top entry.
            lastMenuPos = Math.Min(10, lastMenuPos + 1)
            lastMenu(lastMenuPos) = func
        End If
        Form1.doLostFocus()
    End Sub
    Public Sub SearchSong(SearchStr As String)
        ' Quotes are doubled because the text sits inside SQL string literals. A song matches when
        ' the text appears in its Title or SingerList, with at most 200 shown. The navigation
        ' stack is not changed.
        Dim safeStr As String = Replace(SearchStr, "'", "''")
        menuItem = loadSong("Select  * from qty_songnew where InStr(Title, '" & safeStr & "') > 0 or Instr(SingerList,'" & safeStr & "')>0  order by Word, TypeID, Title", 200)
    End Sub

    ''' <summary>
    ''' Pass n as -1 for no limit; otherwise at most n rows are kept, so 250 matches with n=100 give
    ''' 100. Returns the count, which callers store in menuItem.
    ''' </summary>
    Public Function loadSong(sql As String, n As Integer) As Integer
        Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
        Dim dtr1 As OleDbDataReader = cmd.ExecuteReader

        Dim i As Integer = 0
        While dtr1.Read And (n = -1 Or i < n)
            i = i + 1
            ' Display text in tab-separated fields: SingerList, ID, Sex, Channel, Title.
            menu(i) = dtr1("SingerList").ToString & vbTab & dtr1("ID").ToString & vbTab & dtr1("Sex").ToString & vbTab & dtr1("Channel").ToString & vbTab & dtr1("Title").ToString
            ' Action code: "song", then Title, Path, FileName, Channel, SingerList, ID, Sex and
            ' SingerID, in the order the auto-add branch also uses.
            menuFunction(i) = "song" & vbTab & dtr1("Title").ToString & vbTab & dtr1("Path").ToString & vbTab & dtr1("FileName").ToString & vbTab & dtr1("Channel").ToString & vbTab & dtr1("SingerList").ToString & vbTab & dtr1("ID").ToString & vbTab & dtr1("Sex").ToString & vbTab & dtr1("SingerID").ToString
        End While
        dtr1.Close()
        Return i
    End Function

    ''' <summary>
    ''' Lists singers of one sex, ordered by stroke count. Each code "singer_" plus the ID leads to
    ''' that singer's songs in loadMenu.
    ''' </summary>
    Public Function loadSinger(sex As Integer) As Integer
        Dim cmd As OleDbCommand = New OleDbCommand("Select * from tbl_singer where singer_sex=" & sex & " order by singer_stroke", conn)
        Dim dtr As OleDbDataReader = cmd.ExecuteReader
        Dim i As Integer = 0
        While dtr.Read
            i = i + 1
            menu(i) = dtr("singer_Stroke") & "劃" & vbTab & vbTab & vbTab & vbTab & dtr("singer_name").ToString
            menuFunction(i) = "singer_" & dtr("singer_id").ToString
        End While
        dtr.Close()
        Return i
    End Function
    ''' <summary>
    ''' Adds one to Song_Count, which the ranking menus sort by and the Count&gt;0 filters in the
    ''' auto modes depend on.
    ''' </summary>
    Public Sub updatePlayCount(songID As String)
        ' The date is written with the invariant culture, so "/" and ":" stay as Access reads them
        ' whatever the system's separators. Quotes in songID are doubled because it is compared as
        ' a text literal. LastPlay set here feeds the history menu.
        Dim uSql As String = "Update Tbl_song set Song_Count=Song_Count+1, Song_lastPlay=#" & System.DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "# where Song_ID='" & Replace(songID, "'", "''") & "'"
        Dim cmd As OleDbCommand = New OleDbCommand(uSql, conn)
        cmd.ExecuteNonQuery()
    End Sub

End Module
