<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Start, settings file, password registration and log file.</summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartReadsIniLogsAndListsTitles()
        ' A DAT beside the exe is offered as a title, its name without the extension.
        Dim w_dat As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "StartTest.DAT")
        File.WriteAllText(w_dat, "")
        WriteIni()
        Try
            Dim w_msgs = Start()
            Assert.Equal(Dir, frm_Main.w_ini_logdir)
            Assert.Contains("StartTest", Main.cmb_タイトル.Items.Cast(Of String))
            Assert.Matches("\[処理開始\] 自動ファイルコピー", LogText())
            ' The runner's argument names no list: the message, then the window stays for interactive use.
            Assert.Equal("Err-Number 1003", w_msgs.Single().Split(CChar(vbCr))(0))
            Assert.True(Main.Visible And Main.ShowInTaskbar)
            ' An interactive start sets neither the exit timer nor the tray icon.
            Assert.False(Main.終了Timer.Enabled Or Main.NotifyIcon1.Visible)
        Finally
            File.Delete(w_dat)
        End Try
    End Sub

    <Fact>
    Public Sub StartStopsOnIncompleteIni()
        ' The KBN line is left out.
        File.WriteAllText("SuBackup.ini", ";* New:2009/10/15" & vbCrLf & "LOG=0" & vbCrLf & "LOGDIR=" & Dir & vbCrLf)
        Assert.Equal({"設定情報に不備がありました。"}, Start())
        ' Start stops before logging anything.
        Assert.DoesNotContain("処理開始", LogText())
    End Sub

    <Fact>
    Public Sub IniReadMarkersAndMissingKeys()
        ' Each marker maps to a user value: ;$ to "Nothing", ;* to "User", and a bare ; to an
        ' empty string.
        For Each w_case In {({";$", "Nothing"}), ({";*", "User"}), ({";", ""})}
            WriteIni(marker:=w_case(0))
            Assert.True(Main.Ini_Read())
            Assert.Equal(w_case(1), frm_Main.w_ini_user)
        Next
        ' The date after the marker is read into w_ini_Date.
        Assert.Equal("2009/10/15", frm_Main.w_ini_Date)

        ' With no marker line, Ini_Read fails and shows the incomplete-settings message.
        File.WriteAllText("SuBackup.ini", "LOG=0" & vbCrLf & "LOGDIR=" & Dir & vbCrLf & "KBN=0" & vbCrLf)
        Using w_msg As New MsgAnswer()
            Assert.False(Main.Ini_Read())
            Assert.Equal({"設定情報に不備がありました。"}, w_msg.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub IniWriteKeepsOtherLines()
        ' The comment and blank lines must survive the rewrite in place; only the marker line and
        ' the keys change.
        File.WriteAllText("SuBackup.ini", "; comment" & vbCrLf & vbCrLf & ";$ New:2009/10/15" & vbCrLf & "LOG=0" & vbCrLf & _
                          "LOGDIR=x" & vbCrLf & "KBN=0" & vbCrLf)
        Main.Ini_Read()
        ' Ini_Write takes these values from frm_Sub's saved fields, not from frm_Main's.
        frm_Sub.sv_ini_log = 1
        frm_Sub.sv_ini_logdir = Dir
        frm_Sub.sv_ini_kbn = 1
        frm_Main.w_ini_user = "User"
        Assert.True(Main.Ini_Write())
        Assert.Equal({"; comment", "", ";* New:" & Now.ToString("yyyy/MM/dd"), "LOG=1", "LOGDIR=" & Dir, "KBN=1"}, _
                     File.ReadAllLines("SuBackup.ini"))
    End Sub

    <Fact>
    Public Sub PasswordRegistrationRewritesMarkerAndDate()
        WriteIni(marker:=";$")
        ' The first click, with an empty password, only draws the prompt; the second registers.
        Dim w_user As Action(Of Form) = Sub(f)
                                            Dim w_form = DirectCast(f, frm_User)
                                            w_form.btn_登録.PerformClick()
                                            w_form.txt_ﾊﾟｽﾜｰﾄﾞ.Text = "secret"
                                            w_form.btn_登録.PerformClick()
                                        End Sub
        Dim w_msgs = Start(w_user)
        ' Start also shows other messages, so only the first two are compared.
        Assert.Equal({"ﾊﾟｽﾜｰﾄﾞを入力して下さい。", "ﾊﾟｽﾜｰﾄﾞが登録されました。"}, w_msgs.Take(2))
        Assert.Equal({";* New:" & Now.ToString("yyyy/MM/dd"), "LOG=0", "LOGDIR=" & Dir, "KBN=0"}, File.ReadAllLines("SuBackup.ini"))
        Assert.True(Main.pic_警告.Visible)

        ' The next start goes straight to the main window.
        Global.SuBackup.My.MyProject.Forms.frm_Main = Nothing
        ' With the ;* marker no password dialog opens, so only the runner-argument message
        ' appears.
        Assert.Single(Start())
    End Sub

    <Fact>
    Public Sub LogFileHeaderAndLogOff()
        frm_Main.w_ini_logdir = Dir
        ' With LOG=1 nothing is written, and no log file is made.
        frm_Main.w_ini_log = 1
        Assert.True(Main.p_LogOut("テスト", "なし"))
        Assert.Equal("", LogText())

        frm_Main.w_ini_log = 0
        Assert.True(Main.p_LogOut("テスト", "ログ出力"))
        Assert.True(Main.p_LogOut("テスト", "二行目"))
        ' Blank lines are dropped, so the count holds only lines with text.
        Dim w_lines = LogText().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("# ログファイル", w_lines(1))
        ' The header is written only when the file is made, so the second call adds just its own
        ' line, the last of fourteen.
        Assert.Equal(14, w_lines.Length)
        Assert.EndsWith("[テスト] 二行目", w_lines(13))
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveThenToEnd()
        WriteIni()
        Start()
        AddRow(MakeFile("a.txt", "a", Now), Win(""))
        ' No to saving, then No to ending, keeps the window open.
        Using w_msg As New MsgAnswer(DialogResult.No, DialogResult.No)
            Main.btn_終了.PerformClick()
            Assert.Equal({"コピー情報が保存されていません。保存しますか？", "終了しますか？"}, w_msg.Texts)
        End Using
        ' The close box is refused too.
        Main.Close()
        Assert.True(Main.Visible)
        ' No end entry is logged while the window stays.
        Assert.Equal(0, LogCount("[処理終了]"))

        ' Yes to ending hides the window and closes the log with a dashed 処理終了 line.
        Using w_msg As New MsgAnswer(DialogResult.No, DialogResult.Yes)
            Main.btn_終了.PerformClick()
        End Using
        Assert.False(Main.Visible)
        Assert.Matches("\[処理終了\] ファイルコピー -+\s*$", LogText())
    End Sub
End Class
