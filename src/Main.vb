Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>
''' Shared program state: StartAPP fills the setting fields below through readIni, and dbOpen and
''' dbClose own the two SQLite connections that the form and the tests reach through conn, juyinConn
''' and isDBOpen.
''' </summary>
Module Main
    ' 設定值，由 StartAPP 從 JetKTV.ini 讀入
    Public mainScreen, playScrren, zoomModeStd, loadingLimit, songIDDigits As Integer
    Public mixRatio, songDisplayTime, soundVolume As Decimal
    Public webServicePort As Long
    ''' <summary>
    ''' Each flag is True only when StartAPP finds the text "Yes" for its key; any other value, or
    ''' no value, leaves it False.
    ''' </summary>
    Public mixMode, fixSingerMode, recordRestart, deInterlace, remoter, logoAtRight, webService As Boolean
    Public recordPath, recordType, zoomRatio, zoomAdjValue, videoRender, songFixPath, songDBPath, B1, B2, B3, B4, defaultChannel As String

    ''' <summary>
    ''' The ini file sits in the program's own folder, which is why the tests save its text and put
    ''' it back around each run.
    ''' </summary>
    Public iniFileName As String = Path.Combine(My.Application.Info.DirectoryPath, "JetKTV.ini")

    ' 歌庫 (song.db) 與注音筆劃字典 (juyin.db) 的連線
    Public songDB As String
    Public conn As SqliteConnection
    Public juyinConn As SqliteConnection
    Public isDBOpen As Boolean = False

    ''' <summary>
    ''' Each readIni call rereads the whole file, so the file is read once per key; until this runs
    ''' the fields keep their defaults.
    ''' </summary>
    Public Sub StartAPP()
        mainScreen = Val(readIni("Settings", "MainScreen"))
        playScrren = Val(readIni("Settings", "PlayScreen"))
        zoomModeStd = Val(readIni("Settings", "ZoomMode"))
        ' TopMost is set on Form1's default instance and is compared with "True", the text the
        ' settings tab writes for it, not "Yes".
        Form1.TopMost = readIni("Settings", "topmost") = "True"
        songDisplayTime = Val(readIni("Settings", "songDisplayTime"))
        loadingLimit = Val(readIni("Settings", "loadingLimit"))
        fixSingerMode = readIni("Settings", "FixSingerMode") = "Yes"
        deInterlace = readIni("Settings", "deInterlace") = "Yes"
        mixMode = readIni("Settings", "mixMode") = "Yes"
        mixRatio = Val(readIni("Settings", "mixRatio"))
        songFixPath = readIni("Settings", "songPath")
        songDBPath = readIni("Settings", "songDB")
        songIDDigits = Val(readIni("Settings", "songIDDigits"))
        logoAtRight = readIni("Settings", "logoAtRight") = "Yes"
        recordPath = readIni("Settings", "recordPath")
        recordRestart = readIni("Settings", "recordRestart") = "Yes"
        recordType = readIni("Settings", "recordType")

        remoter = readIni("Adjustment", "remoter") = "Yes"
        zoomAdjValue = readIni("Adjustment", "zoomAdjValue")
        zoomRatio = readIni("Adjustment", "zoomRatio")
        soundVolume = Val(readIni("Adjustment", "soundVolume"))
        videoRender = readIni("Adjustment", "videoRender")
        webServicePort = Val(readIni("Adjustment", "webport"))
        ' The key is read as "webWervice", the same spelling the settings test expects the form to
        ' write.
        webService = readIni("Adjustment", "webWervice") = "Yes"

        B1 = readIni("addSong", "field_01")
        B2 = readIni("addSong", "field_02")
        B3 = readIni("addSong", "field_03")
        B4 = readIni("addSong", "field_04")
        defaultChannel = readIni("addSong", "defaultChannel")
    End Sub

    ''' <summary>
    ''' Reads one key of a section from iniFileName. A missing file, section or key gives "".
    ''' </summary>
    Function readIni(section As String, key As String) As String
        ' Section and key names match without regard to case, and the first matching key in a
        ' matching section wins. The value keeps everything after the first "=", so "[Settings]"
        ' followed by " ZoomMode = 1 " gives "1".
        If Not File.Exists(iniFileName) Then Return ""
        Dim inSection As Boolean = False
        For Each line As String In File.ReadAllLines(iniFileName, Encoding.UTF8)
            Dim t As String = line.Trim
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                ' A later header that does not match turns inSection off again, so keys from the
                ' next section are never taken.
                inSection = String.Equals(t.Substring(1, t.Length - 2).Trim, section, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso t.Contains("=") Then
                If String.Equals(t.Substring(0, t.IndexOf("=")).Trim, key, StringComparison.OrdinalIgnoreCase) Then
                    Return t.Substring(t.IndexOf("=") + 1).Trim
                End If
            End If
        Next
        Return ""
    End Function

    Sub writeIni(section As String, key As String, value As String)
        WriteUtf8Ini(iniFileName, section, key, value)
    End Sub

    ''' <summary>
    ''' Replaces the key's line in its section, or adds the key after the section's last entry, or
    ''' adds the section at the end. The file is created when there is none.
    ''' </summary>
    Sub WriteUtf8Ini(fileName As String, section As String, key As String, value As String)
        Dim lines As New List(Of String)
        If File.Exists(fileName) Then lines.AddRange(File.ReadAllLines(fileName, Encoding.UTF8))
        Dim sectionLine As Integer = -1
        Dim lastEntry As Integer = -1
        ' The scan stops at the first header after the matching section, so only the first such
        ' section is edited. lastEntry follows that section's last non-blank line, so a new key
        ' goes in before any blank lines that separate sections.
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                If sectionLine >= 0 Then Exit For
                If String.Equals(t.Substring(1, t.Length - 2).Trim, section, StringComparison.OrdinalIgnoreCase) Then
                    sectionLine = i
                    lastEntry = i
                End If
            ElseIf sectionLine >= 0 AndAlso t <> "" Then
                lastEntry = i
                If t.Contains("=") AndAlso String.Equals(t.Substring(0, t.IndexOf("=")).Trim, key, StringComparison.OrdinalIgnoreCase) Then
                    ' The replaced line is rewritten as key=value with the caller's spelling of
                    ' the key, so any spacing around the old "=" is lost.
                    lines(i) = key & "=" & value
                    File.WriteAllLines(fileName, lines, New UTF8Encoding(False))
                    Exit Sub
                End If
            End If
        Next
        If sectionLine >= 0 Then
            ' For the lines "[A]", "x=1", "y=2", "", "[B]", adding z to A leaves lastEntry at
            ' "y=2", so "z=5" is inserted before the blank line.
            lines.Insert(lastEntry + 1, key & "=" & value)
        Else
            lines.Add("[" & section & "]")
            lines.Add(key & "=" & value)
        End If
        ' UTF8Encoding(False) writes no byte-order mark, while reading with Encoding.UTF8 accepts
        ' files with or without one.
        File.WriteAllLines(fileName, lines, New UTF8Encoding(False))
    End Sub

    ''' <summary>
    ''' songDB must be set before this runs. The library connection is opened on every call, while
    ''' the read-only juyin.db connection beside the program is opened once and kept until dbClose.
    ''' </summary>
    Sub dbOpen()
        ' SQLite opens the path itself, so the "\" that the form joins becomes the platform's separator.
        conn = New SqliteConnection("Data Source=" & songDB.Replace("\", Path.DirectorySeparatorChar))
        conn.Open()
        isDBOpen = True
        If juyinConn Is Nothing Then
            juyinConn = New SqliteConnection("Data Source=" & Path.Combine(My.Application.Info.DirectoryPath, "juyin.db") & ";Mode=ReadOnly")
            juyinConn.Open()
        End If
    End Sub

    Sub dbClose()
        If isDBOpen Then
            conn.Close()
            isDBOpen = False
        End If
        ' juyinConn is set back to Nothing so the next dbOpen opens it again.
        If juyinConn IsNot Nothing Then
            juyinConn.Close()
            juyinConn = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The word count (字數) of a title: each CJK character counts one, each run of Latin letters
    ''' or digits counts one, and spaces and punctuation count none.
    ''' </summary>
    Function CountTextWords(text As String) As Integer
        ' Letters or digits at code points from &H2E80 up count one each; other letters and digits
        ' count once per run. So "愛你 2 Love" gives 1 for 愛, 1 for 你, then 1 each for the runs "2"
        ' and "Love", 4 in all. Kana lie above &H2E80, so "すき、好き" also gives 4.
        Dim count As Integer = 0
        Dim inWord As Boolean = False
        For Each ch As Char In If(text, "")
            If Not Char.IsLetterOrDigit(ch) Then
                inWord = False
            ElseIf AscW(ch) >= &H2E80 Then
                count += 1
                inWord = False
            ElseIf Not inWord Then
                count += 1
                inWord = True
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' The tbl_type id of a language name; any other name gives 1 (國語).
    ''' </summary>
    Function getTypeID(lang As String) As Integer
        ' Matching is on the exact name, so an empty or unlisted name falls through to 1.
        Select Case lang
            Case "台語"
                Return 2
            Case "粵語"
                Return 3
            Case "客語"
                Return 4
            Case "英語"
                Return 5
            Case "日語"
                Return 6
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Splits a YouTube, Bilibili or Facebook video link into the cloud folder name that getData
    ''' recognizes and the video's id. Any other text gives False.
    ''' </summary>
    Function ParseVideoUrl(url As String, ByRef folderPart As String, ByRef filePart As String) As Boolean
        Dim patterns(,) As String = {
            {"youtube", "youtube\.com/watch\?(?:[^#]*&)?v=([\w-]+)"},
            {"youtube", "youtu\.be/([\w-]+)"},
            {"bilibili", "bilibili\.com/video/(BV\w+)"},
            {"facebook", "facebook\.com/[^?#]*/videos/(\d+)"},
            {"facebook", "facebook\.com/watch/?\?(?:[^#]*&)?v=(\d+)"}}
        For i As Integer = 0 To patterns.GetLength(0) - 1
            Dim m As Match = Regex.Match(If(url, ""), patterns(i, 1), RegexOptions.IgnoreCase)
            If m.Success Then
                folderPart = patterns(i, 0)
                filePart = m.Groups(1).Value
                Return True
            End If
        Next
        ' On False the ByRef arguments keep whatever the caller passed.
        Return False
    End Function
End Module
