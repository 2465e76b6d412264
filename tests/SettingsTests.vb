''' <summary>The settings dialog (設定).</summary>
Public Class SettingsTests
    Inherits ProgramTest

    <Fact>
    Public Sub ChangedSettingIsSavedToIni()
        WriteIni()
        Start()
        ' The dialog is closed without saving, so it asks whether to save the change.
        Dim w_dialog As Action(Of Form) = Sub(f)
                                              DirectCast(f, frm_Sub).rdo_4.Checked = True
                                              f.Close()
                                          End Sub
        ' Yes answers that question, so the change is written.
        Using w_msg As New MsgAnswer(w_dialog, DialogResult.Yes)
            Main.btn_設定.PerformClick()
            Assert.Equal("設定情報が保存されていません。保存しますか？", w_msg.Texts(0))
        End Using
        ' rdo_4 is stored as KBN=1, and the date after the marker becomes today's.
        Assert.Equal({";* New:" & Now.ToString("yyyy/MM/dd"), "LOG=0", "LOGDIR=" & Dir, "KBN=1"}, File.ReadAllLines("SuBackup.ini"))
    End Sub

    <Fact>
    Public Sub MissingLogFolderIsRefused()
        WriteIni()
        Start()
        Dim w_open As Boolean
        Dim w_dialog As Action(Of Form) = Sub(f)
                                              Dim w_form = DirectCast(f, frm_Sub)
                                              w_form.txt_LOGDIR.Text = Path.Combine(Dir, "none")
                                              ' The first Close, with a missing folder, is refused
                                              ' and the dialog stays visible; the second, with
                                              ' Dir, goes through.
                                              f.Close()
                                              w_open = f.Visible
                                              w_form.txt_LOGDIR.Text = Dir
                                              f.Close()
                                          End Sub
        Using w_msg As New MsgAnswer(w_dialog)
            Main.btn_設定.PerformClick()
            ' The refusal message may come more than once, but always with the same text.
            Assert.Equal("存在するﾃﾞｨﾚｸﾄﾘを入力して下さい。", w_msg.Texts.Distinct().Single())
        End Using
        Assert.True(w_open)
        Assert.Contains("LOGDIR=" & Dir, File.ReadAllText("SuBackup.ini"))
    End Sub
End Class
