Partial Class Form1
    Inherits System.Windows.Forms.Form

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        TabControl1 = New TabControl()
        tabConfig = New TabPage()
        btnUpdate = New Button()
        GroupBox6 = New GroupBox()
        chkRemoter = New CheckBox()
        chkWebService = New CheckBox()
        chkDeInterlace = New CheckBox()
        Label34 = New Label()
        Label36 = New Label()
        Label35 = New Label()
        Label30 = New Label()
        Label44 = New Label()
        Label29 = New Label()
        txtZoomAdjValue = New TextBox()
        Label33 = New Label()
        Label32 = New Label()
        Label31 = New Label()
        cmbLogo = New ComboBox()
        cmbSoundVolume = New ComboBox()
        Label28 = New Label()
        cmbVideoRander = New ComboBox()
        txtPort = New TextBox()
        Label8 = New Label()
        txtZoomRatio = New TextBox()
        Label27 = New Label()
        GroupBox5 = New GroupBox()
        chkFixSinger = New CheckBox()
        Label3 = New Label()
        Label5 = New Label()
        chkMixMode = New CheckBox()
        cmbMixRatio = New ComboBox()
        Label4 = New Label()
        GroupBox4 = New GroupBox()
        Label1 = New Label()
        cmbMainScreen = New ComboBox()
        cmbPlayScreen = New ComboBox()
        cmbZoomMode = New ComboBox()
        chkTopMost = New CheckBox()
        Label49 = New Label()
        Label43 = New Label()
        Label48 = New Label()
        Label39 = New Label()
        Label2 = New Label()
        Label50 = New Label()
        Label25 = New Label()
        cmbSongDisplayTime = New ComboBox()
        Label26 = New Label()
        cmbLoadingLimit = New ComboBox()
        GroupBox3 = New GroupBox()
        btnRecordFolder = New Button()
        chkRecordRestart = New CheckBox()
        txtRecordPath = New TextBox()
        Label24 = New Label()
        Label23 = New Label()
        cmbRecordType = New ComboBox()
        groupSongDB = New GroupBox()
        Label12 = New Label()
        cmbDriveList = New ComboBox()
        Label46 = New Label()
        labCheckSongDB = New Label()
        cmbDigits = New ComboBox()
        btnSameFolder = New Button()
        Label47 = New Label()
        Label45 = New Label()
        btnSongDBFolder = New Button()
        txtSongDB = New TextBox()
        Label6 = New Label()
        tabSound = New TabPage()
        Label37 = New Label()
        tabSongEdit = New TabPage()
        Panel1 = New Panel()
        btnShowSongs = New Button()
        cmbTypeSQL = New ComboBox()
        cmbSexSQL = New ComboBox()
        txtSearch = New TextBox()
        cmbWordSQL = New ComboBox()
        groupSongAdd = New GroupBox()
        Label42 = New Label()
        Label38 = New Label()
        dragArea = New Label()
        cmbDefaultChannel = New ComboBox()
        cmbB4 = New ComboBox()
        cmbB3 = New ComboBox()
        cmbB2 = New ComboBox()
        cmbB1 = New ComboBox()
        Label41 = New Label()
        Label40 = New Label()
        btnAddtoDB = New Button()
        Label10 = New Label()
        Label9 = New Label()
        cmbTop = New ComboBox()
        grpEditor = New GroupBox()
        Label22 = New Label()
        btnURL = New Button()
        btnBrower = New Button()
        labCheckFile = New Label()
        Label19 = New Label()
        cmbChannel = New ComboBox()
        Label18 = New Label()
        btnWordCalc = New Button()
        txtWord = New TextBox()
        Label17 = New Label()
        cmbSex = New ComboBox()
        Label15 = New Label()
        Label14 = New Label()
        txtFilename = New TextBox()
        txtPath = New TextBox()
        Label21 = New Label()
        txtTitle = New TextBox()
        Label20 = New Label()
        btnDelete = New Button()
        btnSave = New Button()
        Label16 = New Label()
        txtID = New TextBox()
        labNewID = New Label()
        Label7 = New Label()
        txtSingerList = New TextBox()
        Label13 = New Label()
        cmbType = New ComboBox()
        Label11 = New Label()
        labShow = New Label()
        dbView = New ListView()
        btnAddNew = New Button()
        StatusStrip1 = New StatusStrip()
        labStatus = New ToolStripStatusLabel()
        folder = New FolderBrowserDialog()
        fileDialog = New OpenFileDialog()
        TabControl1.SuspendLayout()
        tabConfig.SuspendLayout()
        GroupBox6.SuspendLayout()
        GroupBox5.SuspendLayout()
        GroupBox4.SuspendLayout()
        GroupBox3.SuspendLayout()
        groupSongDB.SuspendLayout()
        tabSound.SuspendLayout()
        tabSongEdit.SuspendLayout()
        Panel1.SuspendLayout()
        groupSongAdd.SuspendLayout()
        grpEditor.SuspendLayout()
        StatusStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(tabConfig)
        TabControl1.Controls.Add(tabSound)
        TabControl1.Controls.Add(tabSongEdit)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(136))
        TabControl1.Location = New Point(0, 0)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(960, 604)
        TabControl1.TabIndex = 0
        ' 
        ' tabConfig
        ' 
        tabConfig.Controls.Add(btnUpdate)
        tabConfig.Controls.Add(GroupBox6)
        tabConfig.Controls.Add(GroupBox5)
        tabConfig.Controls.Add(GroupBox4)
        tabConfig.Controls.Add(GroupBox3)
        tabConfig.Controls.Add(groupSongDB)
        tabConfig.Location = New Point(4, 28)
        tabConfig.Name = "tabConfig"
        tabConfig.Padding = New Padding(3)
        tabConfig.Size = New Size(952, 572)
        tabConfig.TabIndex = 0
        tabConfig.Text = "JetKTV系統設定"
        tabConfig.UseVisualStyleBackColor = True
        ' 
        ' btnUpdate
        ' 
        btnUpdate.Enabled = False
        btnUpdate.Location = New Point(799, 505)
        btnUpdate.Name = "btnUpdate"
        btnUpdate.Size = New Size(130, 39)
        btnUpdate.TabIndex = 16
        btnUpdate.Text = "更新"
        btnUpdate.UseVisualStyleBackColor = True
        ' 
        ' GroupBox6
        ' 
        GroupBox6.Controls.Add(chkRemoter)
        GroupBox6.Controls.Add(chkWebService)
        GroupBox6.Controls.Add(chkDeInterlace)
        GroupBox6.Controls.Add(Label34)
        GroupBox6.Controls.Add(Label36)
        GroupBox6.Controls.Add(Label35)
        GroupBox6.Controls.Add(Label30)
        GroupBox6.Controls.Add(Label44)
        GroupBox6.Controls.Add(Label29)
        GroupBox6.Controls.Add(txtZoomAdjValue)
        GroupBox6.Controls.Add(Label33)
        GroupBox6.Controls.Add(Label32)
        GroupBox6.Controls.Add(Label31)
        GroupBox6.Controls.Add(cmbLogo)
        GroupBox6.Controls.Add(cmbSoundVolume)
        GroupBox6.Controls.Add(Label28)
        GroupBox6.Controls.Add(cmbVideoRander)
        GroupBox6.Controls.Add(txtPort)
        GroupBox6.Controls.Add(Label8)
        GroupBox6.Controls.Add(txtZoomRatio)
        GroupBox6.Controls.Add(Label27)
        GroupBox6.ForeColor = Color.Red
        GroupBox6.Location = New Point(497, 224)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New Size(432, 272)
        GroupBox6.TabIndex = 15
        GroupBox6.TabStop = False
        GroupBox6.Text = "進階設定(不清楚請勿調整)"
        ' 
        ' chkRemoter
        ' 
        chkRemoter.AutoSize = True
        chkRemoter.ForeColor = SystemColors.ControlText
        chkRemoter.Location = New Point(35, 222)
        chkRemoter.Name = "chkRemoter"
        chkRemoter.Size = New Size(135, 23)
        chkRemoter.TabIndex = 15
        chkRemoter.Text = "支援2.4G遙控器"
        chkRemoter.UseVisualStyleBackColor = True
        ' 
        ' chkWebService
        ' 
        chkWebService.AutoSize = True
        chkWebService.ForeColor = SystemColors.ControlText
        chkWebService.Location = New Point(35, 125)
        chkWebService.Name = "chkWebService"
        chkWebService.Size = New Size(118, 23)
        chkWebService.TabIndex = 15
        chkWebService.Text = "啟用網頁服務"
        chkWebService.UseVisualStyleBackColor = True
        ' 
        ' chkDeInterlace
        ' 
        chkDeInterlace.AutoSize = True
        chkDeInterlace.ForeColor = SystemColors.ControlText
        chkDeInterlace.Location = New Point(36, 160)
        chkDeInterlace.Name = "chkDeInterlace"
        chkDeInterlace.Size = New Size(133, 23)
        chkDeInterlace.TabIndex = 15
        chkDeInterlace.Text = "影片去交錯模式"
        chkDeInterlace.UseVisualStyleBackColor = True
        ' 
        ' Label34
        ' 
        Label34.AutoSize = True
        Label34.ForeColor = Color.Firebrick
        Label34.Location = New Point(275, 92)
        Label34.Name = "Label34"
        Label34.Size = New Size(99, 19)
        Label34.TabIndex = 14
        Label34.Text = "(預設值: gpu)"
        Label34.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label36
        ' 
        Label36.ForeColor = Color.Firebrick
        Label36.Location = New Point(167, 223)
        Label36.Name = "Label36"
        Label36.Size = New Size(259, 39)
        Label36.TabIndex = 6
        Label36.Text = "(設定後, 在使用JetKTV時, 其它程式無法使用鍵盤)" & vbCrLf
        Label36.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.ForeColor = Color.Firebrick
        Label35.Location = New Point(168, 161)
        Label35.Name = "Label35"
        Label35.Size = New Size(259, 19)
        Label35.TabIndex = 6
        Label35.Text = "(適用在畫面移動時有交錯狀態的影片)" & vbCrLf
        Label35.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.ForeColor = Color.Firebrick
        Label30.Location = New Point(268, 59)
        Label30.Name = "Label30"
        Label30.Size = New Size(116, 19)
        Label30.TabIndex = 14
        Label30.Text = "(預設值: -0.028)"
        Label30.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label44
        ' 
        Label44.AutoSize = True
        Label44.ForeColor = Color.Firebrick
        Label44.Location = New Point(291, 126)
        Label44.Name = "Label44"
        Label44.Size = New Size(107, 19)
        Label44.TabIndex = 14
        Label44.Text = "(預設值: 6126)"
        Label44.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label29
        ' 
        Label29.AutoSize = True
        Label29.ForeColor = Color.Firebrick
        Label29.Location = New Point(268, 26)
        Label29.Name = "Label29"
        Label29.Size = New Size(101, 19)
        Label29.TabIndex = 14
        Label29.Text = "(預設值: 0.35)"
        Label29.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' txtZoomAdjValue
        ' 
        txtZoomAdjValue.Location = New Point(194, 56)
        txtZoomAdjValue.Name = "txtZoomAdjValue"
        txtZoomAdjValue.Size = New Size(68, 27)
        txtZoomAdjValue.TabIndex = 13
        ' 
        ' Label33
        ' 
        Label33.ForeColor = SystemColors.ControlText
        Label33.Location = New Point(202, 194)
        Label33.Name = "Label33"
        Label33.Size = New Size(83, 19)
        Label33.TabIndex = 10
        Label33.Text = "Logo 顯示"
        Label33.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label32
        ' 
        Label32.ForeColor = SystemColors.ControlText
        Label32.Location = New Point(17, 193)
        Label32.Name = "Label32"
        Label32.Size = New Size(102, 19)
        Label32.TabIndex = 10
        Label32.Text = "特殊音效音量"
        Label32.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label31
        ' 
        Label31.ForeColor = SystemColors.ControlText
        Label31.Location = New Point(17, 92)
        Label31.Name = "Label31"
        Label31.Size = New Size(171, 19)
        Label31.TabIndex = 10
        Label31.Text = "視訊渲染方式"
        Label31.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbLogo
        ' 
        cmbLogo.FormattingEnabled = True
        cmbLogo.Items.AddRange(New Object() {"右上方", "左上方"})
        cmbLogo.Location = New Point(291, 190)
        cmbLogo.Name = "cmbLogo"
        cmbLogo.Size = New Size(81, 27)
        cmbLogo.TabIndex = 7
        ' 
        ' cmbSoundVolume
        ' 
        cmbSoundVolume.FormattingEnabled = True
        cmbSoundVolume.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        cmbSoundVolume.Location = New Point(125, 189)
        cmbSoundVolume.Name = "cmbSoundVolume"
        cmbSoundVolume.Size = New Size(61, 27)
        cmbSoundVolume.TabIndex = 7
        ' 
        ' Label28
        ' 
        Label28.ForeColor = SystemColors.ControlText
        Label28.Location = New Point(17, 61)
        Label28.Name = "Label28"
        Label28.Size = New Size(171, 19)
        Label28.TabIndex = 10
        Label28.Text = "智慧放大垂直位置微調"
        Label28.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbVideoRander
        ' 
        cmbVideoRander.FormattingEnabled = True
        cmbVideoRander.Items.AddRange(New Object() {"gpu", "direct3d", "opengl", "angle"})
        cmbVideoRander.Location = New Point(194, 88)
        cmbVideoRander.Name = "cmbVideoRander"
        cmbVideoRander.Size = New Size(77, 27)
        cmbVideoRander.TabIndex = 7
        ' 
        ' txtPort
        ' 
        txtPort.Location = New Point(217, 121)
        txtPort.Name = "txtPort"
        txtPort.Size = New Size(68, 27)
        txtPort.TabIndex = 13
        ' 
        ' Label8
        ' 
        Label8.ForeColor = SystemColors.ControlText
        Label8.Location = New Point(168, 125)
        Label8.Name = "Label8"
        Label8.Size = New Size(50, 19)
        Label8.TabIndex = 10
        Label8.Text = "埠號"
        Label8.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtZoomRatio
        ' 
        txtZoomRatio.Location = New Point(194, 23)
        txtZoomRatio.Name = "txtZoomRatio"
        txtZoomRatio.Size = New Size(68, 27)
        txtZoomRatio.TabIndex = 13
        ' 
        ' Label27
        ' 
        Label27.ForeColor = SystemColors.ControlText
        Label27.Location = New Point(17, 28)
        Label27.Name = "Label27"
        Label27.Size = New Size(171, 19)
        Label27.TabIndex = 10
        Label27.Text = "影片智慧放大比例"
        Label27.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox5
        ' 
        GroupBox5.Controls.Add(chkFixSinger)
        GroupBox5.Controls.Add(Label3)
        GroupBox5.Controls.Add(Label5)
        GroupBox5.Controls.Add(chkMixMode)
        GroupBox5.Controls.Add(cmbMixRatio)
        GroupBox5.Controls.Add(Label4)
        GroupBox5.Location = New Point(17, 268)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New Size(454, 136)
        GroupBox5.TabIndex = 14
        GroupBox5.TabStop = False
        GroupBox5.Text = "伴唱相關設定"
        ' 
        ' chkFixSinger
        ' 
        chkFixSinger.AutoSize = True
        chkFixSinger.Location = New Point(18, 30)
        chkFixSinger.Name = "chkFixSinger"
        chkFixSinger.Size = New Size(208, 23)
        chkFixSinger.TabIndex = 10
        chkFixSinger.Text = "非立體聲歌曲預設導唱模式"
        chkFixSinger.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.ForeColor = Color.Firebrick
        Label3.Location = New Point(102, 60)
        Label3.Name = "Label3"
        Label3.Size = New Size(236, 19)
        Label3.TabIndex = 6
        Label3.Text = "(當使用伴唱模式時, 是否混入導唱)" & vbCrLf
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.ForeColor = Color.Firebrick
        Label5.Location = New Point(154, 89)
        Label5.Name = "Label5"
        Label5.Size = New Size(221, 19)
        Label5.TabIndex = 6
        Label5.Text = "(混音模式開啟時, 設定混合比例)" & vbCrLf
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' chkMixMode
        ' 
        chkMixMode.AutoSize = True
        chkMixMode.Location = New Point(18, 59)
        chkMixMode.Name = "chkMixMode"
        chkMixMode.Size = New Size(88, 23)
        chkMixMode.TabIndex = 11
        chkMixMode.Text = "混音模式"
        chkMixMode.UseVisualStyleBackColor = True
        ' 
        ' cmbMixRatio
        ' 
        cmbMixRatio.FormattingEnabled = True
        cmbMixRatio.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        cmbMixRatio.Location = New Point(87, 86)
        cmbMixRatio.Name = "cmbMixRatio"
        cmbMixRatio.Size = New Size(61, 27)
        cmbMixRatio.TabIndex = 7
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(12, 89)
        Label4.Name = "Label4"
        Label4.Size = New Size(69, 19)
        Label4.TabIndex = 8
        Label4.Text = "混合比例"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(Label1)
        GroupBox4.Controls.Add(cmbMainScreen)
        GroupBox4.Controls.Add(cmbPlayScreen)
        GroupBox4.Controls.Add(cmbZoomMode)
        GroupBox4.Controls.Add(chkTopMost)
        GroupBox4.Controls.Add(Label49)
        GroupBox4.Controls.Add(Label43)
        GroupBox4.Controls.Add(Label48)
        GroupBox4.Controls.Add(Label39)
        GroupBox4.Controls.Add(Label2)
        GroupBox4.Controls.Add(Label50)
        GroupBox4.Controls.Add(Label25)
        GroupBox4.Controls.Add(cmbSongDisplayTime)
        GroupBox4.Controls.Add(Label26)
        GroupBox4.Controls.Add(cmbLoadingLimit)
        GroupBox4.Location = New Point(18, 16)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New Size(454, 246)
        GroupBox4.TabIndex = 13
        GroupBox4.TabStop = False
        GroupBox4.Text = "播放相關設定"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(20, 33)
        Label1.Name = "Label1"
        Label1.Size = New Size(129, 19)
        Label1.TabIndex = 6
        Label1.Text = "點歌視窗螢幕編號"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbMainScreen
        ' 
        cmbMainScreen.FormattingEnabled = True
        cmbMainScreen.Location = New Point(155, 29)
        cmbMainScreen.Name = "cmbMainScreen"
        cmbMainScreen.Size = New Size(228, 27)
        cmbMainScreen.TabIndex = 5
        ' 
        ' cmbPlayScreen
        ' 
        cmbPlayScreen.FormattingEnabled = True
        cmbPlayScreen.Location = New Point(155, 59)
        cmbPlayScreen.Name = "cmbPlayScreen"
        cmbPlayScreen.Size = New Size(228, 27)
        cmbPlayScreen.TabIndex = 7
        ' 
        ' cmbZoomMode
        ' 
        cmbZoomMode.FormattingEnabled = True
        cmbZoomMode.Items.AddRange(New Object() {"1. 原始比例", "2. 滿版放大", "3. 維持比例放大"})
        cmbZoomMode.Location = New Point(87, 119)
        cmbZoomMode.Name = "cmbZoomMode"
        cmbZoomMode.Size = New Size(140, 27)
        cmbZoomMode.TabIndex = 7
        ' 
        ' chkTopMost
        ' 
        chkTopMost.AutoSize = True
        chkTopMost.Location = New Point(20, 92)
        chkTopMost.Name = "chkTopMost"
        chkTopMost.Size = New Size(163, 23)
        chkTopMost.TabIndex = 9
        chkTopMost.Text = "點歌視窗最上層顯示"
        chkTopMost.UseVisualStyleBackColor = True
        ' 
        ' Label49
        ' 
        Label49.AutoSize = True
        Label49.Location = New Point(234, 197)
        Label49.Name = "Label49"
        Label49.Size = New Size(24, 19)
        Label49.TabIndex = 8
        Label49.Text = "秒"
        Label49.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label43
        ' 
        Label43.AutoSize = True
        Label43.Location = New Point(222, 161)
        Label43.Name = "Label43"
        Label43.Size = New Size(24, 19)
        Label43.TabIndex = 8
        Label43.Text = "秒"
        Label43.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label48
        ' 
        Label48.AutoSize = True
        Label48.Location = New Point(20, 197)
        Label48.Name = "Label48"
        Label48.Size = New Size(144, 19)
        Label48.TabIndex = 8
        Label48.Text = "點歌小視窗顯示時間"
        Label48.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label39
        ' 
        Label39.AutoSize = True
        Label39.Location = New Point(20, 161)
        Label39.Name = "Label39"
        Label39.Size = New Size(129, 19)
        Label39.TabIndex = 8
        Label39.Text = "雲端歌曲載入時限"
        Label39.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(20, 63)
        Label2.Name = "Label2"
        Label2.Size = New Size(129, 19)
        Label2.TabIndex = 8
        Label2.Text = "歌曲播放螢幕編號"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label50
        ' 
        Label50.AutoSize = True
        Label50.ForeColor = Color.Firebrick
        Label50.Location = New Point(264, 197)
        Label50.Name = "Label50"
        Label50.Size = New Size(176, 19)
        Label50.TabIndex = 6
        Label50.Text = "(預設1.5秒, 0代表不顯示)"
        Label50.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.ForeColor = Color.Firebrick
        Label25.Location = New Point(233, 122)
        Label25.Name = "Label25"
        Label25.Size = New Size(220, 19)
        Label25.TabIndex = 6
        Label25.Text = "(播放比例只會套用在4:3的影片)"
        Label25.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' cmbSongDisplayTime
        ' 
        cmbSongDisplayTime.FormattingEnabled = True
        cmbSongDisplayTime.Items.AddRange(New Object() {"0", "1.0", "1.5", "2.0", "2.5", "3.0"})
        cmbSongDisplayTime.Location = New Point(167, 194)
        cmbSongDisplayTime.Name = "cmbSongDisplayTime"
        cmbSongDisplayTime.Size = New Size(61, 27)
        cmbSongDisplayTime.TabIndex = 7
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Location = New Point(12, 122)
        Label26.Name = "Label26"
        Label26.Size = New Size(69, 19)
        Label26.TabIndex = 8
        Label26.Text = "播放比例"
        Label26.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbLoadingLimit
        ' 
        cmbLoadingLimit.FormattingEnabled = True
        cmbLoadingLimit.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30"})
        cmbLoadingLimit.Location = New Point(155, 158)
        cmbLoadingLimit.Name = "cmbLoadingLimit"
        cmbLoadingLimit.Size = New Size(61, 27)
        cmbLoadingLimit.TabIndex = 7
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(btnRecordFolder)
        GroupBox3.Controls.Add(chkRecordRestart)
        GroupBox3.Controls.Add(txtRecordPath)
        GroupBox3.Controls.Add(Label24)
        GroupBox3.Controls.Add(Label23)
        GroupBox3.Controls.Add(cmbRecordType)
        GroupBox3.Location = New Point(18, 413)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(453, 131)
        GroupBox3.TabIndex = 12
        GroupBox3.TabStop = False
        GroupBox3.Text = "錄音相關設定"
        ' 
        ' btnRecordFolder
        ' 
        btnRecordFolder.Location = New Point(375, 26)
        btnRecordFolder.Name = "btnRecordFolder"
        btnRecordFolder.Size = New Size(28, 29)
        btnRecordFolder.TabIndex = 15
        btnRecordFolder.Text = "..."
        btnRecordFolder.UseVisualStyleBackColor = True
        ' 
        ' chkRecordRestart
        ' 
        chkRecordRestart.AutoSize = True
        chkRecordRestart.Location = New Point(20, 92)
        chkRecordRestart.Name = "chkRecordRestart"
        chkRecordRestart.Size = New Size(245, 23)
        chkRecordRestart.TabIndex = 14
        chkRecordRestart.Text = "按下錄音鈕時, 歌曲是否重頭開始"
        chkRecordRestart.UseVisualStyleBackColor = True
        ' 
        ' txtRecordPath
        ' 
        txtRecordPath.Location = New Point(125, 26)
        txtRecordPath.Name = "txtRecordPath"
        txtRecordPath.Size = New Size(250, 27)
        txtRecordPath.TabIndex = 13
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Location = New Point(20, 62)
        Label24.Name = "Label24"
        Label24.Size = New Size(84, 19)
        Label24.TabIndex = 10
        Label24.Text = "錄音檔格式"
        Label24.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Location = New Point(20, 29)
        Label23.Name = "Label23"
        Label23.Size = New Size(99, 19)
        Label23.TabIndex = 10
        Label23.Text = "錄音檔資料夾"
        Label23.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbRecordType
        ' 
        cmbRecordType.FormattingEnabled = True
        cmbRecordType.Items.AddRange(New Object() {"mp3", "wav"})
        cmbRecordType.Location = New Point(125, 59)
        cmbRecordType.Name = "cmbRecordType"
        cmbRecordType.Size = New Size(61, 27)
        cmbRecordType.TabIndex = 9
        ' 
        ' groupSongDB
        ' 
        groupSongDB.Controls.Add(Label12)
        groupSongDB.Controls.Add(cmbDriveList)
        groupSongDB.Controls.Add(Label46)
        groupSongDB.Controls.Add(labCheckSongDB)
        groupSongDB.Controls.Add(cmbDigits)
        groupSongDB.Controls.Add(btnSameFolder)
        groupSongDB.Controls.Add(Label47)
        groupSongDB.Controls.Add(Label45)
        groupSongDB.Controls.Add(btnSongDBFolder)
        groupSongDB.Controls.Add(txtSongDB)
        groupSongDB.Controls.Add(Label6)
        groupSongDB.Location = New Point(498, 16)
        groupSongDB.Name = "groupSongDB"
        groupSongDB.Size = New Size(431, 198)
        groupSongDB.TabIndex = 0
        groupSongDB.TabStop = False
        groupSongDB.Text = "歌曲資料庫相關"
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New Point(6, 117)
        Label12.Name = "Label12"
        Label12.Size = New Size(159, 19)
        Label12.TabIndex = 12
        Label12.Text = "修正歌曲路徑磁碟名稱"
        Label12.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbDriveList
        ' 
        cmbDriveList.FormattingEnabled = True
        cmbDriveList.Items.AddRange(New Object() {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6", "0.7", "0.8", "0.9"})
        cmbDriveList.Location = New Point(171, 114)
        cmbDriveList.Name = "cmbDriveList"
        cmbDriveList.Size = New Size(99, 27)
        cmbDriveList.TabIndex = 11
        ' 
        ' Label46
        ' 
        Label46.AutoSize = True
        Label46.ForeColor = Color.Firebrick
        Label46.Location = New Point(201, 158)
        Label46.Name = "Label46"
        Label46.Size = New Size(88, 19)
        Label46.TabIndex = 6
        Label46.Text = "(預設是5碼)" & vbCrLf
        Label46.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' labCheckSongDB
        ' 
        labCheckSongDB.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        labCheckSongDB.ForeColor = Color.Firebrick
        labCheckSongDB.Location = New Point(46, 77)
        labCheckSongDB.Name = "labCheckSongDB"
        labCheckSongDB.Size = New Size(309, 19)
        labCheckSongDB.TabIndex = 10
        labCheckSongDB.Text = "已確認歌曲資料檔存在"
        labCheckSongDB.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' cmbDigits
        ' 
        cmbDigits.FormattingEnabled = True
        cmbDigits.Items.AddRange(New Object() {"4", "5", "6"})
        cmbDigits.Location = New Point(115, 153)
        cmbDigits.Name = "cmbDigits"
        cmbDigits.Size = New Size(61, 27)
        cmbDigits.TabIndex = 7
        ' 
        ' btnSameFolder
        ' 
        btnSameFolder.Location = New Point(280, 44)
        btnSameFolder.Name = "btnSameFolder"
        btnSameFolder.Size = New Size(106, 29)
        btnSameFolder.TabIndex = 9
        btnSameFolder.Text = "與程式相同"
        btnSameFolder.UseVisualStyleBackColor = True
        ' 
        ' Label47
        ' 
        Label47.AutoSize = True
        Label47.Location = New Point(182, 158)
        Label47.Name = "Label47"
        Label47.Size = New Size(24, 19)
        Label47.TabIndex = 8
        Label47.Text = "碼"
        Label47.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label45
        ' 
        Label45.AutoSize = True
        Label45.Location = New Point(10, 158)
        Label45.Name = "Label45"
        Label45.Size = New Size(99, 19)
        Label45.TabIndex = 8
        Label45.Text = "曲號編碼位數"
        Label45.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnSongDBFolder
        ' 
        btnSongDBFolder.Location = New Point(246, 44)
        btnSongDBFolder.Name = "btnSongDBFolder"
        btnSongDBFolder.Size = New Size(28, 29)
        btnSongDBFolder.TabIndex = 9
        btnSongDBFolder.Text = "..."
        btnSongDBFolder.UseVisualStyleBackColor = True
        ' 
        ' txtSongDB
        ' 
        txtSongDB.Location = New Point(46, 44)
        txtSongDB.Name = "txtSongDB"
        txtSongDB.Size = New Size(200, 27)
        txtSongDB.TabIndex = 8
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(6, 23)
        Label6.Name = "Label6"
        Label6.Size = New Size(240, 19)
        Label6.TabIndex = 7
        Label6.Text = "歌曲資料庫(song.mdb)所在資料夾"
        Label6.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' tabSound
        ' 
        tabSound.Controls.Add(Label37)
        tabSound.Location = New Point(4, 28)
        tabSound.Name = "tabSound"
        tabSound.Size = New Size(952, 572)
        tabSound.TabIndex = 3
        tabSound.Text = "音效設定區"
        tabSound.UseVisualStyleBackColor = True
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Font = New Font("Microsoft JhengHei UI", 48F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(136))
        Label37.Location = New Point(285, 190)
        Label37.Name = "Label37"
        Label37.Size = New Size(291, 81)
        Label37.TabIndex = 0
        Label37.Text = "尚未開放"
        ' 
        ' tabSongEdit
        ' 
        tabSongEdit.Controls.Add(Panel1)
        tabSongEdit.Controls.Add(groupSongAdd)
        tabSongEdit.Controls.Add(Label10)
        tabSongEdit.Controls.Add(Label9)
        tabSongEdit.Controls.Add(cmbTop)
        tabSongEdit.Controls.Add(grpEditor)
        tabSongEdit.Controls.Add(labShow)
        tabSongEdit.Controls.Add(dbView)
        tabSongEdit.Controls.Add(btnAddNew)
        tabSongEdit.Location = New Point(4, 28)
        tabSongEdit.Name = "tabSongEdit"
        tabSongEdit.Padding = New Padding(3)
        tabSongEdit.Size = New Size(952, 572)
        tabSongEdit.TabIndex = 1
        tabSongEdit.Text = "歌曲資料編修"
        tabSongEdit.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(btnShowSongs)
        Panel1.Controls.Add(cmbTypeSQL)
        Panel1.Controls.Add(cmbSexSQL)
        Panel1.Controls.Add(txtSearch)
        Panel1.Controls.Add(cmbWordSQL)
        Panel1.Location = New Point(3, 390)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(458, 42)
        Panel1.TabIndex = 19
        ' 
        ' btnShowSongs
        ' 
        btnShowSongs.Location = New Point(365, 3)
        btnShowSongs.Name = "btnShowSongs"
        btnShowSongs.Size = New Size(87, 36)
        btnShowSongs.TabIndex = 1
        btnShowSongs.Text = "顯示歌曲"
        btnShowSongs.UseVisualStyleBackColor = True
        ' 
        ' cmbTypeSQL
        ' 
        cmbTypeSQL.FormattingEnabled = True
        cmbTypeSQL.Items.AddRange(New Object() {"全部", "國語", "台語", "粵語", "客語", "英語", "日語"})
        cmbTypeSQL.Location = New Point(5, 8)
        cmbTypeSQL.Name = "cmbTypeSQL"
        cmbTypeSQL.Size = New Size(67, 27)
        cmbTypeSQL.TabIndex = 10
        ' 
        ' cmbSexSQL
        ' 
        cmbSexSQL.FormattingEnabled = True
        cmbSexSQL.Items.AddRange(New Object() {"全部", "女", "男", "團體"})
        cmbSexSQL.Location = New Point(78, 8)
        cmbSexSQL.Name = "cmbSexSQL"
        cmbSexSQL.Size = New Size(68, 27)
        cmbSexSQL.TabIndex = 10
        ' 
        ' txtSearch
        ' 
        txtSearch.ImeMode = ImeMode.On
        txtSearch.Location = New Point(252, 8)
        txtSearch.Name = "txtSearch"
        txtSearch.Size = New Size(107, 27)
        txtSearch.TabIndex = 12
        ' 
        ' cmbWordSQL
        ' 
        cmbWordSQL.FormattingEnabled = True
        cmbWordSQL.Items.AddRange(New Object() {"全部", "1-2字部", "3字部", "4字部", "5字部", "6字部", "7字部", "8字部", "9字部以上"})
        cmbWordSQL.Location = New Point(152, 8)
        cmbWordSQL.Name = "cmbWordSQL"
        cmbWordSQL.Size = New Size(94, 27)
        cmbWordSQL.TabIndex = 13
        ' 
        ' groupSongAdd
        ' 
        groupSongAdd.Controls.Add(Label42)
        groupSongAdd.Controls.Add(Label38)
        groupSongAdd.Controls.Add(dragArea)
        groupSongAdd.Controls.Add(cmbDefaultChannel)
        groupSongAdd.Controls.Add(cmbB4)
        groupSongAdd.Controls.Add(cmbB3)
        groupSongAdd.Controls.Add(cmbB2)
        groupSongAdd.Controls.Add(cmbB1)
        groupSongAdd.Controls.Add(Label41)
        groupSongAdd.Controls.Add(Label40)
        groupSongAdd.Controls.Add(btnAddtoDB)
        groupSongAdd.Location = New Point(3, 435)
        groupSongAdd.Name = "groupSongAdd"
        groupSongAdd.Size = New Size(939, 88)
        groupSongAdd.TabIndex = 18
        groupSongAdd.TabStop = False
        groupSongAdd.Text = "簡易加歌區"
        ' 
        ' Label42
        ' 
        Label42.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        Label42.ForeColor = Color.Firebrick
        Label42.Location = New Point(482, 63)
        Label42.Name = "Label42"
        Label42.Size = New Size(301, 19)
        Label42.TabIndex = 30
        Label42.Text = "多音軌歌曲不用設定, 有MV字樣自動立體聲"
        Label42.TextAlign = ContentAlignment.MiddleLeft
        Label42.UseMnemonic = False
        ' 
        ' Label38
        ' 
        Label38.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        Label38.ForeColor = Color.Firebrick
        Label38.Location = New Point(175, 63)
        Label38.Name = "Label38"
        Label38.Size = New Size(301, 19)
        Label38.TabIndex = 30
        Label38.Text = "分隔字元可為底線(_), 連字號(-), 及句號(.) "
        Label38.TextAlign = ContentAlignment.MiddleLeft
        Label38.UseMnemonic = False
        ' 
        ' dragArea
        ' 
        dragArea.AllowDrop = True
        dragArea.BackColor = Color.Transparent
        dragArea.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        dragArea.ForeColor = Color.Red
        dragArea.Location = New Point(6, 18)
        dragArea.Name = "dragArea"
        dragArea.Size = New Size(125, 67)
        dragArea.TabIndex = 0
        dragArea.Text = "把新歌或資料夾拉到這裡或是上方列表區"
        dragArea.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' cmbDefaultChannel
        ' 
        cmbDefaultChannel.FormattingEnabled = True
        cmbDefaultChannel.Items.AddRange(New Object() {"左伴右唱", "右伴左唱", "立體聲"})
        cmbDefaultChannel.Location = New Point(597, 30)
        cmbDefaultChannel.Name = "cmbDefaultChannel"
        cmbDefaultChannel.Size = New Size(89, 27)
        cmbDefaultChannel.TabIndex = 10
        cmbDefaultChannel.Text = "左伴右唱"
        ' 
        ' cmbB4
        ' 
        cmbB4.FormattingEnabled = True
        cmbB4.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        cmbB4.Location = New Point(437, 30)
        cmbB4.Name = "cmbB4"
        cmbB4.Size = New Size(64, 27)
        cmbB4.TabIndex = 10
        cmbB4.Text = "曲名"
        ' 
        ' cmbB3
        ' 
        cmbB3.FormattingEnabled = True
        cmbB3.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        cmbB3.Location = New Point(362, 30)
        cmbB3.Name = "cmbB3"
        cmbB3.Size = New Size(64, 27)
        cmbB3.TabIndex = 10
        cmbB3.Text = "歌手"
        ' 
        ' cmbB2
        ' 
        cmbB2.FormattingEnabled = True
        cmbB2.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        cmbB2.Location = New Point(287, 30)
        cmbB2.Name = "cmbB2"
        cmbB2.Size = New Size(64, 27)
        cmbB2.TabIndex = 10
        cmbB2.Text = "性別"
        ' 
        ' cmbB1
        ' 
        cmbB1.FormattingEnabled = True
        cmbB1.Items.AddRange(New Object() {"語系", "歌手", "性別", "曲名", "(忽略)"})
        cmbB1.Location = New Point(212, 30)
        cmbB1.Name = "cmbB1"
        cmbB1.Size = New Size(64, 27)
        cmbB1.TabIndex = 10
        cmbB1.Text = "語系"
        ' 
        ' Label41
        ' 
        Label41.Location = New Point(522, 33)
        Label41.Name = "Label41"
        Label41.Size = New Size(69, 19)
        Label41.TabIndex = 15
        Label41.Text = "預設音軌"
        Label41.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label40
        ' 
        Label40.Location = New Point(137, 33)
        Label40.Name = "Label40"
        Label40.Size = New Size(69, 19)
        Label40.TabIndex = 15
        Label40.Text = "檔名規則"
        Label40.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnAddtoDB
        ' 
        btnAddtoDB.BackColor = Color.Green
        btnAddtoDB.Enabled = False
        btnAddtoDB.Font = New Font("微軟正黑體", 18F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        btnAddtoDB.ForeColor = Color.FromArgb(CByte(255), CByte(255), CByte(192))
        btnAddtoDB.Location = New Point(801, 17)
        btnAddtoDB.Name = "btnAddtoDB"
        btnAddtoDB.Size = New Size(130, 65)
        btnAddtoDB.TabIndex = 1
        btnAddtoDB.Text = "加 歌"
        btnAddtoDB.UseVisualStyleBackColor = False
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Location = New Point(495, 10)
        Label10.Name = "Label10"
        Label10.Size = New Size(54, 19)
        Label10.TabIndex = 17
        Label10.Text = "首歌曲"
        Label10.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Location = New Point(348, 10)
        Label9.Name = "Label9"
        Label9.Size = New Size(69, 19)
        Label9.TabIndex = 16
        Label9.Text = "最多顯示"
        Label9.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbTop
        ' 
        cmbTop.FormattingEnabled = True
        cmbTop.Items.AddRange(New Object() {"500", "400", "300", "200", "100"})
        cmbTop.Location = New Point(423, 5)
        cmbTop.Name = "cmbTop"
        cmbTop.Size = New Size(68, 27)
        cmbTop.TabIndex = 15
        cmbTop.Text = "300"
        ' 
        ' grpEditor
        ' 
        grpEditor.BackColor = Color.FromArgb(CByte(192), CByte(220), CByte(255))
        grpEditor.Controls.Add(Label22)
        grpEditor.Controls.Add(btnURL)
        grpEditor.Controls.Add(btnBrower)
        grpEditor.Controls.Add(labCheckFile)
        grpEditor.Controls.Add(Label19)
        grpEditor.Controls.Add(cmbChannel)
        grpEditor.Controls.Add(Label18)
        grpEditor.Controls.Add(btnWordCalc)
        grpEditor.Controls.Add(txtWord)
        grpEditor.Controls.Add(Label17)
        grpEditor.Controls.Add(cmbSex)
        grpEditor.Controls.Add(Label15)
        grpEditor.Controls.Add(Label14)
        grpEditor.Controls.Add(txtFilename)
        grpEditor.Controls.Add(txtPath)
        grpEditor.Controls.Add(Label21)
        grpEditor.Controls.Add(txtTitle)
        grpEditor.Controls.Add(Label20)
        grpEditor.Controls.Add(btnDelete)
        grpEditor.Controls.Add(btnSave)
        grpEditor.Controls.Add(Label16)
        grpEditor.Controls.Add(txtID)
        grpEditor.Controls.Add(labNewID)
        grpEditor.Controls.Add(Label7)
        grpEditor.Controls.Add(txtSingerList)
        grpEditor.Controls.Add(Label13)
        grpEditor.Controls.Add(cmbType)
        grpEditor.Controls.Add(Label11)
        grpEditor.Location = New Point(556, 22)
        grpEditor.Name = "grpEditor"
        grpEditor.Size = New Size(386, 411)
        grpEditor.TabIndex = 14
        grpEditor.TabStop = False
        grpEditor.Text = "編修區"
        ' 
        ' Label22
        ' 
        Label22.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        Label22.ForeColor = Color.Firebrick
        Label22.Location = New Point(165, 29)
        Label22.Name = "Label22"
        Label22.Size = New Size(130, 19)
        Label22.TabIndex = 30
        Label22.Text = "曲號唯讀無法修改"
        Label22.TextAlign = ContentAlignment.MiddleLeft
        Label22.UseMnemonic = False
        ' 
        ' btnURL
        ' 
        btnURL.Location = New Point(229, 323)
        btnURL.Name = "btnURL"
        btnURL.Size = New Size(85, 27)
        btnURL.TabIndex = 29
        btnURL.Text = "貼上連結"
        btnURL.UseVisualStyleBackColor = True
        ' 
        ' btnBrower
        ' 
        btnBrower.Location = New Point(314, 323)
        btnBrower.Name = "btnBrower"
        btnBrower.Size = New Size(64, 27)
        btnBrower.TabIndex = 29
        btnBrower.Text = "瀏覽..."
        btnBrower.UseVisualStyleBackColor = True
        ' 
        ' labCheckFile
        ' 
        labCheckFile.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        labCheckFile.ForeColor = Color.Red
        labCheckFile.Location = New Point(41, 327)
        labCheckFile.Name = "labCheckFile"
        labCheckFile.Size = New Size(182, 19)
        labCheckFile.TabIndex = 28
        labCheckFile.TextAlign = ContentAlignment.MiddleLeft
        labCheckFile.UseMnemonic = False
        ' 
        ' Label19
        ' 
        Label19.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        Label19.ForeColor = Color.Firebrick
        Label19.Location = New Point(182, 164)
        Label19.Name = "Label19"
        Label19.Size = New Size(198, 19)
        Label19.TabIndex = 27
        Label19.Text = "多音軌歌曲設定立體聲即可"
        Label19.TextAlign = ContentAlignment.MiddleLeft
        Label19.UseMnemonic = False
        ' 
        ' cmbChannel
        ' 
        cmbChannel.FormattingEnabled = True
        cmbChannel.Items.AddRange(New Object() {"左伴右唱", "右伴左唱", "立體聲"})
        cmbChannel.Location = New Point(81, 158)
        cmbChannel.Name = "cmbChannel"
        cmbChannel.Size = New Size(95, 27)
        cmbChannel.TabIndex = 25
        ' 
        ' Label18
        ' 
        Label18.Location = New Point(6, 161)
        Label18.Name = "Label18"
        Label18.Size = New Size(69, 19)
        Label18.TabIndex = 26
        Label18.Text = "伴唱音軌"
        Label18.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnWordCalc
        ' 
        btnWordCalc.Location = New Point(165, 125)
        btnWordCalc.Name = "btnWordCalc"
        btnWordCalc.Size = New Size(65, 27)
        btnWordCalc.TabIndex = 24
        btnWordCalc.Text = "計算"
        btnWordCalc.UseVisualStyleBackColor = True
        ' 
        ' txtWord
        ' 
        txtWord.Location = New Point(81, 125)
        txtWord.Name = "txtWord"
        txtWord.Size = New Size(78, 27)
        txtWord.TabIndex = 23
        ' 
        ' Label17
        ' 
        Label17.Location = New Point(6, 128)
        Label17.Name = "Label17"
        Label17.Size = New Size(69, 19)
        Label17.TabIndex = 22
        Label17.Text = "字部"
        Label17.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbSex
        ' 
        cmbSex.FormattingEnabled = True
        cmbSex.Items.AddRange(New Object() {"女性", "男性", "團體"})
        cmbSex.Location = New Point(80, 224)
        cmbSex.Name = "cmbSex"
        cmbSex.Size = New Size(78, 27)
        cmbSex.TabIndex = 20
        ' 
        ' Label15
        ' 
        Label15.Location = New Point(5, 227)
        Label15.Name = "Label15"
        Label15.Size = New Size(69, 19)
        Label15.TabIndex = 21
        Label15.Text = "性別"
        Label15.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label14
        ' 
        Label14.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        Label14.ForeColor = Color.Firebrick
        Label14.Location = New Point(218, 221)
        Label14.Name = "Label14"
        Label14.Size = New Size(142, 19)
        Label14.TabIndex = 19
        Label14.Text = "2人以上請用&分格"
        Label14.TextAlign = ContentAlignment.MiddleLeft
        Label14.UseMnemonic = False
        ' 
        ' txtFilename
        ' 
        txtFilename.Location = New Point(80, 290)
        txtFilename.Name = "txtFilename"
        txtFilename.Size = New Size(298, 27)
        txtFilename.TabIndex = 18
        ' 
        ' txtPath
        ' 
        txtPath.Location = New Point(80, 257)
        txtPath.Name = "txtPath"
        txtPath.Size = New Size(298, 27)
        txtPath.TabIndex = 18
        ' 
        ' Label21
        ' 
        Label21.Location = New Point(5, 293)
        Label21.Name = "Label21"
        Label21.Size = New Size(69, 19)
        Label21.TabIndex = 15
        Label21.Text = "檔名"
        Label21.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtTitle
        ' 
        txtTitle.Location = New Point(81, 92)
        txtTitle.Name = "txtTitle"
        txtTitle.Size = New Size(279, 27)
        txtTitle.TabIndex = 18
        ' 
        ' Label20
        ' 
        Label20.Location = New Point(5, 260)
        Label20.Name = "Label20"
        Label20.Size = New Size(69, 19)
        Label20.TabIndex = 15
        Label20.Text = "路徑"
        Label20.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnDelete
        ' 
        btnDelete.BackColor = Color.Maroon
        btnDelete.Enabled = False
        btnDelete.Font = New Font("微軟正黑體", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        btnDelete.ForeColor = Color.Yellow
        btnDelete.Location = New Point(9, 367)
        btnDelete.Name = "btnDelete"
        btnDelete.Size = New Size(124, 38)
        btnDelete.TabIndex = 1
        btnDelete.Text = "刪除"
        btnDelete.UseVisualStyleBackColor = False
        ' 
        ' btnSave
        ' 
        btnSave.BackColor = Color.RoyalBlue
        btnSave.Enabled = False
        btnSave.Font = New Font("微軟正黑體", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        btnSave.ForeColor = Color.Yellow
        btnSave.Location = New Point(238, 364)
        btnSave.Name = "btnSave"
        btnSave.Size = New Size(140, 41)
        btnSave.TabIndex = 1
        btnSave.Text = "更新"
        btnSave.UseVisualStyleBackColor = False
        ' 
        ' Label16
        ' 
        Label16.Location = New Point(6, 95)
        Label16.Name = "Label16"
        Label16.Size = New Size(69, 19)
        Label16.TabIndex = 15
        Label16.Text = "曲名"
        Label16.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtID
        ' 
        txtID.Location = New Point(82, 26)
        txtID.Name = "txtID"
        txtID.ReadOnly = True
        txtID.Size = New Size(78, 27)
        txtID.TabIndex = 18
        ' 
        ' labNewID
        ' 
        labNewID.BorderStyle = BorderStyle.FixedSingle
        labNewID.Location = New Point(291, 59)
        labNewID.Name = "labNewID"
        labNewID.Size = New Size(69, 19)
        labNewID.TabIndex = 15
        labNewID.TextAlign = ContentAlignment.MiddleRight
        labNewID.Visible = False
        ' 
        ' Label7
        ' 
        Label7.Location = New Point(7, 29)
        Label7.Name = "Label7"
        Label7.Size = New Size(69, 19)
        Label7.TabIndex = 15
        Label7.Text = "曲號"
        Label7.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtSingerList
        ' 
        txtSingerList.Location = New Point(80, 191)
        txtSingerList.Name = "txtSingerList"
        txtSingerList.Size = New Size(226, 27)
        txtSingerList.TabIndex = 18
        ' 
        ' Label13
        ' 
        Label13.Location = New Point(5, 194)
        Label13.Name = "Label13"
        Label13.Size = New Size(69, 19)
        Label13.TabIndex = 15
        Label13.Text = "歌手"
        Label13.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' cmbType
        ' 
        cmbType.FormattingEnabled = True
        cmbType.Items.AddRange(New Object() {"國語", "台語", "粵語", "客語", "英語", "日語"})
        cmbType.Location = New Point(82, 59)
        cmbType.Name = "cmbType"
        cmbType.Size = New Size(78, 27)
        cmbType.TabIndex = 10
        ' 
        ' Label11
        ' 
        Label11.Location = New Point(7, 62)
        Label11.Name = "Label11"
        Label11.Size = New Size(69, 19)
        Label11.TabIndex = 11
        Label11.Text = "語系"
        Label11.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' labShow
        ' 
        labShow.Location = New Point(6, 10)
        labShow.Name = "labShow"
        labShow.Size = New Size(318, 19)
        labShow.TabIndex = 7
        labShow.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' dbView
        ' 
        dbView.AllowDrop = True
        dbView.Location = New Point(3, 34)
        dbView.Name = "dbView"
        dbView.Size = New Size(547, 357)
        dbView.TabIndex = 2
        dbView.UseCompatibleStateImageBehavior = False
        ' 
        ' btnAddNew
        ' 
        btnAddNew.BackColor = Color.FromArgb(CByte(192), CByte(220), CByte(255))
        btnAddNew.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(136))
        btnAddNew.ForeColor = Color.Blue
        btnAddNew.Location = New Point(467, 394)
        btnAddNew.Name = "btnAddNew"
        btnAddNew.Size = New Size(83, 36)
        btnAddNew.TabIndex = 1
        btnAddNew.Text = "單曲新增"
        btnAddNew.UseVisualStyleBackColor = False
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Font = New Font("Microsoft JhengHei UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(136))
        StatusStrip1.Items.AddRange(New ToolStripItem() {labStatus})
        StatusStrip1.Location = New Point(0, 580)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Size(960, 24)
        StatusStrip1.SizingGrip = False
        StatusStrip1.TabIndex = 1
        StatusStrip1.Text = "StatusStrip1"
        ' 
        ' labStatus
        ' 
        labStatus.DisplayStyle = ToolStripItemDisplayStyle.Text
        labStatus.Name = "labStatus"
        labStatus.Size = New Size(53, 19)
        labStatus.Text = "Ready"
        ' 
        ' fileDialog
        ' 
        fileDialog.FileName = "OpenFileDialog1"
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(960, 604)
        Controls.Add(StatusStrip1)
        Controls.Add(TabControl1)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        Name = "Form1"
        Text = "JetKTV 2025 設定"
        TabControl1.ResumeLayout(False)
        tabConfig.ResumeLayout(False)
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        groupSongDB.ResumeLayout(False)
        groupSongDB.PerformLayout()
        tabSound.ResumeLayout(False)
        tabSound.PerformLayout()
        tabSongEdit.ResumeLayout(False)
        tabSongEdit.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        groupSongAdd.ResumeLayout(False)
        grpEditor.ResumeLayout(False)
        grpEditor.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
