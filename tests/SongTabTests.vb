Imports System.IO
Imports JetKTVConfig

''' <summary>
''' The song tab lists songs with filters, loads a picked song, and saves, deletes and adds songs.
''' It also uses the form's helpers for singers, IDs, juyin and strokes.
''' </summary>
Public Class SongTabTests
    Inherits FormTest

    Public Sub New()
        f.TabControl1.SelectedTab = f.tabSongEdit
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Three songs with distinct create dates: 10001's file is written only by the test that needs
    ''' it, 10002 sits in the youtube cloud folder, and 10003's file never exists.
    ''' </summary>
    Private Sub SeedThree()
        Seed("10001", "晴天", "周杰倫", 1, 2, 1, "2026-01-01 10:00:00", libFolder, "a.mp4")
        Seed("10002", "Hello", "Adele", 0, 1, 5, "2026-01-03 10:00:00", "youtube", "YQHsXMglC9A")
        Seed("10003", "月亮代表我的心", "鄧麗君", 0, 7, 1, "2026-01-02 10:00:00", libFolder, "missing.mp4")
    End Sub

    ''' <summary>
    ''' Sets all four filters and the limit, clicks show, and returns the first column of each row,
    ''' the song ID.
    ''' </summary>
    Private Function Listed(sex As String, type As String, word As String, search As String, Optional top As String = "300") As String()
        f.cmbSexSQL.Text = sex
        f.cmbTypeSQL.Text = type
        f.cmbWordSQL.Text = word
        f.txtSearch.Text = search
        f.cmbTop.Text = top
        f.btnShowSongs.PerformClick()
        Return f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray()
    End Function

    ''' <summary>
    ''' Everything is listed first so the song is on screen. DoEvents lets the selection load it
    ''' into the edit fields.
    ''' </summary>
    Private Sub Pick(id As String)
        Listed("全部", "全部", "全部", "")
        f.dbView.Items.Cast(Of ListViewItem).First(Function(r) r.Text = id).Selected = True
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ShowSongsListsTheSongsNewestFirst()
        SeedThree()
        f.btnShowSongs.PerformClick()
        ' The newest create date comes first: 10002, then 10003, then 10001.
        Assert.Equal({"10002|英語|1|女|Adele|Hello", "10003|國語|7|女|鄧麗君|月亮代表我的心", "10001|國語|2|男|周杰倫|晴天"}, Rows())
        Assert.Equal("共顯示 3 首歌曲", f.labShow.Text)
    End Sub

    <Fact>
    Public Sub ShowSongsFiltersBySexLanguageWordsSearchAndLimit()
        SeedThree()
        ' Word filters match Song_Word: 1-2字部 takes 1 and 2, and 7字部 takes 7. The search matches
        ' title or singer text without regard to case, and a limit of 1 keeps only the newest
        ' song.
        Assert.Equal({"10002", "10001"}, Listed("全部", "全部", "1-2字部", ""))
        Assert.Equal({"10003"}, Listed("全部", "全部", "7字部", ""))
        Assert.Equal({"10001"}, Listed("男", "全部", "全部", ""))
        Assert.Equal({"10002"}, Listed("全部", "英語", "全部", ""))
        Assert.Equal({"10003"}, Listed("女", "國語", "全部", ""))
        Assert.Equal({"10002"}, Listed("全部", "全部", "全部", "hELLo"))
        Assert.Equal({"10001"}, Listed("全部", "全部", "全部", "周杰"))
        Assert.Empty(Listed("男", "英語", "全部", ""))
        Assert.Equal({"10002"}, Listed("全部", "全部", "全部", "", "1"))
        Assert.Equal("共顯示 1 首歌曲", f.labShow.Text)
    End Sub

    <Fact>
    Public Sub PickingASongLoadsItAndChecksItsFile()
        SeedThree()
        File.WriteAllText(Path.Combine(libFolder, "a.mp4"), "")
        Pick("10001")
        Assert.Equal({"10001", "晴天", "周杰倫", "2", "男性", "國語", "左伴右唱", "a.mp4"},
                     {f.txtID.Text, f.txtTitle.Text, f.txtSingerList.Text, f.txtWord.Text, f.cmbSex.Text, f.cmbType.Text, f.cmbChannel.Text, f.txtFilename.Text})
        ' The file label is green for an existing file, red for a missing one and blue for a cloud
        ' folder.
        Assert.Equal(Color.Green, f.labCheckFile.ForeColor)
        Assert.Equal("更新歌庫資訊", f.btnSave.Text)
        Assert.False(f.btnSave.Enabled)
        Assert.True(f.btnDelete.Enabled)
        Pick("10003")
        Assert.Equal(Color.Red, f.labCheckFile.ForeColor)
        Pick("10002")
        Assert.Equal(Color.Blue, f.labCheckFile.ForeColor)
    End Sub

    <Fact>
    Public Sub UpdateStoresTheEditedSongWithItsJuyinAndStroke()
        SeedThree()
        Pick("10001")
        f.txtTitle.Text = "晴天說愛"
        f.txtSingerList.Text = "周杰倫&費玉清"
        Assert.True(f.btnSave.Enabled)
        ' The update rebuilds the juyin from each character's initial and keeps the first
        ' character's stroke count, 12 for 晴. "&" in the singers is stored as "、".
        f.btnSave.PerformClick()
        Assert.Equal("晴天說愛|周杰倫、費玉清|ㄑㄊㄕㄞ|12", Sql("SELECT Song_Title || '|' || Song_SingerList || '|' || Song_Juyin || '|' || Song_Stroke FROM Tbl_Song WHERE Song_ID = '10001'"))
        Assert.Equal("更新成功", f.labStatus.Text)
        Assert.False(f.btnSave.Enabled)
    End Sub

    <Fact>
    Public Sub DeleteRemovesThePickedSongOnlyAfterYes()
        SeedThree()
        Pick("10002")
        ' Answering No leaves all three songs, while Yes deletes 10002 and drops its row.
        Assert.Equal({"確認刪除"}, Answering(DialogResult.No, Sub() f.btnDelete.PerformClick()))
        Assert.Equal(3L, Sql("SELECT COUNT(*) FROM Tbl_Song"))
        Answering(DialogResult.Yes, Sub() f.btnDelete.PerformClick())
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Tbl_Song WHERE Song_ID = '10002'"))
        Assert.Equal({"10003", "10001"}, f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) r.Text))
        Assert.Equal("已成功刪除歌曲。", f.labStatus.Text)
    End Sub

    <Fact>
    Public Sub AddNewSongInsertsTheTypedSongUnderTheNextID()
        f.btnAddNew.PerformClick()
        Assert.Equal("新增歌曲", f.btnSave.Text)
        f.txtTitle.Text = "晴天"
        f.txtSingerList.Text = "周杰倫"
        f.cmbSex.SelectedIndex = 1
        f.cmbType.SelectedIndex = 0
        f.cmbChannel.SelectedIndex = 2
        f.txtPath.Text = libFolder & "\"
        f.txtFilename.Text = "a.mp4"
        Assert.Equal({"新增成功"}, Answering(DialogResult.OK, Sub() f.btnSave.PerformClick()))
        ' Channel index 2 is stored as 3 and sex index 1 as 1, and the path loses its trailing
        ' "\". The new song gets 10001 because the library was empty.
        Assert.Equal("10001|晴天|周杰倫|2|1|3|a.mp4|" & libFolder & "|ㄑㄊ|12|1",
                     Sql("SELECT Song_ID || '|' || Song_Title || '|' || Song_SingerList || '|' || Song_Word || '|' || Song_Type || '|' || Song_Channel || '|' || Song_Filename || '|' || Song_Path || '|' || Song_Juyin || '|' || Song_Stroke || '|' || Singer_Sex FROM Tbl_Song JOIN Tbl_Singer ON Singer_ID = Song_Singer"))
        Assert.Equal("", f.txtTitle.Text)
        Assert.Equal("加入 1 首歌成功", f.labStatus.Text)
    End Sub

    <Fact>
    Public Sub CalculatePutsTheTitlesWordCountIntoTheWordField()
        f.txtTitle.Text = " Hello 世界 "
        ' " Hello 世界 " gives 1 for the Latin run plus 1 each for 世 and 界, so 3.
        f.btnWordCalc.PerformClick()
        Assert.Equal("3", f.txtWord.Text)
    End Sub

    <Fact>
    Public Sub PasteLinkFillsPathAndFilenameOrWarns()
        Clipboard.SetText("https://www.youtube.com/watch?v=YQHsXMglC9A")
        f.btnURL.PerformClick()
        Assert.Equal({"youtube", "YQHsXMglC9A"}, {f.txtPath.Text, f.txtFilename.Text})
        Assert.Equal(Color.Blue, f.labCheckFile.ForeColor)
        Clipboard.SetText("https://vimeo.com/12345")
        ' A link that ParseVideoUrl refuses gives 無效的URL, and text that is not a link gives
        ' 無效的剪貼簿內容. Neither changes txtPath.
        Assert.Equal({"無效的URL"}, Answering(DialogResult.OK, Sub() f.btnURL.PerformClick()))
        Clipboard.SetText("晴天")
        Assert.Equal({"無效的剪貼簿內容"}, Answering(DialogResult.OK, Sub() f.btnURL.PerformClick()))
        Assert.Equal("youtube", f.txtPath.Text)
    End Sub

    <Fact>
    Public Sub SameFolderAsTheProgramReopensTheLibraryOrShowsTheRedMessage()
        SeedThree()
        ' A folder with no song.db turns the label red. btnSameFolder sets ".\", which resolves
        ' against the current directory, so the library opens again there.
        f.txtSongDB.Text = Path.Combine(libFolder, "none")
        Assert.Equal(Color.Red, f.labCheckSongDB.ForeColor)
        Dim here As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = libFolder
            f.TabControl1.SelectedTab = f.tabConfig
            f.btnSameFolder.PerformClick()
        Finally
            Environment.CurrentDirectory = here
        End Try
        Assert.Equal(".\", f.txtSongDB.Text)
        Assert.Equal(Color.Green, f.labCheckSongDB.ForeColor)
        f.TabControl1.SelectedTab = f.tabSongEdit
        Assert.Equal(3, Listed("全部", "全部", "全部", "").Length)
    End Sub

    <Fact>
    Public Sub GetSingerIDFindsFixesTheSexOrCreatesTheSinger()
        SeedThree()
        Dim jay As Long = Sql("SELECT Singer_ID FROM Tbl_Singer WHERE Singer_Name = '周杰倫'")
        ' Names are trimmed and matched without regard to case. A different sex rewrites the
        ' stored one, and a new name is created with its first character's strokes (天, 4). A blank
        ' name gives 0 and adds no row.
        Assert.Equal(jay, f.getSingerID(" 周杰倫 ", 1))
        Assert.Equal(Sql("SELECT Singer_ID FROM Tbl_Singer WHERE Singer_Name = 'Adele'"), f.getSingerID("adele", 0))
        Assert.Equal(jay, f.getSingerID("周杰倫", 2))
        Assert.Equal(2L, Sql("SELECT Singer_Sex FROM Tbl_Singer WHERE Singer_ID = @p0", jay))
        Dim created As Long = f.getSingerID("天后", 0)
        Assert.Equal("天后|0|4", Sql("SELECT Singer_Name || '|' || Singer_Sex || '|' || Singer_Stroke FROM Tbl_Singer WHERE Singer_ID = @p0", created))
        Assert.Equal(0L, f.getSingerID(" ", 0))
        Assert.Equal(4L, Sql("SELECT COUNT(*) FROM Tbl_Singer"))
    End Sub

    <Fact>
    Public Sub LastSongIDHasTheFloorOfTheIDDigits()
        ' The result is the larger of the highest stored ID and the floor 10^(digits−1). With 5
        ' digits, 00041 leaves 10000; with 2 digits it gives 41; and 10050 beats both the floor
        ' and 9999.
        Assert.Equal(10000L, f.lastSongID())
        Seed("00041", "晴天", "周杰倫", 1, 2, 1, "2026-01-01 10:00:00")
        Assert.Equal(10000L, f.lastSongID())
        Main.songIDDigits = 2
        Assert.Equal(41L, f.lastSongID())
        Main.songIDDigits = 5
        Seed("10050", "Hello", "Adele", 0, 1, 5, "2026-01-01 10:00:00")
        Seed("9999", "Hello", "Adele", 0, 1, 5, "2026-01-01 10:00:00")
        Assert.Equal(10050L, f.lastSongID())
    End Sub

    <Fact>
    Public Sub JuyinAndStrokeComeFromJuyinDb()
        ' Characters missing from juyin.db are skipped, so 晴X天 still gives ㄑㄊ, and N/A comes back
        ' when none is found.
        Assert.Equal("ㄑㄊ", f.getJuyin("晴天"))
        Assert.Equal("ㄑㄊ", f.getJuyin("晴X天"))
        Assert.Equal("N/A", f.getJuyin("XYZ"))
        Assert.Equal("N/A", f.getJuyin(""))
        ' Only the first non-space character counts, 12 for 晴 or 4 for 天, and 1 comes back when
        ' there is none or it is unknown.
        Assert.Equal(12, f.getStroke("晴天"))
        Assert.Equal(4, f.getStroke("  天"))
        Assert.Equal(1, f.getStroke("X"))
        Assert.Equal(1, f.getStroke(" "))
        Assert.Equal(1, f.getStroke(""))
    End Sub
End Class
