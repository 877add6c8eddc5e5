' Loads the karaoke player's settings from an INI file into shared module-level variables, opens
' the song and Juyin Access databases, and counts the words in a song title. StartAPP must run
' first: it resets the globals, seeds a missing config.ini, and then reads each key through
' readIniString or readIniValue, which write defaults back for missing keys. It reads sound-effect
' labels through the separate UTF-8 parser. dbOpen uses the songDB path set elsewhere and shares
' conn and juyinConn, which dbClose closes only while isDBOpen is set.
Imports System.Data.OleDb

Module Main
    ' Declare functions
    Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" _
        (ByVal lpApplicationName As String, ByVal lpKeyName As String,
         ByVal lpString As String, ByVal lpFileName As String) As Integer
    Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" _
        (ByVal lpApplicationName As String, ByVal lpKeyName As String,
         ByVal lpDefault As String, ByVal lpReturnedString As Text.StringBuilder,
         ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public version As Object = Application.ProductVersion
    Public mainScreen As Integer = 0
    Public playScreen As Integer = 1
    Public nowVolume As Integer = 100
    Public fixSingerMode As Boolean = False
    Public zoomModeStd As Integer = 3
    Public iniFileName As String = ".\config.ini"
    Public songDBPath As String = ".\"
    Public songFixPath As String = "{appDrive}"
    Public isDBOpen As Boolean = False
    Public songDB As String = ""
    ''' <summary>
    ''' Both connections are shared by the whole program; dbOpen opens them and dbClose closes them.
    ''' </summary>
    Public conn As New OleDbConnection
    Public juyinConn As New OleDbConnection
    Public topmostSetting As String = "No"
    ''' <summary>
    ''' Both arrays have six slots, but only indexes 1 to 5 are filled; slot 0 stays empty.
    ''' </summary>
    Public SoundButton(5) As String
    Public SoundFile(5) As String
    Public zoomAdjValue As String = "-0.028"
    Public zoomRatio As String = "0.35"
    Public soundVolume As Decimal = 0.7
    Public videoRender As String = "gpu"
    Public recordPath As String = "{appDrive}\JetKTV_Record\"
    Public recordRestart As Boolean = True
    Public recordType As String = "mp3"
    Public mixMode As Boolean = False
    Public mixRatio As Decimal = 0.2
    Public logoAtRight As Boolean = True
    Public deInterlace As Boolean = False
    Public screenScale As Decimal = 1
    Public remoter As Boolean = False

    ''' <summary>
    ''' Scans the file line by line instead of calling the profile API, and returns the first
    ''' matching key in the matching section, comparing names case-insensitively. A section header
    ''' that appears again later turns matching back on for that section.
    ''' </summary>
    Public Function ReadUtf8Ini(ByVal path As String, ByVal section As String, ByVal key As String,
                                Optional ByVal defaultValue As String = "") As String
        ' 檢查檔案是否存在
        If Not IO.File.Exists(path) Then
            Return defaultValue
        End If

        ' 以 UTF-8 讀取檔案並拆行
        Dim lines = IO.File.ReadAllLines(path, System.Text.Encoding.UTF8)
        Dim inTargetSection As Boolean = False

        For Each rawLine In lines
            Dim line As String = rawLine.Trim()

            ' 檢查是否為 section 行，格式為 [section]
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                Dim currentSection = line.Substring(1, line.Length - 2)
                inTargetSection = currentSection.Equals(section, StringComparison.OrdinalIgnoreCase)
            ElseIf inTargetSection Then
                ' 在目標 section 裡才解析 key=value
                If line.Contains("=") Then
                    ' Splitting into at most two parts keeps any further "=" inside the value, so
                    ' "a=b=c" gives key "a" and value "b=c".
                    Dim parts = line.Split(New Char() {"="c}, 2)
                    Dim fileKey = parts(0).Trim()
                    Dim fileValue = parts(1).Trim()

                    If fileKey.Equals(key, StringComparison.OrdinalIgnoreCase) Then
                        Return fileValue
                    End If
                End If
            End If
        Next

        ' 找不到就回傳預設值
        Return defaultValue
    End Function

    Public Sub writeIni(ByVal Section As String, ByVal ParamName As String, ByVal ParamVal As String)
        WritePrivateProfileString(Section, ParamName, ParamVal, iniFileName)
    End Sub

    Public Function ReadIni(ByVal Section As String, ByVal ParamName As String, ByVal ParamDefault As String) As String
        Dim objResult As New System.Text.StringBuilder(1024)
        ' The 1024-character buffer caps the returned value, and the API truncates longer values
        ' to fit.
        Call GetPrivateProfileString(Section, ParamName, ParamDefault, objResult, objResult.Capacity, iniFileName)
        Return objResult.ToString
    End Function

    ''' <summary>
    ''' The "ERR" default tells a missing key apart from an empty one, and a missing key gets the
    ''' caller's default written back. A stored value of literally "ERR" is also replaced this way.
    ''' </summary>
    Public Function readIniString(ByVal Section As String, ByVal ParamName As String, ByVal ParamDefault As String) As String
        Dim value As String = ""
        value = ReadIni(Section, ParamName, "ERR")
        If value = "ERR" Then
            value = ParamDefault
            writeIni(Section, ParamName, value)
        End If
        readIniString = value
    End Function
    ''' <summary>
    ''' Works like readIniString but uses -1 as the missing marker, so a stored -1 is overwritten
    ''' too. For example, a missing MixRatio reads as -1, becomes 0.3, and "0.3" is written to the
    ''' file.
    ''' </summary>
    Public Function readIniValue(ByVal Section As String, ByVal ParamName As String, ByVal ParamDefault As Decimal) As Decimal
        Dim value As Decimal = 0
        ' The returned string is converted to Decimal implicitly.
        value = ReadIni(Section, ParamName, "-1")
        If value = -1 Then
            value = ParamDefault
            writeIni(Section, ParamName, value.ToString)
        End If
        readIniValue = value
    End Function

    Public Sub StartAPP()
        '取多機變數
        mainScreen = 0
        playScreen = 0
        nowVolume = 100
        zoomModeStd = 3
        fixSingerMode = False
        songFixPath = "{appDrive}"
        logoAtRight = True
        zoomAdjValue = "-0.028"
        zoomRatio = "0.35"
        soundVolume = 0.7
        videoRender = "gpu"
        ' On first run these three keys are written before reading, so playScreen becomes 1 even
        ' though its read default below is 0.
        If Not IO.File.Exists(iniFileName) Then
            writeIni("Settings", "mainScreen", "0")
            writeIni("Settings", "playScreen", "1")
            writeIni("Settings", "volume", "100")
        End If
        mainScreen = readIniValue("Settings", "mainScreen", 0)
        playScreen = readIniValue("Settings", "playScreen", 0)
        ' The key is "Volume" here but "volume" when seeded; profile lookups ignore case, so both
        ' refer to the same entry.
        nowVolume = readIniValue("Settings", "Volume", 100)
        topmostSetting = readIniString("Settings", "Topmost", "No")
        logoAtRight = (readIniString("Settings", "logoAtRight", "Yes") = "Yes")
        deInterlace = (readIniString("Settings", "deInterlace", "No") = "Yes")
        zoomModeStd = readIniValue("Settings", "zoomMode", 3)
        fixSingerMode = (readIniString("Settings", "FixSingerMode", "No") = "Yes")
        mixMode = (readIniString("Settings", "MixMode", "No") = "Yes")
        mixRatio = readIniValue("Settings", "MixRatio", 0.3)
        songDBPath = readIniString("Settings", "SongDB", songDBPath)
        songFixPath = readIniString("Settings", "SongPath", "{appDrive}")
        recordPath = readIniString("Settings", "RecordPath", recordPath)
        recordType = LCase(readIniString("Settings", "RecordType", "mp3"))
        ' Any record type other than mp3 or wav falls back to mp3; the value is lower-cased first,
        ' so "WAV" is accepted.
        If recordType <> "mp3" And recordType <> "wav" Then
            recordType = "mp3"
        End If
        recordRestart = (readIniString("Settings", "recordRestart", "Yes") = "Yes")
        zoomAdjValue = readIniString("Adjustment", "zoomAdjValue", zoomAdjValue)
        zoomRatio = readIniString("Adjustment", "zoomRatio", zoomRatio)
        soundVolume = readIniValue("Adjustment", "soundVolume", soundVolume)
        videoRender = readIniString("Adjustment", "videoRender", videoRender)
        remoter = (readIniString("Adjustment", "remoter", "No") = "Yes")
        SoundButton(1) = "進場" : SoundButton(2) = "緊張" : SoundButton(3) = "金馬奔騰" : SoundButton(4) = "噓聲" : SoundButton(5) = "歡呼"
        SoundFile(1) = "Enter01.mp3" : SoundFile(2) = "MIF.mp3" : SoundFile(3) = "Gift03.mp3" : SoundFile(4) = "FX10.wav" : SoundFile(5) = "FX02.wav"

        ' The built-in labels and file names serve as defaults. Unlike readIniString, ReadUtf8Ini
        ' never writes missing keys back to the file.
        For i As Integer = 1 To 5
            SoundButton(i) = ReadUtf8Ini(iniFileName, "SoundEffects", "soundButton_" & i, SoundButton(i))
            SoundFile(i) = ReadUtf8Ini(iniFileName, "SoundEffects", "soundFile_" & i, SoundFile(i))
        Next
    End Sub

    Public Sub dbOpen()
        Dim cmd As New OleDbCommand
        ' songDB is the song.mdb of the folder that the settings tab has just checked.
        conn.ConnectionString =
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & songDB & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        conn.Open()
        ' The flag is set as soon as the song database opens, before the Juyin database is opened.
        isDBOpen = True
        cmd.CommandText = "Select * From tbl_Song"
        cmd.Connection = conn
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim fieldCount As Integer = dr.FieldCount
        dr.Close()
        ' Fourteen columns means Song_LastPlay is missing. Adding it and creating the qty_SongNew
        ' view raises the count to 15, so this upgrade runs only once per database.
        If fieldCount = 14 Then
            cmd.CommandText = "ALTER TABLE Tbl_Song ADD COLUMN Song_LastPlay DateTime"
            cmd.Connection = conn
            cmd.ExecuteNonQuery()
            cmd.CommandText = "CREATE VIEW qty_SongNew AS SELECT Tbl_Song.Song_ID AS ID, Tbl_Song.Song_Word AS Word, Tbl_Song.Song_Title AS Title, Tbl_Song.Song_Type AS TypeID, Tbl_Song.Song_Volume AS Volume, Tbl_Song.Song_Channel AS Channel, Tbl_Singer.Singer_ID AS SingerID, Tbl_Singer.Singer_Name AS Singer, Tbl_Song.Song_SingerList AS SingerList, Tbl_Song.Song_Path AS Path, Tbl_Song.Song_FileName AS FileName, Tbl_Singer.Singer_Sex AS Sex, Tbl_Song.Song_Count AS [Count], Tbl_Song.Song_CreateDate AS CreateDate, Tbl_Song.Song_LastPlay AS LastPlay, Tbl_Song.Song_Stroke AS Stroke, Tbl_Song.Song_Juyin AS Juyin FROM (Tbl_Singer INNER JOIN Tbl_Song ON Tbl_Singer.Singer_ID = Tbl_Song.Song_Singer) "
            cmd.ExecuteNonQuery()

        End If
        juyinConn.ConnectionString =
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=juyin.mdb;"
        juyinConn.Open()

    End Sub
    Public Sub dbClose()
        If isDBOpen Then
            conn.Close()
            juyinConn.Close()
            isDBOpen = False
        End If
    End Sub

    ''' <summary>
    ''' Counts each CJK unified ideograph (U+4E00 to U+9FFF) as one word and each unbroken run of
    ''' ASCII letters as one word. Digits, spaces and other symbols only end a run. For example,
    ''' "Hello 世界" gives 1 + 1 + 1 = 3.
    ''' </summary>
    Public Function CountTextWords(ByVal input As String) As Integer
        Dim asciiBuffer As String = ""
        Dim wordCount As Integer = 0

        ' 加入句尾分隔符（避免最後一段漏算）
        input = input.TrimEnd(" "c) & " "
        ' "(MV)" is removed before counting, so its letters never add a word.
        input = input.Replace("(MV)", "")
        For Each ch As Char In input
            Select Case True
                Case Char.IsLetter(ch) AndAlso AscW(ch) <= 127
                    ' ASCII 字母，累積到 buffer
                    asciiBuffer &= ch

                Case Else
                    ' 非 letter：先結算 asciiBuffer
                    If asciiBuffer.Length > 0 Then
                        ' 以空白分割 ASCII 片段
                        wordCount += Split(asciiBuffer, " "c, 1).Length
                        asciiBuffer = ""
                    End If

                    ' 處理 CJK 統一漢字
                    If ch >= ChrW(&H4E00) AndAlso ch <= ChrW(&H9FFF) Then
                        wordCount += 1
                    End If
            End Select
        Next

        ' 收尾：如果最後還有 ASCII 段
        If asciiBuffer.Length > 0 Then
            wordCount += Split(asciiBuffer, " "c, 1).Length
        End If

        Return wordCount
    End Function
End Module
