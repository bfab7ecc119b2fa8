' Handles the song editor and the bulk-import area of the main form. Selecting a song loads its
' qty_SongNew row into the edit controls through getData, and saveData writes them back to
' Tbl_Song, resolving the singer with getSingerID and deriving phonetic and stroke keys with
' getJuyin and getStroke. Dropping video files or folders parses each file name into language,
' sex, singer and title, fills the addSong array from slot 1 and adds one dbView row per parsed
' file, and storeBack then edits those pending entries in memory. btnSave and btnDelete pick their
' action from nowMode and nowInAddMode, so these flags decide whether a change touches the
' database or only the pending list.
Imports Microsoft.Data.Sqlite
Imports System.IO

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Lets the user pick a folder and shows it in txtRecordPath; a cancelled dialog leaves the
    ''' text unchanged.
    ''' </summary>
    Private Sub btnRecordFolder_Click(sender As Object, e As EventArgs) Handles btnRecordFolder.Click
        If folder.ShowDialog = DialogResult.OK Then
            txtRecordPath.Text = folder.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Loads one song by its ID into the edit controls, with isFilling set while they are filled.
    ''' It ends with Save off, Delete on and isEdit False, so freshly loaded values do not count as
    ''' unsaved changes.
    ''' </summary>
    Sub getData(id As String)
        Dim sqlC As String = "Select * FROM qty_SongNew WHERE ID = @id"
        Dim cmd As New SqliteCommand(sqlC, conn)
        ' If(id, "") sends an empty string instead of Nothing as the parameter value.
        cmd.Parameters.AddWithValue("@id", If(id, ""))
        Dim r As SqliteDataReader = cmd.ExecuteReader
        ' Edit mode is set to EDIT before the read, so it changes even when no row has this ID.
        setEditMode(EDIT)
        If r.Read Then
            isFilling = True
            txtID.Text = r.Item("ID").ToString
            txtTitle.Text = r.Item("Title").ToString
            ' The editor shows singers joined by &, while the stored list uses 、; saveData
            ' converts them back before writing.
            txtSingerList.Text = r.Item("SingerList").ToString.Replace("、", "&")
            txtWord.Text = r.Item("Word").ToString
            ' Sex is stored as the 0-based cmbSex index, while TypeID and Channel are 1-based,
            ' hence the minus one below. Out-of-range values leave the combo as it was. Val reads
            ' an empty or non-numeric value as 0.
            Dim sex As Integer = Val(r.Item("Sex").ToString)
            If sex >= 0 AndAlso sex < cmbSex.Items.Count Then
                cmbSex.SelectedIndex = sex
                cmbSex.Text = cmbSex.Items(sex).ToString
            End If
            Dim tp As Integer = Val(r.Item("TypeID").ToString) - 1
            If tp >= 0 AndAlso tp < cmbType.Items.Count Then
                cmbType.SelectedIndex = tp
                cmbType.Text = cmbType.Items(tp).ToString
            End If
            Dim ch As Integer = Val(r.Item("Channel").ToString) - 1
            If ch >= 0 AndAlso ch < cmbChannel.Items.Count Then
                cmbChannel.SelectedIndex = ch
                cmbChannel.Text = cmbChannel.Items(ch).ToString
            End If
            txtFilename.Text = r.Item("Filename").ToString
            txtPath.Text = r.Item("Path").ToString
            ' A path that contains one of these words counts as a cloud song.
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtPath.Text.ToLower, "youtube|bilibili|facebook|url") Then
                ' The full path is the folder plus the file name with exactly one backslash
                ' between them: a stored folder D:\Songs\ and file a.mp4 give D:\Songs\a.mp4.
                If Not File.Exists(txtPath.Text.TrimEnd("\"c) & "\" & txtFilename.Text) Then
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
            setBtnSave(False)
            setBtnDelete(True)
            isEdit = False
            isFilling = False
        End If
        r.Close()
    End Sub

    ''' <summary>
    ''' Enables or disables Save and colours it to match. The two helpers below follow the same
    ''' pattern, so grey marks a disabled button.
    ''' </summary>
    Sub setBtnSave(enabled As Boolean)
        btnSave.Enabled = enabled
        If enabled Then
            btnSave.BackColor = Color.RoyalBlue
        Else
            btnSave.BackColor = Color.Gray
        End If
    End Sub

    Sub setBtnDelete(enabled As Boolean)
        btnDelete.Enabled = enabled
        If enabled Then
            btnDelete.BackColor = Color.Maroon
        Else
            btnDelete.BackColor = Color.Gray
        End If
    End Sub

    Sub setBtnAddtoDB(enabled As Boolean)
        btnAddtoDB.Enabled = enabled
        If enabled Then
            btnAddtoDB.BackColor = Color.Green
        Else
            btnAddtoDB.BackColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Writes the edit controls back to the Tbl_Song row whose Song_ID is in txtID. The singer
    ''' reference and the sort keys are recomputed on every save, so editing the title or singer
    ''' updates them too.
    ''' </summary>
    Sub saveData()
        ' 儲存 UI 資料到資料庫，修改Tbl_Song
        Dim Sql As String
        Dim id As String = txtID.Text.Trim()
        ' Only the first singer names the Song_Singer reference: A、B becomes A&B, InStr finds & at
        ' position 2, and Mid keeps A.
        Dim singerName As String = txtSingerList.Text.Replace("、", "&")
        If InStr(singerName, "&") > 0 Then
            singerName = Mid(singerName, 1, InStr(singerName, "&") - 1)
        End If
        singerName = singerName.Trim

        ' The full list is stored with 、 between names, the reverse of the conversion in getData.
        Dim singerList As String = txtSingerList.Text.Trim.Replace("&", "、")
        Dim sex As Integer = If(cmbSex.SelectedIndex >= 0, cmbSex.SelectedIndex, 0)
        ' getSingerID may insert a Tbl_Singer row or rewrite an existing singer's sex, so those
        ' changes happen before and apart from the song update below.
        Dim singerID As Long = getSingerID(singerName, sex)
        If singerID = 0 Then
            MsgBox("無法取得或建立歌手編號，更新歌曲失敗。", MsgBoxStyle.Critical, "錯誤")
            Exit Sub
        End If
        Dim juyin As String = getJuyin(txtTitle.Text)
        Dim stroke As Integer = getStroke(txtTitle.Text)
        ' A positive number typed in txtWord wins. Otherwise the count comes from the title, and
        ' the floor of 1 keeps an empty title from storing 0.
        Dim wordCount As Integer = If(IsNumeric(txtWord.Text) AndAlso CInt(txtWord.Text) > 0, CInt(txtWord.Text), CountTextWords(txtTitle.Text))
        If wordCount <= 0 Then wordCount = 1
        Sql = "UPDATE Tbl_Song SET Song_Title=@title, Song_Singer=@singer, Song_SingerList=@singerList, Song_Word=@word, Song_Type=@type, Song_Channel=@channel, Song_Filename=@filename, Song_Path=@path, Song_Juyin=@juyin, Song_Stroke=@stroke WHERE Song_ID=@id"

        Using cmd As New SqliteCommand(Sql, conn)
            cmd.Parameters.AddWithValue("@title", txtTitle.Text.Trim())
            cmd.Parameters.AddWithValue("@singer", singerID)
            cmd.Parameters.AddWithValue("@singerList", singerList)
            cmd.Parameters.AddWithValue("@word", wordCount)
            cmd.Parameters.AddWithValue("@type", getTypeID(cmbType.Text))
            ' Channel is stored 1-based, matching the minus one in getData; with nothing selected
            ' it defaults to 1.
            cmd.Parameters.AddWithValue("@channel", If(cmbChannel.SelectedIndex >= 0, cmbChannel.SelectedIndex + 1, 1))
            cmd.Parameters.AddWithValue("@filename", txtFilename.Text.Trim())
            cmd.Parameters.AddWithValue("@path", txtPath.Text.Trim())
            cmd.Parameters.AddWithValue("@juyin", juyin)
            cmd.Parameters.AddWithValue("@stroke", stroke)
            cmd.Parameters.AddWithValue("@id", id)

            Dim result = cmd.ExecuteNonQuery()
            ' When no row matches, the status text stays as it was, yet Save is still disabled and
            ' isEdit cleared below.
            If result > 0 Then
                labStatus.Text = "更新成功"
            End If
        End Using

        setBtnSave(False)
        isEdit = False
    End Sub


    ''' <summary>
    ''' Saves the edit controls into the pending addSong entry whose 1-based number is in labNewID,
    ''' and replaces that entry's dbView row at index number minus one. The ID in txtID is
    ''' overwritten by the one already in the array, so IDs assigned at import cannot be changed
    ''' here. The row is a fresh item, so a corrected entry loses its red colour, while one without
    ''' a title or singer is marked isOK False and turns red again.
    ''' </summary>
    Sub storeBack()
        ' 儲存 UI 資料到記憶體 addSong array，修改新增模式的歌曲
        Dim nwID As Integer = labNewID.Text
        Dim temp As New SongData
        ' Indexed by the sex code: 0 女, 1 男, 2 團, the same codes dragArea_DragDrop assigns to
        ' gender.
        Dim sexName() As String = {"女", "男", "團"}
        temp.ID = txtID.Text
        temp.Lang = If(cmbType.Text.Trim <> "", cmbType.Text.Trim, "國語")
        temp.Title = txtTitle.Text.Trim
        temp.SingerList = txtSingerList.Text.Trim.Replace("、", "&")
        Dim singer As String = temp.SingerList
        If InStr(singer, "&") > 0 Then singer = Mid(singer, 1, InStr(singer, "&") - 1)
        temp.Singer = singer.Trim
        If IsNumeric(txtWord.Text) AndAlso CInt(txtWord.Text) > 0 Then
            temp.Word = CInt(txtWord.Text)
        Else
            temp.Word = CountTextWords(temp.Title)
        End If
        If temp.Word <= 0 Then temp.Word = 1
        temp.filename = txtFilename.Text.Trim
        ' The folder is kept without a trailing backslash, like the Path.GetDirectoryName value
        ' stored at import.
        temp.dir = txtPath.Text.TrimEnd("\"c)
        temp.Sex = If(cmbSex.SelectedIndex >= 0, cmbSex.SelectedIndex, 0)
        temp.Channel = If(cmbChannel.SelectedIndex >= 0, cmbChannel.SelectedIndex + 1, 1)

        Dim item As New ListViewItem(temp.ID)
        item.SubItems.Add(temp.Lang)
        item.SubItems.Add(temp.Word.ToString)
        item.SubItems.Add(sexName(temp.Sex))
        item.SubItems.Add(temp.SingerList)
        item.SubItems.Add(temp.Title)
        dbView.Items(nwID - 1) = item
        If temp.Title = "" Or temp.SingerList = "" Or temp.Word <= 0 Then
            dbView.Items(nwID - 1).ForeColor = Color.Red
            temp.isOK = False
        Else
            temp.isOK = True
        End If
        temp.ID = addSong(nwID).ID
        addSong(nwID) = temp
        dbView.Items(nwID - 1).Selected = True
        dbView.EnsureVisible(nwID - 1)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' NEWSONG edits a pending import entry, EDIT updates the database row, and any other mode
        ' goes to addNewSong.
        If nowMode = NEWSONG Then
            storeBack()
        ElseIf nowMode = EDIT Then
            saveData()
        Else
            addNewSong()
        End If
    End Sub

    Private Sub dragArea_DragEnter(sender As Object, e As DragEventArgs) Handles dbView.DragEnter, dragArea.DragEnter
        ' Only a file drop is accepted; dbView and dragArea share this handler and the drop
        ' handler below.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Imports dropped videos in two passes: first it collects every accepted path into st, then it
    ''' parses each file name into a pending addSong entry and a dbView row. Nothing is written to
    ''' the database here; the pending list is shown and btnAddtoDB is enabled.
    ''' </summary>
    Private Sub dragArea_DragDrop(sender As Object, e As DragEventArgs) Handles dbView.DragDrop, dragArea.DragDrop
        Dim filenames() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim cnt As Integer = 0
        Dim errCnt As Integer = 0
        ' Slots from 1 hold the accepted paths, and st grows past 2000 when needed. Slot 0 is
        ' unused, and cnt is the last filled slot.
        Dim st(2000) As String
        Dim sexName() As String = {"女", "男", "團"}
        ' ================= 第一段：掃描檔案與資料夾 =================
        For Each fileOrFolder As String In filenames
            ' A folder is searched through all its subfolders, and every file in it that is not
            ' one of the listed video types adds to errCnt.
            If IO.Directory.Exists(fileOrFolder) Then
                ' 資料夾路徑：遞迴搜尋所有檔案
                Dim filesInside() As String = IO.Directory.GetFiles(fileOrFolder, "*.*", SearchOption.AllDirectories)
                For Each fileInside As String In filesInside
                    Dim ext As String = IO.Path.GetExtension(fileInside).ToLower()
                    ' The extension must be one of this list's entries.
                    If InStr("|.mp4|.mpg|.mpeg|.mkv|.avi|.mov|", "|" & ext & "|") > 0 Then
                        If System.IO.File.Exists(fileInside) Then
                            cnt += 1
                            ' Growing st by one slot at a time keeps index cnt valid once more
                            ' than 2000 files are accepted.
                            If cnt > UBound(st) Then ReDim Preserve st(cnt)
                            st(cnt) = fileInside
                        Else
                            errCnt += 1
                        End If
                    Else
                        errCnt += 1
                    End If
                Next
            Else
                ' 單一檔案：只檢查副檔名
                Dim ext As String = IO.Path.GetExtension(fileOrFolder).ToLower()
                If InStr("|.mp4|.mpg|.mpeg|.mkv|.avi|.mov|", "|" & ext & "|") = 0 Then
                    ' 不是影片檔
                    errCnt += 1
                ElseIf Not System.IO.File.Exists(fileOrFolder) Then
                    ' 找不到檔案（理論上不太會發生，留作保險）
                    errCnt += 1
                Else
                    cnt += 1
                    If cnt > UBound(st) Then ReDim Preserve st(cnt)
                    st(cnt) = fileOrFolder
                End If
            End If
        Next


        ' When no file is accepted, the form is left untouched and the failure count is not shown.
        If cnt > 0 Then
            initInterface(NEWSONG)
            ' IDs are cast to integers for ordering so that 10 sorts after 9; the largest one
            ' becomes the base for new pending IDs.
            Dim getLast As String = "SELECT ID FROM qty_SongNew ORDER BY CAST(ID AS INTEGER) DESC LIMIT 1"
            Dim cmdLast As New SqliteCommand(getLast, conn)
            Dim readerLast As SqliteDataReader = cmdLast.ExecuteReader
            Dim lastID As Long = 0
            If readerLast.Read Then
                lastID = CInt(readerLast.Item("ID").ToString)
            End If
            readerLast.Close()
            Dim tempCnt As Integer = cnt
            ' addSong is enlarged when needed to hold slots 1 to the number of accepted files,
            ' since parsed songs fill it from slot 1.
            If tempCnt > UBound(addSong) Then ReDim Preserve addSong(tempCnt)
            cnt = 0

            For i As Integer = 1 To tempCnt
                Dim selectedFile = st(i)
                Dim fileName As String = Path.GetFileName(selectedFile)
                Dim folderName As String = Path.GetDirectoryName(selectedFile)
                ' The name without its extension is split on _, - and ., with empty pieces
                ' dropped: A_B--C gives A, B, C. Fewer than two pieces counts as a failure.
                Dim parts = Path.GetFileNameWithoutExtension(selectedFile).Split({"_"c, "-"c, "."c}, StringSplitOptions.RemoveEmptyEntries)
                If parts.Length < 2 Then
                    errCnt += 1
                Else
                    ' 解析成功
                    cnt += 1
                    Dim singerList As String = ""
                    Dim title As String = ""
                    Dim gender As Integer = 0 ' 0:女 1:男 2:團
                    Dim genderMatched As Boolean = False
                    Dim lang As String = ""

                    ' Stores one piece according to the role chosen in a cmbB combo, so the combo
                    ' at position k decides what piece k means. An unknown role or an unrecognised
                    ' sex word leaves the values unchanged.
                    Dim assignPart = Sub(part As String, value As String)
                                         ' value 是已經 Trim 過的字串
                                         If part = Nothing Then
                                             Return
                                         ElseIf part = "語系" Then
                                             lang = value
                                             Return
                                         ElseIf part = "性別" Then
                                             Select Case value
                                                 Case "女"
                                                     gender = 0
                                                 Case "男"
                                                     gender = 1
                                                 Case "團", "合"
                                                     gender = 2
                                             End Select
                                         ElseIf part = "歌手" Then
                                             singerList = value
                                         ElseIf part = "曲名" Then
                                             title = value
                                         End If
                                     End Sub

                    ' === 依四個 Combo Box 的設定進行指定 ===
                    assignPart(cmbB1.Text, parts(0).Trim)
                    assignPart(cmbB2.Text, parts(1).Trim)
                    ' Pieces after the fourth are ignored, and when two combos name the same role
                    ' the later piece overwrites the earlier one.
                    If parts.Length > 2 Then
                        assignPart(cmbB3.Text, parts(2).Trim)
                    End If
                    If parts.Length > 3 Then
                        assignPart(cmbB4.Text, parts(3).Trim)
                    End If
                    ' === 若語系為空，則依照主語系 / SQL篩選 / 歌名漢字偵測判定之 ===
                    If String.IsNullOrEmpty(lang) Then
                        If cmbType.Text.Trim <> "" Then
                            lang = cmbType.Text.Trim
                        ElseIf cmbTypeSQL.Text.Trim <> "" AndAlso cmbTypeSQL.Text.Trim <> "全部" Then
                            lang = cmbTypeSQL.Text.Trim
                        Else
                            ' When no language is chosen anywhere, a title or singer with any
                            ' character from U+4E00 to U+9FFF gives 國語, and other text gives 英語.
                            ' Empty names also give 國語.
                            Dim tmpName As String = (title & singerList).Trim
                            Dim useChinese As Boolean = False
                            For Each ch As Char In tmpName
                                If AscW(ch) >= &H4E00 AndAlso AscW(ch) <= &H9FFF Then
                                    useChinese = True
                                    Exit For
                                End If
                            Next
                            If Not useChinese AndAlso tmpName.Length > 0 Then
                                lang = "英語"
                            Else
                                lang = "國語"
                            End If
                        End If
                    Else
                        ' The file-name words 英文 and 日文 are changed to the 語 forms used as
                        ' language names.
                        If lang = "英文" Then
                            lang = "英語"
                        ElseIf lang = "日文" Then
                            lang = "日語"
                        End If
                    End If
                    '=== 查資料庫是否已存在此歌手，預帶其性別 ===
                    If Not genderMatched AndAlso Not String.IsNullOrEmpty(singerList) Then
                        ' Only the first singer is looked up, ignoring case. When that singer
                        ' exists, the stored Singer_Sex replaces any sex parsed from the file
                        ' name, and lookup errors are swallowed so the import continues.
                        Dim singerChk As String = singerList.Replace("&", "、")
                        If InStr(singerChk, "、") > 0 Then singerChk = Mid(singerChk, 1, InStr(singerChk, "、") - 1)
                        singerChk = singerChk.Trim
                        Try
                            Using cmd As New SqliteCommand("SELECT Singer_Sex FROM Tbl_Singer WHERE Singer_Name = @name COLLATE NOCASE", conn)
                                cmd.Parameters.AddWithValue("@name", singerChk)
                                Dim result = cmd.ExecuteScalar()
                                If result IsNot Nothing AndAlso Not DBNull.Value.Equals(result) Then
                                    gender = Convert.ToInt32(result)
                                End If
                            End Using
                        Catch
                        End Try
                    End If
                    Dim wordCount As Integer = CountTextWords(title)
                    If wordCount <= 0 Then wordCount = 1
                    ' The row shows 待編 in place of an ID until the songs are added, and lists the
                    ' singers joined by 、.
                    Dim item As New ListViewItem("待編")
                    item.SubItems.Add(lang)
                    item.SubItems.Add(wordCount.ToString)
                    item.SubItems.Add(sexName(gender))
                    item.SubItems.Add(singerList.Replace("&", "、"))
                    item.SubItems.Add(title)
                    dbView.Items.Add(item)

                    With addSong(cnt)
                        ' IDs add the scan index i to the largest existing ID rather than the
                        ' parsed count, so a file skipped for too few pieces leaves its number
                        ' unused.
                        .ID = (lastID + i).ToString
                        addSong(cnt).Lang = lang
                        addSong(cnt).SingerList = singerList
                        addSong(cnt).Sex = gender

                        ' Singer keeps only the first name, cut at & or, if there is none, at 、.
                        Dim pureSinger As String = singerList
                        If InStr(pureSinger, "&") > 0 Then
                            pureSinger = Mid(pureSinger, 1, InStr(pureSinger, "&") - 1)
                        ElseIf InStr(pureSinger, "、") > 0 Then
                            pureSinger = Mid(pureSinger, 1, InStr(pureSinger, "、") - 1)
                        End If
                        addSong(cnt).Singer = pureSinger.Trim
                        addSong(cnt).Word = wordCount
                        ' Channel comes from the default combo, 1-based, and a title containing
                        ' (MV) in any letter case is set to channel 3.
                        .Channel = If(cmbDefaultChannel.SelectedIndex >= 0, cmbDefaultChannel.SelectedIndex + 1, 1)
                        If InStr(title.ToUpper, "(MV)") > 0 Then
                            addSong(cnt).Channel = 3
                        End If
                        .Title = title
                        .dir = folderName
                        .filename = fileName
                        ' Rows turn red and are marked not OK when the title or singer is still
                        ' empty, as happens when no combo is set to 歌手 or 曲名.
                        If title = "" Or singerList = "" Or lang = "" Then
                            dbView.Items(cnt - 1).ForeColor = Color.Red
                            addSong(cnt).isOK = False
                        Else
                            addSong(cnt).isOK = True
                        End If
                    End With
                End If
            Next
            ' newCount is the number of pending entries in addSong slots 1 to newCount, which
            ' btnDelete_Click relies on when shifting entries.
            newCount = cnt ' 新歌曲數量
            labStatus.Text = $"辨識結果：成功 {newCount} 首歌曲，失敗 {errCnt} 首歌曲。"

            labShow.Text = $"加歌區：{newCount} 首歌曲"
            ' nowInAddMode makes btnDelete remove pending entries, and NEWSONG mode makes Save
            ' call storeBack.
            nowInAddMode = True
            setBtnAddtoDB(True)
            clearEditArea()
            setEditMode(NEWSONG)
        End If
    End Sub

    ''' <summary>
    ''' Empties the edit controls and disables Save and Delete until another song is loaded.
    ''' </summary>
    Sub clearEditArea()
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
        setBtnDelete(False)
        setBtnSave(False)
    End Sub

    ''' <summary>
    ''' Depending on nowInAddMode, either removes the selected pending import or deletes the song
    ''' from Tbl_Song. Both paths need a selected dbView row.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If nowInAddMode Then ' 刪除 addSong array 中的歌曲
            If MsgBox("是否要由新增歌曲中移除這首歌?", MsgBoxStyle.YesNo, "確認移除") = MsgBoxResult.Yes Then
                ' Pending entries start at slot 1, so the row index plus one gives the slot, and
                ' later entries shift down one place. With newCount 4 and the second row selected,
                ' slots 3 and 4 move to 2 and 3, slot 4 is cleared and newCount becomes 3.
                Dim id As Integer = dbView.SelectedIndices(0) + 1
                For i As Integer = id To newCount - 1
                    addSong(i) = addSong(i + 1)
                Next
                addSong(newCount) = Nothing
                newCount -= 1
                dbView.Items.Remove(dbView.SelectedItems(0))
                labShow.Text = $"加歌區：{newCount} 首歌曲"
                clearEditArea()
                labStatus.Text = "已成功移除歌曲。"

            End If
        Else
            Dim msgAnwser As MsgBoxResult = MsgBox("是否要刪除這首歌?", MsgBoxStyle.YesNo, "確認刪除")
            If msgAnwser = MsgBoxResult.Yes Then
                Dim id As String = txtID.Text
                Dim sqlD As String = "DELETE FROM Tbl_Song WHERE Song_ID = @id"
                Dim cmd As New SqliteCommand(sqlD, conn)
                cmd.Parameters.AddWithValue("@id", If(id, ""))
                ' The row and the edit area are cleared only when a row was actually deleted.
                If cmd.ExecuteNonQuery > 0 Then
                    labStatus.Text = "已成功刪除歌曲。"
                    dbView.Items.Remove(dbView.SelectedItems(0))
                    clearEditArea()
                Else
                    labStatus.Text = "刪除歌曲失敗。"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a phonetic key by running one Tbl_Spell query on juyinConn for each character of the
    ''' title and taking the first character of each Spe_Juyin found. Characters with no row or an
    ''' empty value add nothing, so a three-character title with two matches gives a two-character
    ''' key. An empty title, or no match at all, gives N/A.
    ''' </summary>
    Function getJuyin(Title As String) As String
        ' 從 Tbl_Spell 取得歌名每個字的ㄅㄆㄇㄈ注音首字
        Dim juyinSql As String = ""
        Dim juyin As String = ""
        If String.IsNullOrEmpty(Title) Then
            getJuyin = "N/A"
            Exit Function
        End If

        Dim textLen As Integer = Title.Length
        For i As Integer = 0 To textLen - 1
            Dim ch As String = Title.Substring(i, 1)
            juyinSql = "SELECT Spe_Juyin FROM Tbl_Spell WHERE Spe_CWord = @c"

            Using cmdJuyin As New SqliteCommand(juyinSql, juyinConn)
                cmdJuyin.Parameters.AddWithValue("@c", ch)
                Using rJuyin As SqliteDataReader = cmdJuyin.ExecuteReader()
                    If rJuyin.Read Then
                        Dim j As String = rJuyin.Item("Spe_Juyin").ToString
                        If j.Length > 0 Then juyin &= j.Substring(0, 1)
                    End If
                End Using
            End Using
        Next
        If String.IsNullOrEmpty(juyin) Then juyin = "N/A"
        getJuyin = juyin
    End Function

    ''' <summary>
    ''' Looks up the stroke count of the first character of the trimmed title in Tbl_Stroke on
    ''' juyinConn. An empty title, a missing character or a count of zero or less gives 1, so the
    ''' result is positive.
    ''' </summary>
    Function getStroke(Title As String) As Integer
        ' 從 Tbl_Stroke 取得歌名第一字的筆劃數
        Dim firstChar As String = ""
        Dim strokeSql As String = ""
        Dim stroke As Integer = 0
        If String.IsNullOrEmpty(Title) Then
            getStroke = 1
            Exit Function
        End If

        Dim normalized As String = Title.Trim()
        If normalized.Length = 0 Then
            getStroke = 1
            Exit Function
        End If

        firstChar = normalized.Substring(0, 1)
        strokeSql = "SELECT Str_Stroke FROM Tbl_Stroke WHERE Str_CWord = @c"

        Using cmdStroke As New SqliteCommand(strokeSql, juyinConn)
            cmdStroke.Parameters.AddWithValue("@c", firstChar)
            Using rStroke As SqliteDataReader = cmdStroke.ExecuteReader()
                If rStroke.Read Then stroke = rStroke.Item("Str_Stroke").ToString
            End Using
        End Using
        If stroke <= 0 Then stroke = 1
        getStroke = stroke
    End Function

    ''' <summary>
    ''' Resolves a singer name to a Tbl_Singer ID in up to three steps, matching names without
    ''' regard to case: name and sex together, then name alone, then a new row. All commands run on
    ''' conn with the optional transaction, so a caller's transaction covers any insert or sex
    ''' update. A blank name returns 0, which saveData treats as failure.
    ''' </summary>
    Function getSingerID(Singer As String, Sex As Integer, Optional trans As SqliteTransaction = Nothing) As Long
        ' 依據輸入的歌手姓名及性別，取得該歌手的id編號
        ' 如果 Tbl_Singer 內沒有該歌手記錄，則自動新增一筆，並傳回新歌手的id編號
        Dim sqlS As String = ""
        Dim sid As Long = 0
        Singer = Singer.Trim
        If String.IsNullOrEmpty(Singer) Then
            getSingerID = 0
            Exit Function
        End If

        ' Negative sex codes become 0, so an unselected combo still gives a valid code.
        If Sex < 0 Then Sex = 0

        sqlS = "SELECT Singer_ID FROM Tbl_Singer WHERE Singer_Name = @name COLLATE NOCASE AND Singer_Sex = @sex"
        Using cmdS As New SqliteCommand(sqlS, conn, trans)
            cmdS.Parameters.AddWithValue("@name", Singer)
            cmdS.Parameters.AddWithValue("@sex", Sex)
            Using rS As SqliteDataReader = cmdS.ExecuteReader()
                If rS.Read Then sid = rS.Item("Singer_ID").ToString
            End Using
        End Using

        ' 若以指定性別查不到，再不分性別查一次，並視需要修正性別
        If sid = 0 Then
            sqlS = "SELECT Singer_ID, Singer_Sex FROM Tbl_Singer WHERE Singer_Name = @name COLLATE NOCASE"
            Using cmdS As New SqliteCommand(sqlS, conn, trans)
                cmdS.Parameters.AddWithValue("@name", Singer)
                Using rS As SqliteDataReader = cmdS.ExecuteReader()
                    If rS.Read Then
                        sid = rS.Item("Singer_ID").ToString
                        Dim existSex As String = rS.Item("Singer_Sex").ToString
                        If existSex <> Sex.ToString Then
                            Using fixCmd As New SqliteCommand("UPDATE Tbl_Singer SET Singer_Sex = @sex WHERE Singer_ID = @id", conn, trans)
                                fixCmd.Parameters.AddWithValue("@sex", Sex)
                                fixCmd.Parameters.AddWithValue("@id", sid)
                                fixCmd.ExecuteNonQuery()
                            End Using
                        End If
                    End If
                End Using
            End Using
        End If

        ' 若完全找不到，嘗試新增歌手
        If sid = 0 Then
            Try
                ' The new singer's stroke count comes from the first character of the name,
                ' through getStroke.
                Dim stroke As Integer = getStroke(Singer)
                If stroke <= 0 Then stroke = 1
                sqlS = "INSERT INTO Tbl_Singer (Singer_Name, Singer_Sex, Singer_Stroke) VALUES (@name, @sex, @stroke)"
                Using insertCmd As New SqliteCommand(sqlS, conn, trans)
                    insertCmd.Parameters.AddWithValue("@name", Singer)
                    insertCmd.Parameters.AddWithValue("@sex", Sex)
                    insertCmd.Parameters.AddWithValue("@stroke", stroke)
                    If insertCmd.ExecuteNonQuery() > 0 Then
                        ' 取得新插入的id（由於使用相同 transaction，直接查詢 last_insert_rowid）
                        Using cmdId As New SqliteCommand("SELECT last_insert_rowid()", conn, trans)
                            sid = cmdId.ExecuteScalar()
                        End Using
                    End If
                End Using
            Catch ex As Exception
                ' 在 transaction 中則將例外往外拋，否則顯示訊息框
                If trans IsNot Nothing Then Throw
                MessageBox.Show("新增歌手失敗：" & ex.Message, "錯誤", MessageBoxButtons.OK, MessageBoxIcon.Error)
                getSingerID = 0
                Exit Function
            End Try
        End If
        getSingerID = sid
    End Function

    ''' <summary>
    ''' Returns the largest numeric song ID, raised to at least 10 to the power of songIDDigits
    ''' minus one so that IDs have that many digits. With songIDDigits 5 and a largest ID of 42 it
    ''' returns 10000, and it also returns 10000 when there are no rows or the top ID is not
    ''' numeric.
    ''' </summary>
    Function lastSongID() As Long
        Dim sql As String = "SELECT ID FROM qty_SongNew ORDER BY CAST(ID AS INTEGER) DESC LIMIT 1"
        Dim lastID As Long = 0
        Using cmd As New SqliteCommand(sql, conn)
            Using r As SqliteDataReader = cmd.ExecuteReader
                If r.Read Then
                    Dim tmp As String = r.Item("ID").ToString
                    If IsNumeric(tmp) Then lastID = CLng(tmp)
                End If
            End Using
        End Using

        If lastID < 10 ^ (songIDDigits - 1) Then lastID = 10 ^ (songIDDigits - 1)
        Return lastID
    End Function
End Class
