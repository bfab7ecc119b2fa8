' Inserts songs into the tbl_song SQLite table, either one song from the edit controls
' (addNewSong) or the pending addSong entries 1 to newCount as a batch (btnAddtoDB_Click). Both
' paths take the first name in the singer list as the primary singer, resolve it to an ID with
' getSingerID, fill in word count, Juyin and stroke values from the title, and number new rows
' after lastSongID. Both then clear the pending list and the edit area. The batch path runs inside
' one transaction, so either all rows commit or none do. Other handlers save add-song settings to
' the INI file, paste a video URL into the path and filename boxes, and switch to add-new mode
' after confirmation.
Imports Microsoft.Data.Sqlite
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one song from the edit controls and inserts it outside any transaction. A singer-ID
    ''' failure returns before anything is written. Once the insert has run, the reset at the end
    ''' happens whether or not a row was affected.
    ''' </summary>
    Public Sub addNewSong()
        Dim tempSong As New SongData
        Dim tID As Long = lastSongID()
        Dim tSinger As String
        Dim tSingerList As String
        ' "&" is treated like "、", so "甲&乙" becomes "甲、乙", and Mid keeps the text before the first
        ' "、", giving "甲". tSingerList below keeps the raw text, "&" included.
        tSinger = txtSingerList.Text.Replace("&", "、")
        ' 如果有、符號，只取第一個歌手做為主要歌手
        If InStr(tSinger, "、") > 0 Then
            tSinger = Mid(tSinger, 1, InStr(tSinger, "、") - 1)
        End If
        tSinger = tSinger.Trim
        tSingerList = txtSingerList.Text.Trim

        ' The new ID is the last ID plus one, padded with zeros: if lastSongID returns 41 and
        ' songIDDigits is 5, the ID is "00042".
        tempSong.ID = (tID + 1).ToString.PadLeft(songIDDigits, "0")
        tempSong.Lang = cmbType.Text.Trim
        ' An empty type falls back to 國語, so getTypeID always receives a non-empty name.
        If tempSong.Lang = Nothing OrElse tempSong.Lang = "" Then
            tempSong.Lang = "國語"
        End If
        tempSong.Title = txtTitle.Text.Trim
        tempSong.SingerList = tSingerList
        tempSong.filename = txtFilename.Text.Trim
        tempSong.dir = txtPath.Text.TrimEnd("\")

        ' 準備參數設定欄位
        Dim songJuyin As String = ""
        Dim songStroke As Integer = 0

        ' 處理歌手ID
        Dim singerSex As Integer = If(cmbSex.SelectedIndex >= 0, cmbSex.SelectedIndex, 0)
        ' Nothing as the transaction makes any singer lookup or creation run on its own. A result
        ' of 0 means failure.
        Dim singerID As Long = getSingerID(tSinger, singerSex, Nothing)
        If singerID = 0 Then
            MsgBox("無法取得或建立歌手編號，加入歌曲失敗。", vbCritical, "錯誤")
            Return
        End If

        ' 計算字數
        If IsNumeric(txtWord.Text) AndAlso CInt(txtWord.Text) > 0 Then
            tempSong.Word = CInt(txtWord.Text)
        Else
            tempSong.Word = CountTextWords(txtTitle.Text)
        End If
        If tempSong.Word <= 0 Then
            tempSong.Word = 1 ' 至少要有1個字
        End If


        ' 計算讀音與筆順數
        songJuyin = getJuyin(tempSong.Title)
        songStroke = getStroke(tempSong.Title)


        ' 使用參數化查詢處理資料庫插入
        Dim createDate As String = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim tempQuerySql As String = "INSERT INTO tbl_song (Song_ID, Song_Title, Song_Singer, Song_SingerList, Song_Word, Song_Type, Song_Channel, Song_Filename, Song_Path, Song_Juyin, Song_Stroke, Song_CreateDate) VALUES (@id, @title, @singer, @singerList, @word, @type, @channel, @filename, @path, @juyin, @stroke, @createDate)"
        Using cmd As New SqliteCommand(tempQuerySql, conn)
            cmd.Parameters.AddWithValue("@id", tempSong.ID)
            cmd.Parameters.AddWithValue("@title", tempSong.Title)
            cmd.Parameters.AddWithValue("@singer", singerID)
            cmd.Parameters.AddWithValue("@singerList", tSingerList)
            cmd.Parameters.AddWithValue("@word", tempSong.Word)
            cmd.Parameters.AddWithValue("@type", getTypeID(tempSong.Lang))
            ' Channels are stored 1-based: the first list item (index 0) becomes 1, and no
            ' selection also becomes 1.
            cmd.Parameters.AddWithValue("@channel", If(cmbChannel.SelectedIndex >= 0, cmbChannel.SelectedIndex + 1, 1))
            cmd.Parameters.AddWithValue("@filename", tempSong.filename)
            cmd.Parameters.AddWithValue("@path", tempSong.dir)
            cmd.Parameters.AddWithValue("@juyin", songJuyin)
            cmd.Parameters.AddWithValue("@stroke", songStroke)
            cmd.Parameters.AddWithValue("@createDate", createDate)

            Dim tempCount As Integer = cmd.ExecuteNonQuery()
            If tempCount > 0 Then
                labStatus.Text = String.Format("加入 {0} 首歌成功", tempCount)
                MsgBox(String.Format("成功加入 {0} 首歌到歌庫。", tempCount), vbInformation, "新增成功")
            End If
        End Using


        ' 重置所有欄位
        cmbType.Text = ""
        cmbChannel.Text = ""

        ' Adding a single song also throws away any pending batch in addSong and the list view.
        For i = 1 To newCount
            addSong(i) = Nothing
        Next
        newCount = 0
        dbView.Items.Clear()
        labShow.Text = ""
        setBtnSave(False)
        setBtnAddtoDB(False)
        clearEditArea()
        isEdit = False

    End Sub

    ''' <summary>
    ''' Inserts every pending entry in one transaction. If any entry has isOK False, nothing is
    ''' inserted and the pending list is left as it is.
    ''' </summary>
    Private Sub btnAddtoDB_Click(sender As System.Object, e As System.EventArgs) Handles btnAddtoDB.Click
        Dim tempCount As Integer
        Dim allOk As Boolean
        Dim tID As Long
        Dim createDate As String
        allOk = True
        tempCount = 0
        For i = 1 To newCount
            If addSong(i).isOK = False Then allOk = False
        Next
        If allOk = False Then
            MsgBox("歌庫資料不完整，請檢查後再加入。", vbExclamation, "資料不完整")
            Return
        End If

        ' 使用交易來確保所有新增操作要麼全部成功，要麼全部失敗
        tID = lastSongID()
        createDate = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Using transaction = conn.BeginTransaction()
            Try
                For i = 1 To newCount
                    Dim tSong As SongData = addSong(i)
                    ' SongData is a structure, so tSong is a copy, and a word count assigned to
                    ' .Word changes only the copy, not addSong(i).
                    With tSong

                        ' 準備參數設定欄位
                        Dim tSinger As String = .SingerList.Replace("&", "、")
                        If InStr(tSinger, "、") > 0 Then
                            tSinger = Mid(tSinger, 1, InStr(tSinger, "、") - 1)
                        End If
                        tSinger = tSinger.Trim

                        ' Unlike addNewSong, the stored singer list has "&" replaced by "、".
                        Dim tSingerList As String = .SingerList.Replace("&", "、")
                        Dim songJuyin As String = ""
                        Dim songStroke As Integer = 0
                        Dim singerID As Long = 0

                        ' Both branches compute Juyin and stroke the same way. The only difference
                        ' is that a word count that is not positive is recounted from the title,
                        ' with a floor of 1.
                        If .Word > 0 Then
                            ' 使用現有的字數
                            songJuyin = getJuyin(.Title)
                            songStroke = getStroke(.Title)
                        Else
                            ' 計算字數
                            .Word = CountTextWords(.Title)
                            If .Word <= 0 Then
                                .Word = 1 ' 至少要有1個字
                            End If
                            songJuyin = getJuyin(.Title)
                            songStroke = getStroke(.Title)
                        End If
                        ' Passing the transaction puts any new singer row in the same unit of
                        ' work, so it is rolled back along with the songs.
                        singerID = getSingerID(tSinger, .Sex, transaction)
                        If singerID = 0 Then
                            ' Throwing here jumps to the Catch block, which undoes every song and
                            ' singer already written in this batch.
                            Throw New Exception($"無法取得或建立歌手編號：{tSinger}")
                        End If
                        Dim newID As String = (tID + i).ToString.PadLeft(songIDDigits, "0")


                        Dim insertSql As String = "INSERT INTO tbl_song (Song_ID, Song_Title, Song_Singer, Song_SingerList, Song_Word, Song_Type, Song_Channel, Song_Filename, Song_Path, Song_Juyin, Song_Stroke, Song_CreateDate) VALUES (@id, @title, @singer, @singerList, @word, @type, @channel, @filename, @path, @juyin, @stroke, @createDate)"
                        ' The command must be tied to the open transaction, because it runs on the
                        ' same connection while that transaction is active.
                        Using cmd As New SqliteCommand(insertSql, conn, transaction)
                            cmd.Parameters.AddWithValue("@id", newID)
                            cmd.Parameters.AddWithValue("@title", .Title)
                            cmd.Parameters.AddWithValue("@singer", singerID)
                            cmd.Parameters.AddWithValue("@singerList", tSingerList)
                            cmd.Parameters.AddWithValue("@word", .Word)
                            cmd.Parameters.AddWithValue("@type", getTypeID(.Lang))
                            ' Each song keeps its own 1-based channel, set by the drop and by
                            ' 更新回加歌區.
                            cmd.Parameters.AddWithValue("@channel", .Channel)

                            cmd.Parameters.AddWithValue("@filename", .filename)
                            cmd.Parameters.AddWithValue("@path", .dir)
                            cmd.Parameters.AddWithValue("@juyin", songJuyin)
                            cmd.Parameters.AddWithValue("@stroke", songStroke)
                            cmd.Parameters.AddWithValue("@createDate", createDate)
                            Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
                            tempCount += rowsAffected
                        End Using
                    End With
                Next
                transaction.Commit()
            Catch ex As Exception
                transaction.Rollback()
                MsgBox("加入歌庫發生錯誤：" & ex.Message, vbCritical, "錯誤")
                Return
            End Try
        End Using


        ' tempCount adds up the affected rows from every insert, so it normally equals newCount
        ' after a commit.
        If tempCount > 0 Then
            labStatus.Text = String.Format("加入 {0} 首歌成功", tempCount)
            MsgBox(String.Format("成功加入 {0} 首歌到歌庫。", tempCount), vbInformation, "新增成功")
        End If
        ' 重置所有欄位
        cmbType.Text = ""
        cmbChannel.Text = ""

        For i = 1 To newCount
            addSong(i) = Nothing
        Next
        newCount = 0
        dbView.Items.Clear()
        labShow.Text = ""
        setBtnSave(False)
        setBtnAddtoDB(False)
        clearEditArea()
        isEdit = False
    End Sub

    ''' <summary>
    ''' Stores the four field choices and the default channel under the [addSong] INI section.
    ''' Events raised before Form1_Shown sets formLoadOK write nothing.
    ''' </summary>
    Private Sub selectChange(sender As Object, e As System.EventArgs) Handles cmbB1.SelectedIndexChanged, cmbB4.SelectedIndexChanged, cmbB3.SelectedIndexChanged, cmbB2.SelectedIndexChanged, cmbDefaultChannel.SelectedIndexChanged
        If formLoadOK Then
            B1 = cmbB1.Text
            B2 = cmbB2.Text
            B3 = cmbB3.Text
            B4 = cmbB4.Text
            defaultChannel = cmbDefaultChannel.Text
            WriteUtf8Ini(iniFileName, "addSong", "field_01", B1)
            WriteUtf8Ini(iniFileName, "addSong", "field_02", B2)
            WriteUtf8Ini(iniFileName, "addSong", "field_03", B3)
            WriteUtf8Ini(iniFileName, "addSong", "field_04", B4)
            WriteUtf8Ini(iniFileName, "addSong", "defaultChannel", defaultChannel)
        End If
    End Sub

    ''' <summary>
    ''' From here on, combo box changes are saved to the INI file by selectChange.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        formLoadOK = True
    End Sub

    ''' <summary>
    ''' Acts only when the clipboard holds text. Text without "http" shows a warning, and text that
    ''' ParseVideoUrl rejects shows a different one.
    ''' </summary>
    Private Sub btnURL_Click(sender As System.Object, e As System.EventArgs) Handles btnURL.Click
        If Clipboard.ContainsText() Then
            Dim clipboardText As String = Clipboard.GetText()
            If InStr(clipboardText, "http") > 0 Then
                Dim folderPart As String = ""
                Dim filePart As String = ""

                ' ParseVideoUrl returns its result through ByRef arguments, filling folderPart and
                ' filePart, which become the path and filename of the song.
                If ParseVideoUrl(clipboardText, folderPart, filePart) Then
                    txtPath.Text = folderPart
                    txtFilename.Text = filePart
                    labCheckFile.ForeColor = Color.Blue
                    labCheckFile.Text = "已貼上雲端歌曲(URL)。"
                Else
                    MsgBox("請貼上有效的YouTube、Bilibili或Facebook URL。", vbExclamation, "無效的URL")
                End If
            Else
                MsgBox("剪貼簿中沒有有效的URL。", vbExclamation, "無效的剪貼簿內容")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The user may be asked twice, first about an edit in progress and then about a pending
    ''' import. Answering No to either leaves the current mode unchanged.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As System.Object, e As System.EventArgs) Handles btnAddNew.Click
        If isEdit Then
            If MsgBox("是否要放棄目前的編輯?", vbYesNo, "確認放棄編輯") = vbYes Then
                labStatus.Text = "已放棄編輯，進入新增模式。"
            Else
                Exit Sub
            End If
        End If
        If nowMode = NEWSONG Then
            If MsgBox("是否要放棄匯入新歌?", vbYesNo, "確認放棄") = vbYes Then
                labStatus.Text = "已放棄匯入，進入新增模式。"
            Else
                Exit Sub
            End If
        End If
        isEdit = False
        initInterface(ADDNEW)
        clearEditArea()
        setEditMode(ADDNEW)
        ' The add-to-database button is disabled here, since a fresh add-new form has no validated
        ' pending songs.
        nowInAddMode = False
        setBtnAddtoDB(False)
    End Sub


    ''' <summary>
    ''' Holds one song awaiting insertion. Channel is 1-based and goes straight to Song_Channel, Sex
    ''' is passed to getSingerID, and isOK must be True on every pending entry before the batch
    ''' insert proceeds.
    ''' </summary>
    Public Structure SongData
        Public ID As String
        Public Lang As String
        Public Sex As Integer
        Public Singer As String
        Public SingerList As String
        Public Word As Integer
        Public Title As String
        Public dir As String
        Public filename As String
        Public Channel As Integer
        Public isOK As Boolean
    End Structure
End Class
