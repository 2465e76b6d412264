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
        ' The row count is shown padded to three digits, and the text boxes are cleared after each
        ' registration.
        Assert.Equal("002", Main.lbl_リスト件数.Text)
        Assert.Equal("", Main.txt_コピー元.Text)

        ' The row index is shared by both lists: choosing row 0 in the destination list loads its
        ' source a into the boxes.
        Main.lst_コピー先.SelectedIndex = 0
        Main.変更Menu.PerformClick()
        Assert.Equal(a, Main.txt_コピー元.Text)
        Assert.Equal("リスト変更", Main.btn_リスト登録.Text)
        ' In change mode the button replaces the chosen row instead of appending, then reverts to
        ' リスト登録.
        AddRow(a, c)
        Assert.Equal({c, b}, Main.lst_コピー先.Items.Cast(Of String))
        Assert.Equal("リスト登録", Main.btn_リスト登録.Text)

        Main.lst_コピー元.SelectedIndex = 1
        ' Deleting from the source list removes the paired destination too.
        Main.削除Menu.PerformClick()
        Assert.Equal({a}, Main.lst_コピー元.Items.Cast(Of String))
        Assert.Equal({c}, Main.lst_コピー先.Items.Cast(Of String))
        Assert.Equal("001", Main.lbl_リスト件数.Text)

        ' The row chosen for a change moves up when a row above it is deleted.
        AddRow(b, a)
        Main.lst_コピー元.SelectedIndex = 1
        Main.変更Menu.PerformClick()
        Main.lst_コピー元.SelectedIndex = 0
        Main.削除Menu.PerformClick()
        AddRow(b, c)
        Assert.Equal({c}, Main.lst_コピー先.Items.Cast(Of String))

        Main.btn_cls.PerformClick()
        Assert.Equal(0, Main.lst_コピー元.Items.Count + Main.lst_コピー先.Items.Count)
        Assert.Equal("000", Main.lbl_リスト件数.Text)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesMissingPathsAndFolderToFile()
        ' No Start here: p_リスト登録 is called directly on the default instance.
        Dim w_file = MakeFile("a.txt", "a", Now)
        ' Each case holds source, destination, the expected return code and the single expected
        ' message.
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
        ' A refused registration adds nothing to the lists.
        Assert.Equal(0, Main.lst_コピー元.Items.Count)
    End Sub

    <Fact>
    Public Sub DirCheckTellsFileFolderAndMissing()
        Dim w_file = MakeFile("a.txt", "a", Now)
        ' 0 means a file, 1 a folder, and -1 a missing path or an empty string.
        Assert.Equal(0, Main.p_dir_Check(w_file))
        Assert.Equal(1, Main.p_dir_Check(Win("")))
        Assert.Equal(-1, Main.p_dir_Check(Win("none")))
        Assert.Equal(-1, Main.p_dir_Check(""))
    End Sub

    <Fact>
    Public Sub FileGetFindsTheNameAfterTheLastBackslash()
        ' The result is the 1-based start of the name: in "C:\a\b.txt" the last backslash is at 5,
        ' giving 6; with no backslash it is 1.
        Assert.Equal(6, Main.p_file_Get("C:\a\b.txt"))
        Assert.Equal(1, Main.p_file_Get("b.txt"))
    End Sub

    <Fact>
    Public Sub StrCutPadsAndCutsByShiftJisBytes()
        ' In Shift JIS あ and い take two bytes each and a one, so five bytes are padded with three
        ' spaces to eight.
        Assert.Equal("あいa   ", Main.fStrCut("あいa", 8))
        ' あいう is six bytes; a limit of five drops う whole, since half a character cannot be kept,
        ' then pads one space.
        Assert.Equal("あい ", Main.fStrCut("あいう", 5))
        Assert.Equal("abcd", Main.fStrCut("abcdef", 4))
        ' An empty string stays empty rather than being padded to four spaces.
        Assert.Equal("", Main.fStrCut("", 4))
    End Sub

    <Fact>
    Public Sub DroppedFileFillsTheBox()
        Dim w_file = MakeFile("a.txt", "a", Now)
        For Each w_box In {Main.txt_コピー元, Main.txt_コピー先}
            For Each w_data In {New DataObject("Text", "x"), New DataObject(DataFormats.FileDrop, {w_file})}
                Dim w_args As New DragEventArgs(w_data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                For Each w_event In {"OnDragEnter", "OnDragDrop"}
                    ' Reflection calls the protected OnDragEnter and OnDragDrop, raising the box's
                    ' handlers without a real drag.
                    GetType(Control).GetMethod(w_event, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w_box, {w_args})
                Next
                ' Only a file drop is taken.
                Assert.Equal(w_data.GetDataPresent(DataFormats.FileDrop), w_args.Effect = DragDropEffects.Copy)
            Next
            ' The file drop comes last, so its path is what the box ends with.
            Assert.Equal(w_file, w_box.Text)
        Next
    End Sub

    <Fact>
    Public Sub HideAndShowTheListsAndMinimumSize()
        WriteIni()
        Start()
        Dim w_height = Main.Height
        Main.btn_非表示.PerformClick()
        ' Hiding the lists shrinks the window to 165.
        Assert.Equal(165, Main.Height)
        Assert.False(Main.lst_コピー元.Visible Or Main.lst_コピー先.Visible Or Main.btn_非表示.Enabled)
        Main.btn_表示.PerformClick()
        Assert.Equal(w_height, Main.Height)
        Assert.True(Main.lst_コピー元.Visible And Main.lst_コピー先.Visible And Main.btn_非表示.Enabled)
        ' A width below the minimum is raised to 700.
        Main.Width = 500
        Assert.Equal(700, Main.Width)
    End Sub

    <Fact>
    Public Sub EnterMovesToTheNextBox()
        WriteIni()
        Start()
        ' Mono sends keys to the window that the window manager reports as active, and moves the
        ' focus on Tab in a message loop only, as the program's own Application.Run.
        Main.txt_コピー元.Focus()
        ' The deadline ends the loop even if the focus never moves.
        Dim w_wait = Now.AddSeconds(10)
        Dim w_next As String = ""
        Dim w_sent As Boolean
        Using w_timer As New Timer With {.Interval = 50, .Enabled = True}
            AddHandler w_timer.Tick, Sub()
                                         ' The loop stops once the focus leaves the source box,
                                         ' recording where it went.
                                         If Main.ActiveControl IsNot Main.txt_コピー元 OrElse Now > w_wait Then
                                             w_next = Main.ActiveControl?.Name
                                             Application.ExitThread()
                                         ElseIf Form.ActiveForm IsNot Main Then
                                             Main.Activate()
                                         ElseIf Not w_sent Then
                                             w_sent = True
                                             ' Enter is sent only once, and only while Main is the
                                             ' active form.
                                             SendKeys.Send("{Enter}")
                                         End If
                                     End Sub
            ' Application.Run supplies the message loop until a tick calls ExitThread.
            Application.Run()
        End Using
        Assert.Equal("txt_コピー先", w_next)
    End Sub
End Class
