' Shows the player's settings in the form and writes the user's changes back through writeIni. It
' also lists songs from the SQLite song database so they can be edited. Form1_Load calls
' Main.StartAPP, fills the screen lists, then calls getIniData and initInterface(ADDNEW). Two flag
' pairs track unsaved changes: isINIFilling and isINIEdit for the settings, and isFilling and
' isEdit for the song editor. The INIEdit and DataChange handlers ignore events while their
' filling flag is set. When a dbView row is selected, nowInAddMode decides whether getNewData
' (import list) or getData (library) loads it.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Data.Sqlite

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Copies the current Main values into the settings controls. isINIFilling stays True the whole
    ''' time, so the Changed events these assignments raise do not reach INIEdit. At the end
    ''' isINIEdit is reset, so the form starts with no pending edits.
    ''' </summary>
    Public Sub getIniData()
        isINIFilling = True
        chkTopMost.Checked = TopMost
        chkMixMode.Checked = Main.mixMode
        chkFixSinger.Checked = Main.fixSingerMode
        cmbMixRatio.Text = Main.mixRatio.ToString("0.0")
        ' zoomModeStd counts from 1 but SelectedIndex counts from 0, so zoomModeStd 2 selects
        ' index 1. btnUpdate reads the number back from the first character of the item text.
        cmbZoomMode.SelectedIndex = Main.zoomModeStd - 1
        ' The trailing backslash is removed for display; btnUpdate adds exactly one back when
        ' saving.
        txtRecordPath.Text = Main.recordPath.TrimEnd("\")
        cmbRecordType.Text = Main.recordType
        chkRecordRestart.Checked = Main.recordRestart
        cmbLoadingLimit.Text = Main.loadingLimit.ToString("0")
        txtZoomRatio.Text = Main.zoomRatio
        txtZoomAdjValue.Text = Main.zoomAdjValue
        cmbSoundVolume.Text = Main.soundVolume.ToString("0.0")
        cmbVideoRander.Text = Main.videoRender
        txtPort.Text = Main.webServicePort.ToString()
        chkWebService.Checked = Main.webService

        cmbSongDisplayTime.Text = Main.songDisplayTime.ToString("0.0")
        ' The "0.0" format would show zero as "0.0", so zero is shown as "0" instead.
        If Main.songDisplayTime = 0 Then cmbSongDisplayTime.Text = "0"

        ' The list is rebuilt on every call. Its first entry is the literal "{appDrive}", followed
        ' by each ready drive with ":\" removed, so "C:\" becomes "C".
        cmbDriveList.Items.Clear()
        cmbDriveList.Items.Add("{appDrive}")
        Dim drives() As DriveInfo = DriveInfo.GetDrives()

        For Each drive As DriveInfo In drives
            If drive.IsReady Then
                cmbDriveList.Items.Add(drive.Name.Replace(":\", ""))
            End If
        Next
        cmbDriveList.Text = Main.songFixPath
        txtSongDB.Text = Main.songDBPath

        cmbDigits.Text = Main.songIDDigits.ToString
        ' Index 0 of cmbLogo stands for the right-hand logo position; btnUpdate sets logoAtRight
        ' by comparing the text with "右上方".
        If Main.logoAtRight Then
            cmbLogo.SelectedIndex = 0
        Else
            cmbLogo.SelectedIndex = 1
        End If
        chkDeInterlace.Checked = Main.deInterlace
        chkRemoter.Checked = Main.remoter

        cmbB1.Text = Main.B1
        cmbB2.Text = Main.B2
        cmbB3.Text = Main.B3
        cmbB4.Text = Main.B4
        cmbDefaultChannel.Text = Main.defaultChannel

        isINIFilling = False
        isINIEdit = False

    End Sub

    ''' <summary>
    ''' EDIT edits a library song, NEWSONG edits an entry in the import list, and ADDNEW adds a new
    ''' song. Any other value changes only nowMode.
    ''' </summary>
    Public Sub setEditMode(Mode As Integer)
        If Mode = EDIT Then
            grpEditor.Text = "歌曲資訊編輯"
            grpEditor.BackColor = Color.FromArgb(255, 234, 212)
            dbView.BackColor = Color.FromArgb(255, 234, 212)
            btnSave.Text = "更新歌庫資訊"
            btnDelete.Text = "刪除歌曲"
        ElseIf Mode = NEWSONG Then
            grpEditor.Text = "匯入歌曲編輯"
            grpEditor.BackColor = Color.FromArgb(222, 255, 222)
            dbView.BackColor = Color.FromArgb(222, 255, 222)
            btnSave.Text = "更新回加歌區"
            btnDelete.Text = "從加歌區刪除"
        ElseIf Mode = ADDNEW Then
            grpEditor.Text = "新增歌曲"
            grpEditor.BackColor = Color.FromArgb(192, 220, 255)
            dbView.BackColor = Color.FromArgb(222, 222, 222)
            btnSave.Text = "新增歌曲"
            btnDelete.Text = "-------"
            txtID.Text = "新增歌曲"
        End If
        nowMode = Mode

    End Sub

    ''' <summary>
    ''' Disables the add, save and delete buttons, applies the requested mode, and rebuilds the list
    ''' view. ListView.Clear removes columns as well as items, so calling this again does not
    ''' duplicate the six columns.
    ''' </summary>
    Public Sub initInterface(Optional Mode As Integer = EDIT)
        setBtnAddtoDB(False)
        setBtnSave(False)
        setBtnDelete(False)

        setEditMode(Mode)
        With dbView
            .Clear()
            .View = View.Details
            .Columns.Add("曲號", 62, HorizontalAlignment.Center)
            .Columns.Add("語系", 50, HorizontalAlignment.Center)
            .Columns.Add("字部", 47, HorizontalAlignment.Center)
            .Columns.Add("性別", 47, HorizontalAlignment.Center)
            .Columns.Add("歌手", 120, HorizontalAlignment.Left)
            .Columns.Add("曲名", 198, HorizontalAlignment.Left)
            .FullRowSelect = True
            .GridLines = True

        End With
        labShow.Text = ""

    End Sub

    ''' <summary>
    ''' isINIFilling is set before StartAPP and before the screen combos are filled, so the
    ''' selection changes made here are not treated as user edits. getIniData clears the flag at the
    ''' end.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tabSound.Enabled = False
        isINIFilling = True
        Main.StartAPP()
        Dim mainDefautScreenExsit, playDefautScreenExsit As Boolean


        Dim screens = Screen.AllScreens '取得所有螢幕
        For I As Integer = 0 To screens.Length - 1

            Dim currentScreen As Screen = screens(I)
            Dim isPrimary = ""
            If currentScreen.Primary Then
                isPrimary = " (主螢幕)"
            End If

            ' Each item starts with the zero-based screen index, for example "0. 螢幕#1: 1920x1080
            ' (主螢幕)". btnUpdate saves the first character with Mid, so only single-digit indexes
            ' survive a round trip.
            Dim screenInfo As String =
                    String.Format("{0}. 螢幕#{1}: {2}x{3}",
                       I, I + 1, currentScreen.Bounds.Width, currentScreen.Bounds.Height)
            If isPrimary <> "" Then
                screenInfo = screenInfo & isPrimary
            End If

            cmbMainScreen.Items.Add(screenInfo)
            cmbPlayScreen.Items.Add(screenInfo)

            If I = Main.mainScreen Then
                cmbMainScreen.SelectedIndex = I
                mainDefautScreenExsit = True
            End If
            If I = Main.playScrren Then
                cmbPlayScreen.SelectedIndex = I
                playDefautScreenExsit = True
            End If
        Next
        ' If the saved screen index is not among the current screens, the first screen is
        ' selected.
        If Not mainDefautScreenExsit Then
            cmbMainScreen.SelectedIndex = 0
        End If
        If Not playDefautScreenExsit Then
            cmbPlayScreen.SelectedIndex = 0
        End If

        Me.Text = "JetKTV 2025 設定 ver." & My.Application.Info.Version.ToString()

        cmbSexSQL.SelectedIndex = 0
        cmbWordSQL.SelectedIndex = 0
        cmbTypeSQL.SelectedIndex = 0

        getIniData()
        ' The form opens in add-new mode with an empty song list.
        initInterface(ADDNEW)
    End Sub

    Private Sub btnSongDBFolder_Click(sender As Object, e As EventArgs) Handles btnSongDBFolder.Click
        If folder.ShowDialog = DialogResult.OK Then
            txtSongDB.Text = folder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Builds an optional WHERE clause from the sex, word-count and language combos and the search
    ''' box, then fills dbView from qty_SongNew. clearEditArea and initInterface() return the editor
    ''' to EDIT mode first.
    ''' </summary>
    Private Sub btnShowSongs_Click(sender As Object, e As EventArgs) Handles btnShowSongs.Click
        clearEditArea()
        initInterface()
        Dim sql As String
        Dim sexSql As String = ""
        Dim wordSQL As String = ""
        Dim typeSql As String = ""

        '------------------- sex ---------------

        Select Case cmbSexSQL.Text
            ' Text that matches no case, such as an "all" option, leaves sexSql empty, so no sex
            ' condition is added. The type and word selections work the same way.
            Case "女"
                sexSql = " sex = 0 "
            Case "男"
                sexSql = " sex = 1"
            Case "團體"
                sexSql = " sex = 2"
        End Select

        '------------------- type ---------------

        Select Case cmbTypeSQL.Text
            Case "國語"
                typeSql = " TypeID = 1 "
            Case "台語"
                typeSql = " TypeID = 2 "
            Case "粵語"
                typeSql = " TypeID = 3 "
            Case "客語"
                typeSql = " TypeID = 4 "
            Case "英語"
                typeSql = " TypeID = 5 "
            Case "日語"
                typeSql = " TypeID = 6 "
        End Select

        '------------- Word --------------
        Select Case cmbWordSQL.Text
            Case "1-2字部"
                wordSQL = " Word <= 2 "
            Case "3字部"
                wordSQL = " Word = 3 "
            Case "4字部"
                wordSQL = " Word = 4 "
            Case "5字部"
                wordSQL = " Word = 5 "
            Case "6字部"
                wordSQL = " Word = 6 "
            Case "7字部"
                wordSQL = " Word = 7 "
            Case "8字部"
                wordSQL = " Word = 8 "
            Case "9字部以上"
                wordSQL = " Word >= 9 "

        End Select


        ' Conditions are joined with AND in the order sex, word, type, search. For example, 男 with
        ' 3字部 gives " sex = 1 AND  Word = 3 ", and " WHERE " is added only when at least one
        ' condition exists.
        Dim whereString As String = ""

        If sexSql <> "" Then
            whereString = sexSql
        End If
        If wordSQL <> "" Then
            If whereString <> "" Then
                whereString = whereString & " AND "
            End If
            whereString = whereString & wordSQL
        End If

        If typeSql <> "" Then
            If whereString <> "" Then
                whereString = whereString & " AND "
            End If
            whereString = whereString & typeSql
        End If

        If txtSearch.Text.Trim <> "" Then
            If whereString <> "" Then
                whereString = whereString & " AND "
            End If
            ' The search text is passed as the @search parameter. Lowering both sides with INSTR
            ' makes it a case-insensitive substring match on either the title or the singer list.
            whereString = whereString & " (INSTR(LOWER(Title), LOWER(@search)) > 0 OR INSTR(LOWER(SingerList), LOWER(@search)) > 0) "
        End If

        If whereString <> "" Then
            whereString = " WHERE " & whereString
        End If

        ' The newest songs by CreateDate come first.
        sql = $"SELECT * FROM qty_SongNew {whereString} order by CreateDate Desc"

        Dim reader As SqliteDataReader

        Dim command As New SqliteCommand(sql, conn)
        If txtSearch.Text.Trim <> "" Then
            command.Parameters.AddWithValue("@search", txtSearch.Text.Trim)
        End If
        reader = command.ExecuteReader
        Dim counter As Integer = 0
        ' Val reads non-numeric text in cmbTop as 0, so no row is shown.
        Dim max As Integer = Val(cmbTop.Text)

        ' The loop ends when the rows run out or after max rows. A value of -1 in cmbTop means no
        ' limit.
        Do While reader.Read And (max = -1 Or counter < max)
            counter += 1
            Dim item As New ListViewItem(reader("ID").ToString())
            ' A separate tbl_type query per row turns TypeID into a language title. Full-width
            ' spaces are then stripped from that title.
            Dim reader2 As SqliteDataReader = New SqliteCommand($"Select * from tbl_type where type_id ={reader("TypeID")}", conn).ExecuteReader
            reader2.Read()
            item.SubItems.Add(reader2("Type_Title").ToString.Replace("　", ""))
            reader2.Close()
            item.SubItems.Add(reader("Word").ToString())
            ' A sex value of 1 shows as 男 and 2 as 團; any other value shows as 女.
            Dim sex As String = "女"
            If reader("sex").ToString() = "1" Then
                sex = "男"
            ElseIf reader("sex").ToString() = "2" Then
                sex = "團"
            End If
            item.SubItems.Add(sex)
            item.SubItems.Add(reader("SingerList").ToString())
            item.SubItems.Add(reader("Title").ToString())
            dbView.Items.Add(item)


        Loop
        reader.Close()
        labShow.Text = $"共顯示 {dbView.Items.Count} 首歌曲"
        ' With nowInAddMode off, selecting a row loads the library song through getData.
        nowInAddMode = False

    End Sub

    ''' <summary>
    ''' The database file is always song.db inside the typed folder. For example, "D:\KTV\" gives
    ''' "D:\KTV\song.db", and ".\" resolves against the current directory. When the file exists, any
    ''' open connection is closed and disposed before dbOpen reconnects.
    ''' </summary>
    Private Sub txtSongDB_TextChanged(sender As Object, e As EventArgs) Handles txtSongDB.TextChanged
        songDB = txtSongDB.Text.TrimEnd("\") & "\song.db"
        If Not File.Exists(songDB) Then
            labCheckSongDB.ForeColor = Color.Red
            labCheckSongDB.Text = "歌曲資料庫檔案不存在，請確認路徑是否正確。"
        Else
            labCheckSongDB.ForeColor = Color.Green
            labCheckSongDB.Text = "已確認歌曲資料庫檔案存在。"

            If isDBOpen Then
                conn.Close()
                isDBOpen = False
                conn.Dispose()
            End If
            dbOpen()

        End If

    End Sub

    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        dbClose()
    End Sub

    ''' <summary>
    ''' Loads import-list entry id into the editor. Callers pass a 1-based position, which
    ''' dbView_SelectedIndexChanged gets by adding 1 to the row index.
    ''' </summary>
    Public Sub getNewData(id As Integer)

        With addSong(id)
            Dim SexArr() As String = {"女性", "男性", "團體"}

            setEditMode(NEWSONG)
            labNewID.Text = id.ToString
            txtID.Text = "待編"
            txtTitle.Text = .Title
            ' "、" separators in the singer list are shown as "&".
            txtSingerList.Text = .SingerList.Replace("、", "&")
            txtWord.Text = .Word.ToString
            cmbType.Text = .Lang
            txtFilename.Text = .filename
            txtPath.Text = .dir
            ' Sex is used directly as an index into SexArr, so only the values 0, 1 and 2 map to a
            ' label.
            cmbSex.Text = SexArr(.Sex)

            ' Channel counts from 1, so channel 1 selects combo index 0.
            cmbChannel.SelectedIndex = .Channel - 1
            cmbChannel.Text = cmbChannel.Items(cmbChannel.SelectedIndex)
            ' A path containing youtube, bilibili, facebook or url is treated as an online song,
            ' and the local file check is skipped.
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtPath.Text.ToLower, "youtube|bilibili|facebook|url") Then
                If Not File.Exists(txtPath.Text.TrimEnd("\") & "\" & txtFilename.Text) Then
                    labCheckFile.ForeColor = Color.Red
                    labCheckFile.Text = "歌曲檔案不存在，請確認是否正確。"
                Else
                    labCheckFile.ForeColor = Color.Green
                    labCheckFile.Text = "已確認歌曲檔案存在。"
                End If
            Else
                labCheckFile.ForeColor = Color.Blue
                labCheckFile.Text = "雲端歌曲(URL)。"
            End If

            ' Save stays disabled until DataChange sees a user edit. Clearing isFilling lets later
            ' edits through to DataChange.
            setBtnSave(False)
            setBtnDelete(True)
            isEdit = False
            isFilling = False

        End With
    End Sub

    Private Sub dbView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dbView.SelectedIndexChanged
        If dbView.SelectedItems.Count > 0 Then
            If nowInAddMode Then
                ' Import-list rows are addressed by position, so row 0 becomes entry 1.
                getNewData(dbView.SelectedIndices(0) + 1)
            Else
                Dim item As ListViewItem = dbView.SelectedItems(0)
                txtID.Text = item.Text
                ' Library rows are looked up by the song ID shown in the first column.
                getData(txtID.Text)
            End If


        End If
    End Sub

    Private Sub btnBrower_Click(sender As Object, e As EventArgs) Handles btnBrower.Click
        fileDialog.InitialDirectory = txtPath.Text.TrimEnd("\")
        fileDialog.Filter = "歌曲檔|*.mpg;*.mpeg;*.mp4;*.mkv;*.avi;*.mov"

        If fileDialog.ShowDialog = DialogResult.OK Then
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
    ''' Shared handler for every editor field. Outside filling it marks the song as edited and
    ''' enables Save.
    ''' </summary>
    Private Sub DataChange(sender As Object, e As EventArgs) Handles cmbSex.SelectedIndexChanged, txtTitle.TextChanged, txtSingerList.TextChanged, txtWord.TextChanged, cmbType.SelectedIndexChanged, cmbChannel.SelectedIndexChanged, txtFilename.TextChanged, txtPath.TextChanged
        If Not isFilling Then
            isEdit = True
            setBtnSave(True)
        End If

    End Sub

    Private Sub btnWordCalc_Click(sender As Object, e As EventArgs) Handles btnWordCalc.Click
        ' The word count is computed from the trimmed title.
        txtWord.Text = CountTextWords(txtTitle.Text.Trim).ToString
    End Sub

    Private Sub btnSameFolder_Click(sender As Object, e As EventArgs) Handles btnSameFolder.Click
        ' Setting the text raises txtSongDB_TextChanged, which then looks for song.db relative to
        ' the current directory.
        txtSongDB.Text = ".\"
    End Sub

    ''' <summary>
    ''' Shared handler for every settings control. Outside filling it marks the settings as edited
    ''' and enables the update button.
    ''' </summary>
    Private Sub INIEdit(sender As Object, e As EventArgs) Handles chkMixMode.CheckedChanged, chkFixSinger.CheckedChanged, chkTopMost.CheckedChanged, cmbPlayScreen.SelectedIndexChanged, cmbMainScreen.SelectedIndexChanged, cmbMixRatio.TextChanged, cmbDriveList.SelectedIndexChanged, cmbRecordType.TextChanged, chkRecordRestart.CheckedChanged, txtRecordPath.TextChanged, cmbZoomMode.SelectedIndexChanged, txtZoomRatio.TextChanged, txtZoomAdjValue.TextChanged, cmbSoundVolume.TextChanged, cmbVideoRander.SelectedIndexChanged, cmbLogo.SelectedIndexChanged, chkDeInterlace.CheckedChanged, chkRemoter.CheckedChanged, chkWebService.CheckedChanged, cmbDigits.TextChanged, txtPort.TextChanged, cmbSongDisplayTime.TextChanged

        If Not isINIFilling Then
            isINIEdit = True
            btnUpdate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the settings to Main and the INI file one after another in a fixed order. CDec and
    ''' CLng raise an exception on empty or non-numeric text. If the port check fails, the method
    ''' exits after the earlier settings have already been written, and btnUpdate stays enabled.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' The screen index is the first character of the combo text, which initInterface's screen
        ' loop sets to the zero-based index.
        Main.mainScreen = Mid(cmbMainScreen.Text, 1, 1)
        writeIni("Settings", "MainScreen", mainScreen.ToString)
        Main.playScrren = Mid(cmbPlayScreen.Text, 1, 1)
        writeIni("Settings", "PlayScreen", Main.playScrren.ToString)
        zoomModeStd = Mid(cmbZoomMode.Text, 1, 1)
        writeIni("Settings", "ZoomMode", Main.zoomModeStd.ToString)
        TopMost = chkTopMost.Checked
        writeIni("Settings", "topmost", TopMost.ToString)

        Main.songDisplayTime = CDec(cmbSongDisplayTime.Text)
        Main.writeIni("Settings", "songDisplayTime", Main.songDisplayTime.ToString("0.0"))

        Main.fixSingerMode = chkFixSinger.Checked
        If Main.fixSingerMode Then
            Main.writeIni("Settings", "FixSingerMode", "Yes")
        Else
            Main.writeIni("Settings", "FixSingerMode", "No")
        End If

        Main.deInterlace = chkDeInterlace.Checked
        If Main.deInterlace Then
            Main.writeIni("Settings", "deInterlace", "Yes")
        Else
            Main.writeIni("Settings", "deInterlace", "No")
        End If

        Main.remoter = chkRemoter.Checked
        If Main.remoter Then
            Main.writeIni("Adjustment", "remoter", "Yes")
        Else
            Main.writeIni("Adjustment", "remoter", "No")
        End If



        Main.mixMode = chkMixMode.Checked
        If Main.mixMode Then
            Main.writeIni("Settings", "mixMode", "Yes")
        Else
            Main.writeIni("Settings", "mixMode", "No")
        End If

        Main.mixRatio = cmbMixRatio.Text
        Main.writeIni("Settings", "mixRatio", Main.mixRatio.ToString("0.0"))

        Main.songFixPath = cmbDriveList.Text
        Main.writeIni("Settings", "songPath", Main.songFixPath)

        Main.songDBPath = txtSongDB.Text.TrimEnd("\") & "\"
        Main.writeIni("Settings", "songDB", Main.songDBPath)

        Main.songIDDigits = cmbDigits.Text
        Main.writeIni("Settings", "songIDDigits", Main.songIDDigits.ToString())

        ' logoAtRight is True only when the text is exactly "右上方".
        logoAtRight = cmbLogo.Text = "右上方"
        If logoAtRight Then
            Main.writeIni("Settings", "logoAtRight", "Yes")
        Else
            Main.writeIni("Settings", "logoAtRight", "No")
        End If

        ' The path is stored with exactly one trailing backslash, whether or not the user typed
        ' one.
        Main.recordPath = txtRecordPath.Text.TrimEnd("\") & "\"
        Main.writeIni("Settings", "recordPath", Main.recordPath)

        Main.recordRestart = chkRecordRestart.Checked
        If Main.recordRestart Then
            Main.writeIni("Settings", "recordRestart", "Yes")
        Else
            Main.writeIni("Settings", "recordRestart", "No")
        End If

        Main.recordType = cmbRecordType.Text
        Main.writeIni("Settings", "recordType", Main.recordType)

        Main.zoomAdjValue = txtZoomAdjValue.Text
        Main.writeIni("Adjustment", "zoomAdjValue", Main.zoomAdjValue)

        Main.zoomRatio = txtZoomRatio.Text
        Main.writeIni("Adjustment", "zoomRatio", Main.zoomRatio)

        Main.soundVolume = CDec(cmbSoundVolume.Text)
        Main.writeIni("Adjustment", "soundVolume", Main.soundVolume.ToString("0.0"))

        Main.videoRender = cmbVideoRander.Text
        Main.writeIni("Adjustment", "videoRender", Main.videoRender)

        Main.webServicePort = CLng(txtPort.Text)

        ' Ports outside 1024–65535 are rejected. Nothing from here on is written, including the
        ' web-service checkbox.
        If Main.webServicePort < 1024 Or Main.webServicePort > 65535 Then
            MessageBox.Show("請輸入有效的網頁服務埠號（1024-65535）。", "錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Main.writeIni("Adjustment", "webport", Main.webServicePort.ToString)
        End If


        ' The checkbox state is written only to the INI key "webWervice"; Main.webService is not
        ' assigned in this method.
        If chkWebService.Checked Then
            Main.writeIni("Adjustment", "webWervice", "Yes")
        Else
            Main.writeIni("Adjustment", "webWervice", "No")
        End If


        labStatus.Text = "設定已儲存。"

        btnUpdate.Enabled = False
        ' After saving, StartAPP runs again and getIniData refreshes the controls from Main, which
        ' also clears isINIEdit.
        Main.StartAPP()
        getIniData()
    End Sub

End Class
