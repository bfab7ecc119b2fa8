Imports System.IO
Imports System.Reflection
Imports JetKTVConfig

''' <summary>
''' Files dropped on the form become pending rows, which can be edited or removed and then added to
''' the library as one batch.
''' </summary>
Public Class ImportTests
    Inherits FormTest

    Public Sub New()
        f.TabControl1.SelectedTab = f.tabSongEdit
        Application.DoEvents()
    End Sub

    ''' <summary>Makes the named files in a new folder under the library and drops them (or the folder) on target.</summary>
    Private Function Drop(target As Control, dropFolder As Boolean, ParamArray names() As String) As String
        ' The folder sits inside libFolder, so Dispose deletes it. OnDragDrop is protected, so
        ' reflection raises it as a real drop would.
        Dim folder As String = Path.Combine(libFolder, "new" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim files = names.Select(Function(n) Path.Combine(folder, n)).ToArray()
        For Each file In files
            IO.File.WriteAllText(file, "")
        Next
        Dim data As New DataObject(DataFormats.FileDrop, If(dropFolder, {folder}, files))
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(target, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
        Return folder
    End Function

    Private Function Red() As Boolean()
        Return f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) r.ForeColor = Color.Red).ToArray()
    End Function

    Private Function Stored() As String
        ' Songs are sorted by Song_ID, with fields joined by "|" and songs by ";". An empty
        ' library gives an empty string.
        Return Sql("SELECT group_concat(Song_ID || '|' || Song_Title || '|' || Song_SingerList || '|' || Song_Type || '|' || Song_Channel || '|' || Singer_Sex, ';') FROM (SELECT * FROM Tbl_Song JOIN Tbl_Singer ON Singer_ID = Song_Singer ORDER BY Song_ID)").ToString()
    End Function

    <Fact>
    Public Sub DroppingAFolderListsItsVideosAndCountsTheFailures()
        ' The names split by the shipped field order of language, singer and title, and notes.txt
        ' counts as a failure. Each row reads status, language, word count, sex, singer, title.
        Drop(f.dragArea, True, "國語_周杰倫_晴天.mp4", "英語_Adele_Hello (MV).mp4", "notes.txt")
        Assert.Equal({"待編|國語|2|女|周杰倫|晴天", "待編|英語|2|女|Adele|Hello (MV)"}, Rows())
        Assert.Equal({False, False}, Red())
        Assert.Equal("辨識結果：成功 2 首歌曲，失敗 1 首歌曲。", f.labStatus.Text)
        Assert.Equal("加歌區：2 首歌曲", f.labShow.Text)
        Assert.True(f.btnAddtoDB.Enabled)

        ' These 2001 files go past the 2001 slots of addSong, and the status counts only this
        ' drop.
        Drop(f.dragArea, True, Enumerable.Range(1, 2001).Select(Function(i) $"國語_周杰倫_歌{i}.mp4").ToArray())
        Assert.Equal("辨識結果：成功 2001 首歌曲，失敗 0 首歌曲。", f.labStatus.Text)
    End Sub

    <Fact>
    Public Sub AddToDbStoresTheBatchWithNewIDsAndEachSongsChannel()
        ' The seeded 10041 is the highest ID, so the batch continues at 10042 and 10043.
        Seed("10041", "晴天", "周杰倫", 1, 2, 1, "2026-01-01 10:00:00")
        Drop(f.dbView, False, "國語_周杰倫_稻香.mp4", "英語_Adele_Hello (MV).mp4")
        Assert.Equal({"新增成功"}, Answering(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick()))
        Assert.Equal("10041|晴天|周杰倫|1|1|1;10042|稻香|周杰倫|1|1|1;10043|Hello (MV)|Adele|5|3|0", Stored())
        Assert.Equal("加入 2 首歌成功", f.labStatus.Text)
        Assert.Empty(f.dbView.Items)
        Assert.False(f.btnAddtoDB.Enabled)
    End Sub

    <Fact>
    Public Sub AnImportedRowIsEditedStoredBackAndRemoved()
        ' labNewID shows the row's 1-based place in the list, and btnSave's text switches to
        ' updating the pending row instead of the library.
        Drop(f.dragArea, False, "國語_周杰倫_晴天.mp4", "英語_Adele_Hello (MV).mp4")
        f.dbView.Items(1).Selected = True
        Application.DoEvents()
        Assert.Equal({"2", "Hello (MV)", "Adele", "英語", "立體聲", "更新回加歌區"},
                     {f.labNewID.Text, f.txtTitle.Text, f.txtSingerList.Text, f.cmbType.Text, f.cmbChannel.Text, f.btnSave.Text})
        f.txtSingerList.Text = "Adele、Sam"
        f.cmbSex.SelectedIndex = 2
        f.cmbChannel.SelectedIndex = 1
        f.btnSave.PerformClick()
        ' The row shows singers joined with "&", while the library stores them joined with "、" and
        ' stores the group choice as sex 2.
        Assert.Equal("待編|英語|2|團|Adele&Sam|Hello (MV)", Rows()(1))
        f.dbView.Items(0).Selected = True
        Application.DoEvents()
        Assert.Equal({"確認移除"}, Answering(DialogResult.Yes, Sub() f.btnDelete.PerformClick()))
        Assert.Equal({"待編|英語|2|團|Adele&Sam|Hello (MV)"}, Rows())
        Assert.Equal("加歌區：1 首歌曲", f.labShow.Text)
        Answering(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick())
        ' With the library empty, the first ID is 10001, one above the five-digit floor of 10000.
        Assert.Equal("10001|Hello (MV)|Adele、Sam|5|2|2", Stored())
    End Sub

    <Fact>
    Public Sub ChangedFileRulesAndChannelAreWrittenAndShownAtTheNextStart()
        ' Changing these combos writes the ini at once, without btnUpdate.
        f.cmbB4.SelectedIndex = 2
        f.cmbDefaultChannel.SelectedIndex = 2
        Assert.Equal("性別", Main.readIni("addSong", "field_04"))
        Assert.Equal("立體聲", Main.readIni("addSong", "defaultChannel"))
        f.Close()
        f = OpenForm()
        Assert.Equal({"語系", "歌手", "曲名", "性別", "立體聲"}, {f.cmbB1.Text, f.cmbB2.Text, f.cmbB3.Text, f.cmbB4.Text, f.cmbDefaultChannel.Text})
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesTheLibrary()
        Assert.True(Main.isDBOpen)
        f.Close()
        Assert.True(f.IsDisposed)
        Assert.False(Main.isDBOpen)
        Assert.Null(Main.juyinConn)
    End Sub

    <Fact>
    Public Sub TheCombosGiveTheFieldOrder()
        f.cmbB1.Text = "歌手"
        f.cmbB2.Text = "曲名"
        f.cmbB3.Text = "性別"
        f.cmbB4.Text = "語系"
        ' "-" splits a name as well as "_", and a fifth part is ignored. A one-part name fails,
        ' while a two-part name passes with its language guessed.
        Drop(f.dragArea, False, "Adele-Hello-團-日文-x.mp4", "周杰倫_晴天.mp4", "晴天.mp4")
        Assert.Equal({"待編|日語|1|團|Adele|Hello", "待編|國語|2|女|周杰倫|晴天"}, Rows())
        Assert.Equal("辨識結果：成功 2 首歌曲，失敗 1 首歌曲。", f.labStatus.Text)
    End Sub

    <Fact>
    Public Sub TheLanguageIsGuessedWhenNoPartGivesIt()
        f.cmbB1.Text = "歌手"
        f.cmbB2.Text = "曲名"
        f.cmbB3.Text = "語系"
        ' A CJK title is guessed as 國語 and a Latin one as 英語, and a 英文 or 日文 part names the
        ' language outright. A language picked in cmbTypeSQL replaces the guess.
        Drop(f.dragArea, False, "周杰倫_晴天.mp4", "Adele_Hello.mp4", "A_B_英文.mp4", "C_D_日文.mp4")
        Assert.Equal({"國語", "英語", "英語", "日語"}, f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text))
        f.cmbTypeSQL.Text = "台語"
        Drop(f.dragArea, False, "Adele_Hello.mp4")
        Assert.Equal("台語", f.dbView.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub AKnownSingerBringsHisSex()
        Seed("10001", "晴天", "周杰倫", 1, 2, 1, "2026-01-01 10:00:00")
        ' The sex comes from the stored singer, also for a list joined with "&" whose first name
        ' is that singer.
        Drop(f.dragArea, False, "國語_周杰倫_稻香.mp4", "國語_周杰倫&費玉清_千里之外.mp4")
        Assert.Equal({"男", "男"}, f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(3).Text))
    End Sub

    <Fact>
    Public Sub AnIncompleteEntryBlocksTheBatchAndAFailureRollsItBack()
        ' The entry with no title is shown red and stops the whole batch before any insert. Later,
        ' a trigger refusing the second song rolls back the first song and any new singer, leaving
        ' the rows and the button as they were.
        Drop(f.dragArea, False, "國語_周杰倫_晴天.mp4", "國語_周杰倫.mp4")
        Assert.Equal({False, True}, Red())
        Assert.Equal({"資料不完整"}, Answering(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick()))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Tbl_Song"))

        Sql("CREATE TRIGGER refuse BEFORE INSERT ON Tbl_Song WHEN NEW.Song_Title = 'Hello' BEGIN SELECT RAISE(ABORT, 'refused'); END")
        Drop(f.dragArea, False, "國語_周杰倫_晴天.mp4", "英語_Adele_Hello.mp4")
        Assert.Equal({"錯誤"}, Answering(DialogResult.OK, Sub() f.btnAddtoDB.PerformClick()))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Tbl_Song"))
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Tbl_Singer"))
        Assert.Equal(2, f.dbView.Items.Count)
        Assert.True(f.btnAddtoDB.Enabled)
    End Sub
End Class
