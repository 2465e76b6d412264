''' <summary>実行: copy and move of file and folder rows, the newer-only rule, saved lists and unattended runs.</summary>
Public Class CopyTests
    Inherits ProgramTest

    ''' <summary>
    ''' Clicks 実行 with a MsgAnswer active, so every message box is answered OK, and returns their
    ''' texts for asserting.
    ''' </summary>
    Private Function Execute() As List(Of String)
        Using w_msg As New MsgAnswer()
            Main.btn_実行.PerformClick()
            Return w_msg.Texts
        End Using
    End Function

    ''' <summary>Runs file ⇒ older file, file ⇒ folder, and folder with subfolders ⇒ folder.</summary>
    Private Sub ExecuteThreeRows()
        ' Both folders must exist before AddRow, because registration refuses a missing
        ' destination.
        Directory.CreateDirectory(Path.Combine(Dir, "dst"))
        Directory.CreateDirectory(Path.Combine(Dir, "out"))
        ' The source is a minute old and the destination a day old, so the newer-only rule lets A
        ' replace old.txt.
        AddRow(MakeFile("src\a.txt", "A", Now.AddMinutes(-1)), MakeFile("dst\old.txt", "old", Now.AddDays(-1)))
        AddRow(MakeFile("src\b.txt", "B", Now), Win("dst"))
        MakeFile("tree\c.txt", "C", Now)
        MakeFile("tree\sub\deep\d.txt", "D", Now)
        ' A folder row copies recursively, so out\sub\deep is made to hold d.txt.
        AddRow(Win("tree"), Win("out"))
        Assert.Equal({"コピー処理が終了しました。"}, Execute())
        Assert.Equal({"A", "B", "C", "D"}, {ReadFile("dst\old.txt"), ReadFile("dst\b.txt"), ReadFile("out\c.txt"), ReadFile("out\sub\deep\d.txt")})
    End Sub

    <Fact>
    Public Sub ExecuteCopiesFileAndFolderRows()
        WriteIni()
        Start()
        ExecuteThreeRows()
        ' Copy mode leaves every source in place.
        Assert.Equal({"A", "D"}, {ReadFile("src\a.txt"), ReadFile("tree\sub\deep\d.txt")})
        Assert.Equal(2, LogCount("<Copy 2>"))
    End Sub

    <Fact>
    Public Sub MoveModeDeletesOlderDestinationThenMoves()
        WriteIni()
        Start()
        ' A kbn value of 1 selects move, the value the settings dialog saves as KBN=1.
        frm_Main.w_ini_kbn = 1
        ' The destination folder of the second row already holds an older b.txt.
        MakeFile("dst\b.txt", "old", Now.AddDays(-1))
        ExecuteThreeRows()
        ' After a move, the source folders are left empty.
        Assert.Empty(Directory.GetFiles(Path.Combine(Dir, "src")))
        Assert.Empty(Directory.GetFiles(Path.Combine(Dir, "tree", "sub", "deep")))
        ' Line breaks become spaces so that one regex checks that the Delete of old.txt comes
        ' before a Move entry.
        Assert.Matches("<Delete>.*old\.txt\s+.*<Move  >", LogText().Replace(vbCr, "").Replace(vbLf, " "))
    End Sub

    <Fact>
    Public Sub DestinationAsNewOrNewerIsSkipped()
        WriteIni()
        Start()
        ' A fixed stamp makes the equal and one-second-newer comparisons exact, with no dependence
        ' on Now.
        Dim w_time = New Date(2020, 1, 1, 12, 0, 0)
        AddRow(MakeFile("src\a.txt", "A", w_time), MakeFile("dst\a.txt", "same", w_time))
        AddRow(MakeFile("src\b.txt", "B", w_time), MakeFile("dst\b.txt", "newer", w_time.AddSeconds(1)))
        MakeFile("tree\c.txt", "C", w_time)
        MakeFile("out\c.txt", "newer", w_time.AddDays(1))
        AddRow(Win("tree"), Win("out"))
        ' A fourth row for the same b.txt meets the newer destination again, so the skips count a,
        ' b, c and b: four Purge entries.
        AddRow(Win("src\b.txt"), Win("dst"))

        Execute()
        Assert.Equal({"same", "newer", "newer"}, {ReadFile("dst\a.txt"), ReadFile("dst\b.txt"), ReadFile("out\c.txt")})
        Assert.Equal(4, LogCount("<Purge >"))
    End Sub

    <Fact>
    Public Sub UnusableRowAsksToGoOnAndNoCopiesNothing()
        WriteIni()
        Start()
        AddRow(MakeFile("src\a.txt", "A", Now), MakeFile("dst\a.txt", "old", Now.AddDays(-1)))
        AddRow(MakeFile("src\gone.txt", "G", Now), Win("dst"))
        ' gone.txt passes registration and is deleted afterwards, so only the run finds the row
        ' unusable.
        File.Delete(Path.Combine(Dir, "src", "gone.txt"))

        Using w_msg As New MsgAnswer(DialogResult.No)
            ' Answering No stops the run before any copy, so even the usable first row leaves
            ' old.txt in place.
            Assert.False(Main.p_Copy_exe())
            Assert.Equal({"コピー元/ 利用できない指定がありました。処理を続行しますか？"}, w_msg.Texts)
        End Using
        Assert.Equal("old", ReadFile("dst\a.txt"))
        Assert.Contains("gone.txt / コピー元で利用不可のドライブ指定", LogText())

        ' An unattended run asks nothing and copies nothing either.
        Main.w_command = "Night.DAT"
        Using w_msg As New MsgAnswer()
            Assert.False(Main.p_Copy_exe())
            Assert.Empty(w_msg.Texts)
        End Using
        Assert.Equal("old", ReadFile("dst\a.txt"))
    End Sub

    <Fact>
    Public Sub FolderRowErrorsAreCountedAndTheRestCopied()
        WriteIni()
        Start()
        MakeFile("tree\a.txt", "A", Now)
        MakeFile("tree\sub\b.txt", "B", Now)
        MakeFile("tree\x\deep\c.txt", "C", Now)
        ' A file stands where the branch x must be made.
        MakeFile("out\x", "file", Now)
        AddRow(Win("tree"), Win("out"))
        ' a.txt is open in another program.
        Using w_open As New FileStream(Path.Combine(Dir, "tree", "a.txt"), FileMode.Open, FileAccess.Read, FileShare.None)
            ' The run reports False even though the rest of the tree is copied.
            Assert.False(Main.p_Copy_exe())
        End Using
        Assert.Equal("B", ReadFile("out\sub\b.txt"))
        ' Each of the two failures leaves exactly one error entry, and b.txt in an unaffected
        ' branch is still copied.
        Assert.Equal({1, 1}, {LogCount("[*Error 2]"), LogCount("[*Error 3]")})
    End Sub

    <Fact>
    Public Sub UnattendedRunCopiesOnce()
        WriteIni()
        Start()
        Directory.CreateDirectory(Path.Combine(Dir, "dst"))
        AddRow(MakeFile("src\a.txt", "A", Now), Win("dst"))
        Main.w_command = "Night.DAT"
        Using w_msg As New MsgAnswer()
            ' As in Form1_Load: Mono re-creates the window here and raises Load again.
            Main.ShowInTaskbar = False
            Assert.True(Main.p_Copy_exe())
            Assert.Empty(w_msg.Texts)
        End Using
        ' Start already logged one 処理開始, so a count of one shows that the Load raised again logged
        ' no second start.
        Assert.Equal(1, LogCount("[処理開始]"))
        Assert.Equal(1, LogCount("<Copy 1>"))
        ' The progress bar is back at zero after the run.
        Assert.Equal(0, Main.pbar_進捗.Value)
    End Sub

    <Fact>
    Public Sub SaveUnderTitleAndLoadItBack()
        ' Lists are saved and read beside the exe, whatever the current folder that holds the ini.
        Dim w_prog = Path.GetDirectoryName(Application.ExecutablePath)
        WriteIni()
        Try
            Start()
            Dim a = MakeFile("a.txt", "a", Now)
            ' Win("") is the test folder itself, so this row copies a file into a folder.
            AddRow(a, Win(""))
            Main.cmb_タイトル.Text = ""
            ' Validation turns a blank title into 一時.
            Main.ValidateChildren()
            Assert.Equal("一時", Main.cmb_タイトル.Text)
            Using w_msg As New MsgAnswer(DialogResult.Yes)
                Main.btn_保存.PerformClick()
                Assert.Equal({"表示されている内容で保存しますか？", "保存処理が終了しました。"}, w_msg.Texts)
            End Using
            ' The saved list holds one line per row, written as source⇒destination.
            Assert.Equal({a & "⇒" & Win("")}, File.ReadAllLines(Path.Combine(w_prog, "一時.DAT")))

            ' Clearing the default instance makes Start build a fresh frm_Main that reads the list
            ' back from disk.
            Global.SuBackup.My.MyProject.Forms.frm_Main = Nothing
            Start()
            Main.cmb_タイトル.SelectedItem = "一時"
            Assert.Equal({a}, Main.lst_コピー元.Items.Cast(Of String))
            Assert.Equal({Win("")}, Main.lst_コピー先.Items.Cast(Of String))
        Finally
            ' The list lies beside the exe, outside Dir, so Dispose would not remove it.
            File.Delete(Path.Combine(w_prog, "一時.DAT"))
        End Try
    End Sub
End Class
