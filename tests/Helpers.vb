''' <summary>
''' Answers the program's modal message boxes (Yes/No/OK as the test queues them, OK when the
''' queue is empty) and records their text; hands any other modal dialog to the test's action.
''' </summary>
Friend Class MsgAnswer
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly w_answers As Queue(Of DialogResult)
    Private ReadOnly w_dialog As Action(Of Form)
    Private ReadOnly w_done As New HashSet(Of Form)
    Private WithEvents w_timer As New Timer With {.Interval = 20}

    Public Sub New(ParamArray answers() As DialogResult)
        Me.New(Nothing, answers)
    End Sub

    Public Sub New(dialog As Action(Of Form), ParamArray answers() As DialogResult)
        w_dialog = dialog
        w_answers = New Queue(Of DialogResult)(answers)
        w_timer.Start()
    End Sub

    Private Sub w_timer_Tick(sender As Object, e As EventArgs) Handles w_timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not w_done.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(w_answers.Count > 0, w_answers.Dequeue(), DialogResult.OK)
            Else
                ' Posted, so that the dialog's own message boxes are answered by later ticks.
                f.BeginInvoke(w_dialog, f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        w_timer.Dispose()
    End Sub
End Class

''' <summary>
''' Each test gets its own folder (current folder, log folder, files to copy) and fresh default
''' instances of the forms, started as the program starts them.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable
    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "SuBackupTest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly w_cwd As String = Directory.GetCurrentDirectory()

    Protected Sub New()
        Directory.CreateDirectory(Dir)
        Directory.SetCurrentDirectory(Dir)
    End Sub

    Protected Shared ReadOnly Property Main As Global.SuBackup.frm_Main
        Get
            Return Global.SuBackup.My.MyProject.Forms.frm_Main
        End Get
    End Property

    ''' <summary>A path under the test folder as the program's users write it, with backslashes.</summary>
    Protected Function Win(ByVal name As String) As String
        Return Path.Combine(Dir, name).Replace("/"c, "\"c)
    End Function

    Protected Function MakeFile(ByVal name As String, ByVal text As String, ByVal stamp As Date) As String
        Dim w_file As String = Path.Combine(Dir, name.Replace("\"c, "/"c))
        Directory.CreateDirectory(Path.GetDirectoryName(w_file))
        File.WriteAllText(w_file, text)
        File.SetLastWriteTime(w_file, stamp)
        Return Win(name)
    End Function

    Protected Function ReadFile(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(Dir, name.Replace("\"c, "/"c)))
    End Function

    ''' <summary>SuBackup.ini in the current folder, where Ini_Read looks for it.</summary>
    Protected Sub WriteIni(Optional ByVal marker As String = ";*")
        File.WriteAllText("SuBackup.ini", marker & " New:2009/10/15" & vbCrLf & "LOG=0" & vbCrLf & _
                          "LOGDIR=" & Dir & vbCrLf & "KBN=0" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Shows frm_Main (Form1_Load) and returns the messages it showed. Command() holds the test
    ''' runner's own argument, which names no list; w_command is then cleared for interactive use.
    ''' </summary>
    Protected Function Start(Optional ByVal dialog As Action(Of Form) = Nothing) As List(Of String)
        Using w_msg As New MsgAnswer(dialog)
            Main.Show()
            Main.w_command = ""
            Return w_msg.Texts
        End Using
    End Function

    ''' <summary>Registers a row through the text boxes and リスト登録, as a user does.</summary>
    Protected Sub AddRow(ByVal source As String, ByVal destination As String)
        Main.txt_コピー元.Text = source
        Main.txt_コピー先.Text = destination
        Main.btn_リスト登録.PerformClick()
    End Sub

    Protected Function LogText() As String
        Dim w_log As String = Path.Combine(Dir, Now.ToString("yyyyMM"), Now.ToString("yyyyMMdd") & ".log")
        If Not File.Exists(w_log) Then Return ""
        Return File.ReadAllText(w_log, Encoding.GetEncoding("shift_jis"))
    End Function

    Protected Function LogCount(ByVal tag As String) As Integer
        Return LogText().Split({tag}, StringSplitOptions.None).Length - 1
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Takes off the queue the quit message that an Application.Exit of the program posted.
        Application.DoEvents()
        Global.SuBackup.My.MyProject.Forms.frm_Main = Nothing
        Global.SuBackup.My.MyProject.Forms.frm_Sub = Nothing
        Global.SuBackup.My.MyProject.Forms.frm_User = Nothing
        Directory.SetCurrentDirectory(w_cwd)
        Directory.Delete(Dir, True)
    End Sub
End Class
