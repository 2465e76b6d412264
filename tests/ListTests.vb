''' <summary>The list of copy pairs and the path and text rules it rests on.</summary>
Public Class ListTests
    Inherits ProgramTest

    <Fact>
    Public Sub RegisterChangeDeleteAndClear()
        WriteIni()
        Start()
        Dim a = MakeFile("a.txt", "a", Now)
        Dim b = MakeFile("b.txt", "b", Now)
        Dim c = MakeFile("c.txt", "c", Now)
        AddRow(a, b)
        AddRow(c, b)
        Assert.Equal("002", Main.lbl_リスト件数.Text)
        Assert.Equal("", Main.txt_コピー元.Text)

        Main.lst_コピー先.SelectedIndex = 0
        Main.変更Menu.PerformClick()
        Assert.Equal(a, Main.txt_コピー元.Text)
        Assert.Equal("リスト変更", Main.btn_リスト登録.Text)
        AddRow(a, c)
        Assert.Equal({c, b}, Main.lst_コピー先.Items.Cast(Of String))
        Assert.Equal("リスト登録", Main.btn_リスト登録.Text)

        Main.lst_コピー元.SelectedIndex = 1
        Main.削除Menu.PerformClick()
        Assert.Equal({a}, Main.lst_コピー元.Items.Cast(Of String))
        Assert.Equal({c}, Main.lst_コピー先.Items.Cast(Of String))
        Assert.Equal("001", Main.lbl_リスト件数.Text)

        Main.btn_cls.PerformClick()
        Assert.Equal(0, Main.lst_コピー元.Items.Count + Main.lst_コピー先.Items.Count)
        Assert.Equal("000", Main.lbl_リスト件数.Text)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesMissingPathsAndFolderToFile()
        Dim w_file = MakeFile("a.txt", "a", Now)
        Dim w_cases = {({Win("none"), Win("none"), "1", "コピー元/先：ファイルまたはフォルダが存在していません。"}),
                       ({w_file, Win("none"), "2", "コピー先：ファイルまたはフォルダが存在していません。"}),
                       ({Win(""), w_file, "1", "フォルダ指定⇒ファイル指定はコピー不可です。"})}
        For Each w_case In w_cases
            Using w_msg As New MsgAnswer()
                Main.txt_コピー元.Text = w_case(0)
                Main.txt_コピー先.Text = w_case(1)
                Assert.Equal(CInt(w_case(2)), Main.p_リスト登録())
                Assert.Equal({w_case(3)}, w_msg.Texts)
            End Using
        Next
        Assert.Equal(0, Main.lst_コピー元.Items.Count)
    End Sub

    <Fact>
    Public Sub DirCheckTellsFileFolderAndMissing()
        Dim w_file = MakeFile("a.txt", "a", Now)
        Assert.Equal(0, Main.p_dir_Check(w_file))
        Assert.Equal(1, Main.p_dir_Check(Win("")))
        Assert.Equal(-1, Main.p_dir_Check(Win("none")))
        Assert.Equal(-1, Main.p_dir_Check(""))
    End Sub

    <Fact>
    Public Sub FileGetFindsTheNameAfterTheLastBackslash()
        Assert.Equal(6, Main.p_file_Get("C:\a\b.txt"))
        Assert.Equal(1, Main.p_file_Get("b.txt"))
    End Sub

    <Fact>
    Public Sub StrCutPadsAndCutsByShiftJisBytes()
        Assert.Equal("あいa   ", Main.fStrCut("あいa", 8))
        Assert.Equal("あい ", Main.fStrCut("あいう", 5))
        Assert.Equal("abcd", Main.fStrCut("abcdef", 4))
        Assert.Equal("", Main.fStrCut("", 4))
    End Sub
End Class
