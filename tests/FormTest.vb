Imports System.IO
Imports Microsoft.Data.Sqlite
Imports JetKTVConfig

''' <summary>
''' Opens Form1 as the program does (its default instance) with a new library made from song.sql
''' chosen in txtSongDB, and puts the shipped JetKTV.ini back afterwards.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ''' <summary>
    ''' The file is read once, before any test changes it, so every Dispose restores the same
    ''' shipped text.
    ''' </summary>
    Protected Shared ReadOnly shippedIni As String = File.ReadAllText(Main.iniFileName)
    ''' <summary>
    ''' Each test instance gets a new temp folder, which keeps every test's song.db apart.
    ''' </summary>
    Protected ReadOnly libFolder As String = Path.Combine(Path.GetTempPath(), "jetktv-" & Guid.NewGuid().ToString("N"))
    Protected f As Form1

    ''' <summary>
    ''' The library is built from song.sql before the form opens. Pointing txtSongDB at the folder
    ''' afterwards is what makes the form use it.
    ''' </summary>
    Protected Sub New()
        Directory.CreateDirectory(libFolder)
        Using c As New SqliteConnection("Data Source=" & Path.Combine(libFolder, "song.db"))
            c.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "song.sql")), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        f = OpenForm()
        f.txtSongDB.Text = libFolder
    End Sub

    ''' <summary>
    ''' The default instance is the same Form1 the program's own code reaches. Once it is closed and
    ''' disposed, the next access creates a new one, which is how the tests simulate a restart.
    ''' DoEvents lets Load and pending messages run first.
    ''' </summary>
    Protected Shared Function OpenForm() As Form1
        Dim form As Form1 = JetKTVConfig.My.MyProject.Forms.Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Closing the form first lets it close its connections. ClearAllPools then drops pooled SQLite
    ''' handles, so the folder holding song.db can be deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not f.IsDisposed Then f.Close()
        File.WriteAllText(Main.iniFileName, shippedIni)
        SqliteConnection.ClearAllPools()
        Directory.Delete(libFolder, True)
    End Sub

    ''' <summary>Runs SQL on the library and gives the first column of the first row.</summary>
    Protected Function Sql(text As String, ParamArray args() As Object) As Object
        Using c As New SqliteConnection("Data Source=" & Path.Combine(libFolder, "song.db"))
            c.Open()
            Using cmd As New SqliteCommand(text, c)
                ' The arguments bind to @p0, @p1 and so on in order. SQLite integers come back as
                ' Long, hence the 0L and 3L in the asserts.
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Adds a singer (when new) and a song straight into the library.</summary>
    Protected Sub Seed(id As String, title As String, singer As String, sex As Integer, word As Integer, type As Integer, createDate As String, Optional dir As String = "", Optional filename As String = "")
        ' An existing singer keeps its stored sex. The song takes that singer's id by name, and
        ' its channel is always 1.
        Sql("INSERT INTO Tbl_Singer (Singer_Name, Singer_Sex) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT 1 FROM Tbl_Singer WHERE Singer_Name = @p0)", singer, sex)
        Sql("INSERT INTO Tbl_Song (Song_ID, Song_Title, Song_Singer, Song_SingerList, Song_Word, Song_Type, Song_Channel, Song_Filename, Song_Path, Song_CreateDate) " &
            "SELECT @p0, @p1, Singer_ID, @p2, @p3, @p4, 1, @p5, @p6, @p7 FROM Tbl_Singer WHERE Singer_Name = @p2", id, title, singer, word, type, filename, dir, createDate)
    End Sub

    ''' <summary>Runs act while every message box that opens is answered with reply; gives their captions.</summary>
    Protected Shared Function Answering(reply As DialogResult, act As Action) As List(Of String)
        Dim captions As New List(Of String)
        ' A modal box runs its own message loop, so the timer still ticks while act waits on the
        ' box. Setting DialogResult closes the box, and ToList copies OpenForms because closing
        ' boxes changes that collection.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If box.Modal Then
                                           captions.Add(box.Text)
                                           box.DialogResult = reply
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        Return captions
    End Function

    Protected Function Rows() As List(Of String)
        Return f.dbView.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function
End Class
