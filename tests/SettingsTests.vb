Imports System.IO
Imports JetKTVConfig

''' <summary>
''' The config tab is filled from the ini at start, and btnUpdate writes it back, which is checked
''' by reopening the form.
''' </summary>
Public Class SettingsTests
    Inherits FormTest

    <Fact>
    Public Sub StartFillsTheSettingsTabFromTheIni()
        ' These values come from the shipped ini that is restored after each test.
        Assert.Equal("1.5", f.cmbSongDisplayTime.Text)
        Assert.Equal("5", f.cmbDigits.Text)
        Assert.Equal("0.35", f.txtZoomRatio.Text)
        Assert.Equal("-0.028", f.txtZoomAdjValue.Text)
        Assert.Equal("gpu", f.cmbVideoRander.Text)
        Assert.Equal("6126", f.txtPort.Text)
        Assert.Equal("10", f.cmbLoadingLimit.Text)
        Assert.Equal("1. 原始比例", f.cmbZoomMode.Text)
        Assert.Equal("右上方", f.cmbLogo.Text)
        Assert.Equal({"語系", "歌手", "曲名", "(忽略)", "左伴右唱"}, {f.cmbB1.Text, f.cmbB2.Text, f.cmbB3.Text, f.cmbB4.Text, f.cmbDefaultChannel.Text})
        Assert.False(f.chkTopMost.Checked)
        ' btnUpdate stays disabled until a setting changes.
        Assert.False(f.btnUpdate.Enabled)
    End Sub

    <Fact>
    Public Sub UpdateWritesEverySettingAndTheNextStartShowsIt()
        f.chkTopMost.Checked = True
        f.chkMixMode.Checked = True
        f.chkFixSinger.Checked = True
        f.chkRecordRestart.Checked = True
        f.chkDeInterlace.Checked = True
        f.chkRemoter.Checked = True
        f.chkWebService.Checked = True
        f.cmbMixRatio.Text = "0.7"
        ' ZoomMode is written as the list index plus one, so index 2 becomes ZoomMode=3. Logo
        ' index 1 becomes logoAtRight=No, and video index 2 becomes opengl.
        f.cmbZoomMode.SelectedIndex = 2
        f.cmbSongDisplayTime.Text = "2.0"
        f.cmbSoundVolume.Text = "0.3"
        f.cmbVideoRander.SelectedIndex = 2
        f.cmbRecordType.Text = "wav"
        f.cmbDigits.Text = "6"
        f.cmbLogo.SelectedIndex = 1
        f.txtRecordPath.Text = "D:\rec"
        f.txtZoomRatio.Text = "0.4"
        f.txtZoomAdjValue.Text = "-0.01"
        f.txtPort.Text = "7000"
        Assert.True(f.btnUpdate.Enabled)
        f.btnUpdate.PerformClick()
        Assert.False(f.btnUpdate.Enabled)
        Assert.Equal("設定已儲存。", f.labStatus.Text)
        Dim ini As String = File.ReadAllText(Main.iniFileName)
        ' recordPath and songDB are written with a trailing "\", and songPath is written as the
        ' literal "{appDrive}".
        For Each line In {"topmost=True", "mixMode=Yes", "FixSingerMode=Yes", "recordRestart=Yes", "deInterlace=Yes", "remoter=Yes", "webWervice=Yes",
                          "mixRatio=0.7", "ZoomMode=3", "songDisplayTime=2.0", "soundVolume=0.3", "videoRender=opengl", "recordType=wav",
                          "songIDDigits=6", "logoAtRight=No", "recordPath=D:\rec\", "zoomRatio=0.4", "zoomAdjValue=-0.01", "webport=7000",
                          "songDB=" & libFolder & "\", "MainScreen=0", "PlayScreen=0", "songPath={appDrive}"}
            Assert.Contains(line, ini)
        Next

        f.Close()
        f = OpenForm()
        Assert.True(f.chkTopMost.Checked AndAlso f.chkMixMode.Checked AndAlso f.chkFixSinger.Checked AndAlso f.chkRecordRestart.Checked)
        Assert.True(f.chkDeInterlace.Checked AndAlso f.chkRemoter.Checked AndAlso f.chkWebService.Checked)
        ' txtSongDB is compared without the trailing "\" that the update added.
        Assert.Equal({"0.7", "3. 維持比例放大", "2.0", "0.3", "opengl", "wav", "6", "左上方", "D:\rec", "0.4", "-0.01", "7000", libFolder},
                     {f.cmbMixRatio.Text, f.cmbZoomMode.Text, f.cmbSongDisplayTime.Text, f.cmbSoundVolume.Text, f.cmbVideoRander.Text, f.cmbRecordType.Text,
                      f.cmbDigits.Text, f.cmbLogo.Text, f.txtRecordPath.Text, f.txtZoomRatio.Text, f.txtZoomAdjValue.Text, f.txtPort.Text, f.txtSongDB.Text.TrimEnd("\"c)})
        Assert.False(f.btnUpdate.Enabled)
    End Sub

    <Fact>
    Public Sub APortOutside1024To65535IsRefused()
        ' Port 80 is below 1024, so the update shows an 錯誤 box, writes nothing and stays enabled.
        f.txtPort.Text = "80"
        Assert.True(f.btnUpdate.Enabled)
        Dim boxes = Answering(DialogResult.OK, Sub() f.btnUpdate.PerformClick())
        Assert.Equal({"錯誤"}, boxes)
        Assert.True(f.btnUpdate.Enabled)
        Assert.Equal("6126", Main.readIni("Adjustment", "webport"))
    End Sub

    <Fact>
    Public Sub CountTextWordsCountsCjkCharactersAndLatinRuns()
        Assert.Equal(2, CountTextWords("晴天"))
        Assert.Equal(2, CountTextWords("Hello (MV)"))
        Assert.Equal(4, CountTextWords("愛你 2 Love"))
        Assert.Equal(4, CountTextWords("すき、好き"))
        ' The full-width space, "-" and "!" are not letters or digits, so nothing counts.
        Assert.Equal(0, CountTextWords("　- !"))
        Assert.Equal(0, CountTextWords(""))
    End Sub

    <Fact>
    Public Sub GetTypeIDNumbersTheLanguagesAsTheFilterDoes()
        ' The ids 1 to 6 are the ones the song filter uses for each language.
        Assert.Equal({1, 2, 3, 4, 5, 6}, {"國語", "台語", "粵語", "客語", "英語", "日語"}.Select(Function(l) getTypeID(l)))
        Assert.Equal(1, getTypeID("法語"))
        Assert.Equal(1, getTypeID(""))
    End Sub

    <Fact>
    Public Sub ParseVideoUrlSplitsVideoLinksAndRefusesOthers()
        ' Query parts before v= and after the id are skipped. A Bilibili link counts only with a
        ' BV id, so the av link below is refused.
        Dim cases = {
            ({"https://www.youtube.com/watch?v=dQw4w9WgXcQ&t=10", "youtube", "dQw4w9WgXcQ"}),
            ({"https://m.youtube.com/watch?list=PL1&v=a-B_c", "youtube", "a-B_c"}),
            ({"https://youtu.be/dQw4w9WgXcQ?si=x", "youtube", "dQw4w9WgXcQ"}),
            ({"https://www.bilibili.com/video/BV1xx411c7mD/?p=2", "bilibili", "BV1xx411c7mD"}),
            ({"https://www.facebook.com/somepage/videos/1234567890/", "facebook", "1234567890"}),
            ({"https://www.facebook.com/watch/?v=987654321", "facebook", "987654321"})}
        For Each c In cases
            Dim folderPart As String = "", filePart As String = ""
            Assert.True(ParseVideoUrl(c(0), folderPart, filePart), c(0))
            Assert.Equal(c(1), folderPart)
            Assert.Equal(c(2), filePart)
        Next
        For Each other In {"https://www.youtube.com/", "https://vimeo.com/12345", "https://www.bilibili.com/video/av170001", "晴天", ""}
            ' Literals passed ByRef go through temporary copies, so the outputs are discarded
            ' here.
            Assert.False(ParseVideoUrl(other, "", ""), other)
        Next
    End Sub

    <Fact>
    Public Sub WriteUtf8IniReplacesAddsKeysAndSectionsAndCreatesTheFile()
        Dim ini As String = Path.Combine(libFolder, "t.ini")
        ' The first call creates the file. The later calls replace x in A and B, insert z before
        ' A's blank line and append C at the end.
        WriteUtf8Ini(ini, "addSong", "field_01", "語系")
        Assert.Equal({"[addSong]", "field_01=語系"}, File.ReadAllLines(ini))
        File.WriteAllLines(ini, {"[A]", "x=1", "y=2", "", "[B]", "x=3"})
        WriteUtf8Ini(ini, "A", "x", "一")
        WriteUtf8Ini(ini, "B", "x", "4")
        WriteUtf8Ini(ini, "A", "z", "5")
        WriteUtf8Ini(ini, "C", "x", "6")
        Assert.Equal({"[A]", "x=一", "y=2", "z=5", "", "[B]", "x=4", "[C]", "x=6"}, File.ReadAllLines(ini))
    End Sub
End Class
