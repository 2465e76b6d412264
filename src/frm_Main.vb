' Runs a file copy and move tool built from a list of paired source and destination paths, where
' each list is saved beside the executable as a .DAT file with one "source⇒destination" line per
' pair, and the title combo offers those files. Load reads the settings through Ini_Read, writes a
' log line, fills the title combo, and, when a command-line argument names a list file, selects
' that list, runs p_Copy_exe hidden behind the tray icon and lets 終了Timer end the program.
' p_Copy_exe first checks every row with p_dir_Check and counts the files for the progress bar,
' then copies, moves or skips each file by comparing last-write times; the mode comes from
' w_ini_kbn, and GetAllFiles handles folder rows recursively. Errors in those steps raise the
' shared counter w_error_cnt, and p_LogOut writes the steps to a daily log file when logging is
' switched on. FormClosing cancels any close until w_noClose is set, so each intended exit sets
' that flag before calling Application.Exit.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class frm_Main

    ''' <summary>
    ''' Calls the ANSI shell function that creates a folder together with any missing parent folders
    ''' in one call, returning 0 on success or a Win32 error code; GetAllFiles treats 80 and 183 as
    ''' an existing folder.
    ''' </summary>
    Declare Function SHCreateDirectoryEx Lib "shell32" Alias "SHCreateDirectoryExA" ( _
                                                    ByVal hwnd As IntPtr, _
                                                    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef _
                                                    pszPath As String, _
                                                    ByVal psa As IntPtr) _
                                                    As Integer

    ''' <summary>
    ''' True while the two lists are visible; Resize uses it to choose w_Height or w_min_Height as
    ''' the smallest allowed height.
    ''' </summary>
    Private w_リスト表示_flg As Boolean
    ''' <summary>
    ''' Index of the row chosen by 変更Menu, which p_リスト登録 overwrites instead of adding a row; -1
    ''' means the next registration adds a new row.
    ''' </summary>
    Private w_リスト変更_idx As Long
    ''' <summary>
    ''' Set only while 削除Menu removes a row, so the two SelectedIndexChanged handlers stop mirroring
    ''' the selection between the lists.
    ''' </summary>
    Private w_リスト削除_flg As Boolean
    ''' <summary>
    ''' Full executable path, filled during Load; Load also checks it to return early when the event
    ''' is raised again.
    ''' </summary>
    Private w_Path As String
    Private w_PG_Name As String
    ''' <summary>
    ''' Smallest width and height enforced by Resize while the lists are shown; 700 by 400 after
    ''' Load.
    ''' </summary>
    Private w_Width As Long
    Private w_Height As Long
    ''' <summary>
    ''' Smallest height while the lists are hidden, which leaves only the input row and buttons
    ''' visible.
    ''' </summary>
    Private w_min_Width As Long
    Private w_min_Height As Long
    ''' <summary>
    ''' Height saved by btn_非表示 and restored by btn_表示.
    ''' </summary>
    Private w_現在_Height As Long
    ''' <summary>
    ''' Command-line text. Empty means an interactive start; otherwise p_Copy_exe skips its prompts
    ''' and progress bar, and a run with invalid rows aborts.
    ''' </summary>
    Public w_command As String
    ''' <summary>
    ''' Marks unsaved list edits; set by p_リスト登録 and 削除Menu, and cleared by saving, loading a list
    ''' and btn_cls, so exiting or switching titles can offer to save.
    ''' </summary>
    Private w_変更_flg As Boolean
    ''' <summary>
    ''' Root source folder of the folder row being processed; GetAllFiles removes it from each
    ''' subfolder path to get the branch to rebuild under the destination.
    ''' </summary>
    Private w_Folder As String
    ''' <summary>
    ''' Folder of the executable with a trailing backslash; list files are read from and written to
    ''' this folder.
    ''' </summary>
    Private w_FolderName As String
    ''' <summary>
    ''' Name of the current list, used to build the .DAT path in p_dat_write; set by the combo's
    ''' Validating and by loading a list.
    ''' </summary>
    Private w_タイトル名 As String
    ''' <summary>
    ''' FormClosing cancels every close while this is False, so each exit path sets it first.
    ''' </summary>
    Private w_noClose As Boolean
    ''' <summary>
    ''' Drive roots found at load, split from a space-joined string.
    ''' </summary>
    Private w_Drive() As String
    ''' <summary>
    ''' Reset at the start of each p_Copy_exe run; the error handlers in p_Copy_exe and GetAllFiles
    ''' add to it, and any nonzero value makes the run return False.
    ''' </summary>
    Private w_error_cnt As Long

#Region "定数 Const"
    ''' <summary>
    ''' Extension of list files; the combo shows file names without it, and paths get it appended.
    ''' </summary>
    Private Const w_DAT As String = ".DAT"
    ''' <summary>
    ''' Title used when the combo is left empty, so saving always has a file name.
    ''' </summary>
    Private Const w_一時 As String = "一時"
#End Region

#Region "起動・終了処理 Load,Unload"
    ''' <summary>
    ''' Logging switch: p_LogOut writes only when this is 0; 99 is the value before reading and
    ''' means the setting was not found.
    ''' </summary>
    Public Shared w_ini_log As Integer
    ''' <summary>
    ''' Root folder for logs; p_LogOut adds a yyyyMM subfolder below it.
    ''' </summary>
    Public Shared w_ini_logdir As String
    ''' <summary>
    ''' Copy mode selector: 0 copies files, overwriting older destinations, and any other value
    ''' moves them; 99 means unset.
    ''' </summary>
    Public Shared w_ini_kbn As Integer
    Public Shared w_ini_ymd As String = "2009/10/15"
    ''' <summary>
    ''' Ten characters taken after "New:" in a comment line of the settings file; Ini_Read fails
    ''' when it is empty, and Ini_Write replaces it with today's date.
    ''' </summary>
    Public Shared w_ini_Date As String
    ''' <summary>
    ''' User marker from the settings comments: "Nothing" for a ";$" line, "User" for a ";*" line,
    ''' empty when neither appears.
    ''' </summary>
    Public Shared w_ini_user As String
    ''' <summary>
    ''' Startup order matters: settings must load before p_LogOut can write, and the title combo
    ''' must be filled before a command-line list name can be selected in it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim w_text As String
        Dim w_file_chk As Boolean
        Dim w_rtn As DialogResult

        ' Mono raises Load again when a ShowInTaskbar change re-creates the handle; it runs once.
        If w_Path <> "" Then Exit Sub
        ' Err.Raise 1001 is the normal path for an interactive start; it jumps to ErrorTrapL,
        ' which restores the visible window without a message.
        On Error GoTo ErrorTrapL
        w_command = ""
        ' The argument text is taken as a list file name relative to the program folder, for
        ' example "daily.DAT".
        w_command = Command()

        w_noClose = False
        w_タイトル名 = ""

        lbl_リスト件数.Text = "000"
        lbl_リスト件数.ForeColor = Color.Red

        w_変更_flg = False
        w_リスト変更_idx = -1
        w_リスト削除_flg = False
        w_リスト表示_flg = True

        pbar_進捗.Minimum = 0
        pbar_進捗.Maximum = 100
        pbar_進捗.Value = 0
        ' Keeps the progress bar 53 pixels above the bottom edge of the form; Resize repeats this
        ' after each size change.
        pbar_進捗.Location = New Point(3, Me.Height - 53)

        w_Width = 700
        w_Height = 400
        w_min_Width = 700
        w_min_Height = 165
        w_現在_Height = 400

        '設定情報を読込む
        If Ini_Read() = False Then
            ' Invalid settings end the program; w_noClose is set first so FormClosing lets the
            ' exit through.
            w_noClose = True
            Application.Exit()
            Exit Sub
        End If
        '/////////////////////////////////////
        '2020/01/01
        If w_ini_user = "Nothing" Then
            ' The ";$" marker shows frm_User as a modal dialog before the main window is used, and
            ' disposes it afterwards.
            frm_User.ShowDialog()
            frm_User.Dispose()
        End If

        ' The warning picture shows whenever a user marker was read and hides when none was found.
        If w_ini_user = "" Then
            pic_警告.Visible = False
        Else
            pic_警告.Visible = True
        End If
        '/////////////////////////////////////

        If w_command.Length = 0 Then
            ' The return value is not checked; when logging is off p_LogOut returns True without
            ' writing anything.
            w_file_chk = p_LogOut("処理開始", "ファイルコピー -------------------------")
        Else
            w_file_chk = p_LogOut("処理開始", "自動ファイルコピー ---------------------")
        End If
        '2008/10/18

        '利用可能なドライブを所得(検索ドライブ変換のため格納)
        w_text = ""
        Dim d As String

        ' Joins each drive root with a leading space and then splits on spaces; for example drives
        ' C:\ and D:\ give " C:\ D:\", then "C:\ D:\" after LTrim, then two array items.
        For Each d In System.IO.Directory.GetLogicalDrives()
            w_text &= Space(1) & d
        Next

        If w_text.Length <> 0 Then
            w_text = LTrim(w_text)
            w_Drive = Split(w_text, Space(1))
        Else
            ' With no drives to work on, the program logs the condition and ends.
            w_file_chk = p_LogOut("Dir-CHK", "利用可能なドライブが有りません。")
            w_noClose = True
            Application.Exit()
            Exit Sub
        End If

        lst_コピー先.ContextMenuStrip = ContextMenuStrip1
        lst_コピー元.ContextMenuStrip = ContextMenuStrip1

        w_text = ""
        ' The executable path provides both the program name and, after the name is removed, the
        ' folder that holds the list files.
        w_Path = System.Windows.Forms.Application.ExecutablePath
        w_PG_Name = System.IO.Path.GetFileName(w_Path)

        'タイトルコンボボックス
        Dim w_FileName As String
        Dim w_view_name As String
        Dim w_dat_name As String

        cmb_タイトル.Items.Clear()
        '2012
        w_FolderName = w_Path.Replace(w_PG_Name, "")
        ' For example "C:\tool\app.exe" with name "app.exe" gives "C:\tool\"; a result of one
        ' character or less skips the scan.
        If w_FolderName.Length > 1 Then
            ' Each list file appears in the combo under its name minus the last four characters,
            ' for example "daily.DAT" appears as "daily".
            For Each w_FileName In System.IO.Directory.GetFiles(w_FolderName, "*" & w_DAT)
                w_view_name = System.IO.Path.GetFileName(w_FileName)
                w_dat_name = w_view_name.Substring(w_view_name.Length - 4, 4)
                cmb_タイトル.Items.Add(w_view_name.Replace(w_dat_name, ""))
            Next
        End If

        ' No argument means interactive use; the raised error carries control to the trap's
        ' cleanup.
        If w_command.Length = 0 Then
            Err.Raise(1001, , "コマンド無し")
        Else
            ' The argument must name an existing file in the program folder; cmb_タイトル_選択 then
            ' selects and loads it, and a failure raises 1002.
            w_text = w_FolderName & w_command
            If System.IO.File.Exists(w_text) Then
                If cmb_タイトル_選択(w_command) = False Then
                    Err.Raise(1002, , "タイトル選択エラー")
                End If

                ' Pending window messages are handled before the window leaves the taskbar and
                ' hides, and the tray icon takes its place during the automatic run.
                System.Windows.Forms.Application.DoEvents()
                Me.ShowInTaskbar = False
                'タスクバーに表示しない
                Me.Hide()
                'フォームを非表示
                NotifyIcon1.Visible = True
                'NotifyIconの表示

                If p_Copy_exe() Then
                    ' Success is logged only when the run returns True, but the timer is enabled
                    ' in both cases, so its Tick ends the program after an automatic run whatever
                    ' the result.
                    w_file_chk = p_LogOut("正常終了", "自動コピー処理 -------------------------")
                End If
                終了Timer.Enabled = True
            Else
                ' A missing list file raises 1003, which the trap reports together with the path
                ' in w_text.
                Err.Raise(1003, , "該当ファイル無しエラー")
            End If
        End If
        Exit Sub
' Every error except 1001 shows its number with the text in w_text, which is empty when the
' failure came before the command path was built. In all cases the window returns to the taskbar,
' the tray icon hides and the exit timer stops, so the form stays open for manual use.
ErrorTrapL:
        If Err.Number <> 1001 Then
            w_rtn = p_msgbox(2, "Err-Number " & Err.Number & vbCrLf & _
                                        "コマンド [" & w_text & "] に不備があります")
        End If
        Me.ShowInTaskbar = True
        'タスクバーに表示する
        NotifyIcon1.Visible = False
        'NotifyIconを非表示にする
        終了Timer.Enabled = False

    End Sub

    ''' <summary>
    ''' Enforces the minimum size, then places the buttons at fixed offsets from the right edge and
    ''' splits the width between the two lists. Setting Me.Height or Me.Width here raises Resize
    ''' again with the corrected size.
    ''' </summary>
    Private Sub frm_Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If w_リスト表示_flg Then
            If w_Height > Me.Height Then
                Me.Height = w_Height
            End If
        Else
            If w_min_Height > Me.Height Then
                Me.Height = w_min_Height
            End If
        End If

        If w_Width > Me.Width Then
            Me.Width = w_Width
        End If

        ' Offsets measured from the form's width keep the button columns 131 and 71 pixels from
        ' the right edge whatever the size.
        btn_実行.Location = New Point(Me.Width - 131, 3)
        btn_保存.Location = New Point(Me.Width - 131, 45)
        btn_表示.Location = New Point(Me.Width - 131, 87)

        btn_終了.Location = New Point(Me.Width - 71, 3)
        btn_設定.Location = New Point(Me.Width - 71, 45)
        btn_非表示.Location = New Point(Me.Width - 71, 87)

        btn_コピー元.Location = New Point(Me.Width - 153, 25)
        btn_コピー先.Location = New Point(Me.Width - 153, 67)
        btn_リスト登録.Location = New Point(Me.Width - 230, 87)
        btn_cls.Location = New Point(Me.Width - 168, 87)
        lbl_リスト件数.Location = New Point(Me.Width - 255, 92)
        Label3.Location = New Point(Me.Width - 294, 92)

        '2008/10/16 追加
        lst_コピー先.Location = New Point((Me.Width / 2) - 1, 109)

        ' Keeps the progress bar on the bottom edge and across the full width, less 14 pixels for
        ' the borders.
        pbar_進捗.Location = New Point(3, Me.Height - 53)
        pbar_進捗.Width = Me.Width - 14
        txt_コピー元.Width = Me.Width - 320
        txt_コピー先.Width = Me.Width - 320

        ' Me.Width / 2 is a floating division that is rounded when assigned to an Integer
        ' property; width 700 gives two lists 340 wide, with the destination list starting at x
        ' 349, and height 400 gives lists 232 high.
        lst_コピー元.Width = (Me.Width / 2) - 10
        lst_コピー先.Width = (Me.Width / 2) - 10
        lst_コピー元.Height = Me.Height - 168
        lst_コピー先.Height = Me.Height - 168

    End Sub

    '自動TAB BEGIN
    Private Sub frm_Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Turns Enter into a Tab key press so focus moves to the next control. The loop follows
        ' ActiveControl into nested SplitContainers until it reaches the real control, and a
        ' DataGridView keeps its own Enter handling.
        Dim ctrlType As String
        Dim ctrl As Object
        'Enterキーが押されたときは、フォーカスを次のコントロールへ移す
        If e.KeyChar = Chr(Keys.Enter) Then

            ctrl = Me.ActiveControl    '現在入力のあるコントロールのデータ型を調べる
            Do                           'データグリッドビュー上の場合を除く
                If ctrl Is Nothing Then Exit Do
                ctrlType = ctrl.GetType.Name
                If ctrlType = "SplitContainer" Then
                    ctrl = ctrl.ActiveControl
                Else
                    'データグリッドビューの場合はタブしない
                    If ctrlType = "DataGridView" Then Exit Do
                    System.Windows.Forms.SendKeys.Send("{Tab}") 'タブする
                    e.Handled = True   '入力を無効にする
                    Exit Do
                End If
            Loop
        End If
    End Sub
    '自動TAB END

    Private Sub frm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window by the title bar or the keyboard is refused unless an exit path set
        ' w_noClose; only an allowed close writes the end-of-run log line.
        Dim w_Chk As Boolean
        If w_noClose = False Then
            e.Cancel = True
        Else
            w_Chk = p_LogOut("処理終了", "ファイルコピー -------------------------")
        End If
    End Sub
#End Region

#Region "ボタン関連処理 Button"
    'ファイル・フォルダ選択 (OpenFileDialog)
    Private Sub btn_コピー元_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_コピー元.Click
        ' The dialog returns only existing files, so a folder source must be typed or dropped into
        ' the box; cancelling the dialog clears the box.
        Dim rtn As DialogResult

        With OpenFileDialog1
            .Title = "コピー元のファイルを選択"
            .FileName = ""
            .CheckFileExists = True
            '2008/10/16
            .Filter = "すべてのファイル(*.*)|*.*"
            .InitialDirectory = "C:\"
            .RestoreDirectory = True
        End With

        rtn = OpenFileDialog1.ShowDialog()
        If rtn = DialogResult.OK Then
            txt_コピー元.Text = OpenFileDialog1.FileName
        Else
            txt_コピー元.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same dialog setup as the source button; folder destinations again have to be typed or
    ''' dropped.
    ''' </summary>
    Private Sub btn_コピー先_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_コピー先.Click
        Dim rtn As DialogResult

        With OpenFileDialog1
            .Title = "コピー先のファイルを選択"
            .FileName = ""
            .CheckFileExists = True
            '2008/10/16
            .Filter = "すべてのファイル(*.*)|*.*"
            .InitialDirectory = "C:\"
            .RestoreDirectory = True
        End With

        rtn = OpenFileDialog1.ShowDialog()
        If rtn = DialogResult.OK Then
            txt_コピー先.Text = OpenFileDialog1.FileName
        Else
            txt_コピー先.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' p_リスト登録 shows its own messages and sets the focus, so its return code is not used here.
    ''' </summary>
    Private Sub btn_リスト登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_リスト登録.Click
        Dim w_rtn As Integer

        w_rtn = p_リスト登録()
    End Sub

    ''' <summary>
    ''' Clears both lists and the count and resets the edit state so exiting does not offer to save;
    ''' the saved list file stays as it is.
    ''' </summary>
    Private Sub btn_cls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cls.Click
        lbl_リスト件数.Text = "000"
        lbl_リスト件数.ForeColor = Color.Red
        lst_コピー元.Items.Clear()
        lst_コピー先.Items.Clear()
        w_変更_flg = False
        w_リスト変更_idx = -1
    End Sub

    ''' <summary>
    ''' Registers a filled-in pair before running, and a nonzero return from p_リスト登録 (a check
    ''' failed) stops here. With only one box filled, both boxes are cleared and the run uses the
    ''' list as it stands. A failed run shows an error and ends the program; a good run reports
    ''' completion and resets the progress bar.
    ''' </summary>
    Private Sub btn_実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_実行.Click
        Dim w_rtn As Integer
        Dim w_msg As DialogResult

        If txt_コピー元.TextLength <> 0 Or txt_コピー先.TextLength <> 0 Then
            If txt_コピー元.TextLength > 0 And txt_コピー先.TextLength > 0 Then
                w_rtn = p_リスト登録()
                If w_rtn Then
                    Exit Sub
                End If
            Else
                txt_コピー元.Text = ""
                txt_コピー先.Text = ""
            End If
        End If

        If lst_コピー元.Items.Count <= 0 Then
            w_msg = p_msgbox(1, "コピー情報が登録されていません。")
            txt_コピー元.Focus()
            Exit Sub
        End If

        If p_Copy_exe() = False Then
            w_msg = p_msgbox(2, "コピー処理でエラーが発生しました。" & _
                                        "ログファイルを確認して下さい。")
            w_noClose = True
            Application.Exit()
            Exit Sub
        End If

        w_msg = p_msgbox(0, "コピー処理が終了しました。")
        pbar_進捗.Value = 0

    End Sub

    ''' <summary>
    ''' Offers to save unsaved rows, then asks for confirmation before ending the program.
    ''' </summary>
    Private Sub btn_終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_終了.Click
        Dim w_msg As DialogResult

        If w_変更_flg Then
            If lst_コピー元.Items.Count >= 1 Then
                w_msg = p_msgbox(3, "コピー情報が保存されていません。保存しますか？")
                If w_msg = DialogResult.Yes Then
                    Call p_write_main()
                End If
            End If
        End If

        w_msg = p_msgbox(3, "終了しますか？")
        If w_msg = DialogResult.Yes Then
            w_noClose = True
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Saving needs at least one row and a Yes answer; p_write_main writes to the file named by
    ''' w_タイトル名.
    ''' </summary>
    Private Sub btn_保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_保存.Click
        Dim w_msg As DialogResult

        If lst_コピー元.Items.Count >= 1 Then
            w_msg = p_msgbox(3, "表示されている内容で保存しますか？")
            If w_msg = DialogResult.Yes Then
                Call p_write_main()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frm_Sub as a modal dialog and disposes it after it closes.
    ''' </summary>
    Private Sub btn_設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_設定.Click
        frm_Sub.ShowDialog()
        frm_Sub.Dispose()
    End Sub

    ''' <summary>
    ''' Restores the height saved by btn_非表示; with the flag set again, Resize once more enforces the
    ''' taller minimum.
    ''' </summary>
    Private Sub btn_表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_表示.Click
        btn_表示.Enabled = False
        btn_非表示.Enabled = True
        w_リスト表示_flg = True
        Me.Height = w_現在_Height

        lst_コピー元.Visible = True
        lst_コピー先.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the current height before shrinking to w_min_Height; clearing the flag first stops
    ''' Resize from pushing the height back up to w_Height.
    ''' </summary>
    Private Sub btn_非表示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_非表示.Click
        btn_表示.Enabled = True
        btn_非表示.Enabled = False
        w_リスト表示_flg = False
        w_現在_Height = Me.Height
        Me.Height = w_min_Height

        lst_コピー元.Visible = False
        lst_コピー先.Visible = False
    End Sub
#End Region

#Region "テキストボックス関連処理 Textbox"
    'ドラッグ＆ドロップでテキスト設定
    Private Sub txt_コピー元_DragDrop(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_コピー元.DragDrop

        ' Only the first dropped path is used; a FileDrop also carries folder paths, so a folder
        ' can be dropped here.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim s As Object
            Dim fileName As String()

            s = e.Data.GetData(DataFormats.FileDrop)
            fileName = CType(s, String())

            txt_コピー元.Text = fileName(0)
        End If

    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect; other data keeps the incoming effect, and the drop is
    ''' normally refused.
    ''' </summary>
    Private Sub txt_コピー元_DragEnter(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_コピー元.DragEnter

        'ドラッグされているデータがファイルか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイルならドロップ効果をCopyにする
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    ''' <summary>
    ''' Selecting the whole path on focus lets typed or pasted text replace it.
    ''' </summary>
    Private Sub txt_コピー元_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_コピー元.Enter
        txt_コピー元.SelectAll()
    End Sub

    Private Sub txt_コピー先_DragDrop(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_コピー先.DragDrop

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim s As Object
            Dim fileName As String()

            s = e.Data.GetData(DataFormats.FileDrop)
            fileName = CType(s, String())

            txt_コピー先.Text = fileName(0)
        End If

    End Sub

    Private Sub txt_コピー先_DragEnter(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_コピー先.DragEnter

        'ドラッグされているデータがファイルか調べる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ファイルならドロップ効果をCopyにする
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    Private Sub txt_コピー先_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_コピー先.Enter
        txt_コピー先.SelectAll()
    End Sub

#End Region

#Region "コンボボックス関連処理 ComboBox"
    ''' <summary>
    ''' An empty argument makes cmb_タイトル_選択 load the item that is now selected.
    ''' </summary>
    Private Sub cmb_タイトル_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_タイトル.SelectedIndexChanged
        If cmb_タイトル_選択("") = False Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' An empty title becomes w_一時; a typed title that matches no file becomes w_タイトル名, so the next
    ''' save creates a new list file under that name.
    ''' </summary>
    Private Sub cmb_タイトル_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmb_タイトル.Validating
        If cmb_タイトル.Text.Length <= 0 Then
            cmb_タイトル.Text = w_一時
            w_タイトル名 = w_一時
        Else
            w_タイトル名 = cmb_タイトル.Text
        End If
    End Sub
#End Region

#Region "リスト処理 ListBox"
    '2008/10/21
    Private Sub lst_コピー元_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_コピー元.SelectedIndexChanged
        ' Keeps both lists on the same row so a selection always stands for one pair; setting the
        ' other list's index raises its handler, which sets this index to the value it already
        ' has, so the mirroring stops there.
        If w_リスト削除_flg = False Then
            lst_コピー先.SelectedIndex = lst_コピー元.SelectedIndex
        End If

    End Sub
    '2008/10/16
    Private Sub lst_コピー先_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_コピー先.SelectedIndexChanged
        If w_リスト削除_flg = False Then
            lst_コピー元.SelectedIndex = lst_コピー先.SelectedIndex
        End If
    End Sub
#End Region

#Region "リストのコンテキストメニュー処理 contextmenu"
    ''' <summary>
    ''' Clears the inputs so a new pair can be typed.
    ''' </summary>
    Private Sub 新規Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新規Menu.Click
        txt_コピー元.Text = ""
        txt_コピー先.Text = ""
        txt_コピー元.Focus()
    End Sub

    ''' <summary>
    ''' Removes the selected pair from both lists. The flag matters: without it, removing the source
    ''' row would change the source selection, the handler would copy that to the destination list,
    ''' and the second RemoveAt would remove the wrong row. Example of the index shift: editing row
    ''' 3 and deleting row 1 leaves the edit on row 2.
    ''' </summary>
    Private Sub 削除Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除Menu.Click
        With lst_コピー元
            If .SelectedIndex <> -1 Then
                w_リスト削除_flg = True
                w_変更_flg = True
                ' The row chosen by 変更Menu moves up when a row above it goes; deleting that row
                ' itself ends the change.
                If w_リスト変更_idx = .SelectedIndex Then
                    w_リスト変更_idx = -1
                    btn_リスト登録.Text = "リスト登録"
                ElseIf w_リスト変更_idx > .SelectedIndex Then
                    w_リスト変更_idx -= 1
                End If

                lst_コピー元.Items.RemoveAt(lst_コピー元.SelectedIndex)
                lst_コピー先.Items.RemoveAt(lst_コピー先.SelectedIndex)

                ' The count shows three digits, for example 7 rows show as "007", and turns red
                ' when the list is empty.
                lbl_リスト件数.Text = lst_コピー元.Items.Count.ToString("000")
                If lst_コピー元.Items.Count <= 0 Then
                    lbl_リスト件数.ForeColor = Color.Red
                Else
                    lbl_リスト件数.ForeColor = Color.Black
                End If

                w_リスト削除_flg = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' Loads the selected pair into the text boxes and switches p_リスト登録 to overwrite this row; the
    ''' button caption shows the mode.
    ''' </summary>
    Private Sub 変更Menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 変更Menu.Click
        With lst_コピー元
            If .SelectedIndex <> -1 Then
                txt_コピー元.Text = lst_コピー元.SelectedItem
                txt_コピー先.Text = lst_コピー先.SelectedItem

                btn_リスト登録.Text = "リスト変更"
                w_リスト変更_idx = lst_コピー元.SelectedIndex

            End If
        End With

    End Sub
#End Region

#Region "NotifyIcon Menu処理"
    ''' <summary>
    ''' Tray menu exit, used mainly while the window is hidden; it asks first and sets w_noClose.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Dim w_msg As DialogResult

        w_msg = p_msgbox(3, "終了しますか？")
        If w_msg = DialogResult.Yes Then
            w_noClose = True
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Brings the hidden window back from the tray and adds it to the taskbar again.
    ''' </summary>
    Private Sub 画面表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画面表示ToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        'タスクバーに表示する
        Me.Show()
    End Sub
#End Region

#Region "設定情報書き込み処理 p_write_main"
    ''' <summary>
    ''' A failed save is logged, reported and ends the program; a good save clears w_変更_flg so exit
    ''' and title switches no longer offer to save.
    ''' </summary>
    Public Sub p_write_main()
        Dim rtn As Boolean
        Dim w_msg As DialogResult
        Dim w_LogText As Boolean

        rtn = p_dat_write()
        If Not rtn Then
            w_LogText = p_LogOut("*Error S", "保存処理でエラー発生。コピー情報ﾌｧｲﾙを確認して下さい。")
            w_msg = p_msgbox(2, "保存処理でエラーが発生しました。" & _
                                        "コピー情報ﾌｧｲﾙを確認して下さい。")
            w_noClose = True
            Application.Exit()
            Exit Sub
        End If

        w_msg = p_msgbox(0, "保存処理が終了しました。")
        w_変更_flg = False

    End Sub

    ''' <summary>
    ''' Builds the whole file text first and writes it in one call, one "source⇒destination" line
    ''' per row with CRLF endings, in the system default ANSI encoding that cmb_タイトル_選択 reads back.
    ''' For example title "daily" writes w_FolderName &amp; "daily.DAT". Any exception gives False.
    ''' </summary>
    Public Function p_dat_write() As Boolean
        Dim osw As StreamWriter
        Dim w_fName As String
        Dim w_chk As Boolean
        Dim w_cnt As Integer
        Dim w_text As String

        Try
            w_chk = False
            p_dat_write = False

            w_fName = w_FolderName & w_タイトル名 & w_DAT
            ' False overwrites the whole list file, so removed rows do not linger.
            osw = New StreamWriter(w_fName, False, System.Text.Encoding.Default)
            '上書き(False)  追加書込み(True)
            w_chk = True

            w_text = ""
            For w_cnt = 0 To lst_コピー元.Items.Count - 1
                w_text &= lst_コピー元.Items(w_cnt) & "⇒" & lst_コピー先.Items(w_cnt) & vbCrLf
            Next

            osw.Write(w_text)
            '書き込み
            osw.Close()
            '閉じる
            p_dat_write = True

        Catch gomi As Exception
        End Try

    End Function
#End Region

#Region "コピー作業 p_Copy_exe , p_リスト登録"
    ''' <summary>
    ''' Works in two passes over the list: the first pass marks rows whose source or destination
    ''' path no longer exists and counts files for the progress bar, and the second pass processes
    ''' only the rows that were not marked. The result is True only when w_error_cnt is still 0 at
    ''' the end.
    ''' </summary>
    Public Function p_Copy_exe() As Boolean

        p_Copy_exe = False

        Dim w_msg As DialogResult
        Dim w_rtn As Boolean
        Dim w_File_err As Boolean = False

        Dim w_dir_chk As Integer
        Dim w_err_chk As Integer

        Dim w_DirInfo As System.IO.DirectoryInfo

        Dim w_file_cnt As Long = 0
        w_error_cnt = 0
        Dim w_コピー元_err_cnt As Long = 0
        Dim w_コピー先_err_cnt As Long = 0
        Dim w_コピー元dir_err_msg As String = ""
        Dim w_コピー先dir_err_msg As String = ""

        Dim w_err_text As String
        Dim w_Work As Integer
        ' One skip flag per row, for example indices 0 to 2 for three rows; a flag of 1 means the
        ' second pass leaves that row out.
        Dim w_err_Work(lst_コピー元.Items.Count - 1) As Integer

        Dim w_back_text As String
        Dim w_forword_text As String
        Dim w_表示_text As String
        Dim w_back_chk As System.DateTime
        Dim w_forword_chk As System.DateTime
        Dim w_照査カウント As Integer

        ' An error in the checking pass aborts the whole run with False and logs "*Error 1A".
        On Error GoTo ErrorTrapL
        ' The logged list path is the list file in the program folder.
        w_rtn = p_LogOut("Copy情報", w_FolderName & w_タイトル名 & w_DAT)

        '2008/10/23
        w_err_text = ""

        For w_Work = 0 To lst_コピー元.Items.Count - 1
            w_err_Work(w_Work) = 0

            ' A file row adds one to the count, and a folder row adds every file under it through
            ' GetDirFileCount; a path that is neither is flagged and added to the error text, with
            ' " / " between entries.
            w_err_chk = p_dir_Check(lst_コピー元.Items(w_Work))
            If w_err_chk = 0 Then
                w_file_cnt += 1
            ElseIf w_err_chk = 1 Then
                w_DirInfo = New System.IO.DirectoryInfo(lst_コピー元.Items(w_Work))
                w_file_cnt = w_file_cnt + GetDirFileCount(w_DirInfo)
            Else
                w_err_Work(w_Work) = 1

                w_コピー元_err_cnt += 1
                w_err_text = w_err_text & lst_コピー元.Items(w_Work) & " / "
            End If
        Next

        If w_コピー元_err_cnt <> 0 Then
            w_rtn = p_LogOut("*Error 0", w_err_text & "コピー元で利用不可のドライブ指定")
        End If
        w_err_text = ""

        ' Destinations are checked by the same index, so a missing destination also marks its row
        ' skipped even when the source is valid.
        For w_Work = 0 To lst_コピー先.Items.Count - 1
            w_err_chk = p_dir_Check(lst_コピー先.Items(w_Work))
            If w_err_chk <> 0 And w_err_chk <> 1 Then
                w_err_Work(w_Work) = 1

                w_コピー先_err_cnt += 1
                w_err_text = w_err_text & lst_コピー先.Items(w_Work) & " / "
            End If
        Next

        If w_コピー先_err_cnt <> 0 Then
            w_rtn = p_LogOut("*Error 3", w_err_text & "コピー先で利用不可のドライブ指定")
        End If

        '自動実行ではない場合
        If w_command.Length = 0 Then
            ' The progress maximum is the counted total, for example one file row plus a folder
            ' with 4 files gives 5; each processed file then adds 1.
            pbar_進捗.Minimum = 0
            pbar_進捗.Maximum = w_file_cnt
            pbar_進捗.Value = 0

            If w_コピー元_err_cnt <> 0 Then
                w_コピー元dir_err_msg = "コピー元/"
            End If
            If w_コピー先_err_cnt <> 0 Then
                w_コピー先dir_err_msg = "コピー先"
            End If

            ' Interactively the user can go on without the invalid rows; an automatic run stops at
            ' once with False.
            If w_コピー元_err_cnt <> 0 Or w_コピー先_err_cnt <> 0 Then
                w_msg = p_msgbox(3, w_コピー元dir_err_msg & _
                                            w_コピー先dir_err_msg & _
                                            " 利用できない指定がありました。処理を続行しますか？")
                If w_msg <> DialogResult.Yes Then
                    p_Copy_exe = False
                    '2008/10/16
                    Exit Function
                End If
            End If
        Else
            If w_コピー元_err_cnt <> 0 Or w_コピー先_err_cnt <> 0 Then
                p_Copy_exe = False
                '2008/10/16
                Exit Function
            End If
        End If

        w_forword_text = ""
        w_back_text = ""
        w_照査カウント = 0

        ' From here a failing statement logs "*Error 1", adds to w_error_cnt, sets w_File_err and
        ' resumes at the next statement, so the w_File_err checks below skip the success log, or
        ' the move, that belongs to the failed call.
        On Error GoTo ErrorTrapL2

        For w_Work = 0 To lst_コピー元.Items.Count - 1
            If w_err_Work(w_Work) = 0 Then
                ' Both times are reset for each row, so values from an earlier row never take part
                ' in the comparison.
                w_back_chk = Now
                w_forword_chk = Now

                w_Folder = ""

                '2008/10/31 コピー元：ファイル指定
                w_dir_chk = p_dir_Check(lst_コピー元.Items(w_Work))
                ' A file source gives its last-write time and its name after the last backslash;
                ' for example "C:\data\a.txt" starts at position 9 and yields "a.txt", since Mid
                ' stops at the end of the string.
                If w_dir_chk = 0 Then
                    w_back_chk = IO.File.GetLastWriteTime(lst_コピー元.Items(w_Work))
                    w_back_text = Mid(lst_コピー元.Items(w_Work), p_file_Get(lst_コピー元.Items(w_Work)), lst_コピー元.Items(w_Work).ToString.Length - w_照査カウント)
                    w_表示_text = w_back_text
                    ' The log column is 20 Shift_JIS bytes wide: a short name is padded then cut
                    ' to 20, for example "report.txt" plus 10 spaces, and a long name is cut to 18
                    ' bytes plus "..".
                    If w_表示_text.Length < 20 Then
                        w_表示_text &= Space(20)
                    Else
                        w_表示_text = fStrCut(w_表示_text, 18) & ".."
                    End If
                    w_表示_text = fStrCut(w_表示_text, 20)

                    '2008/10/31
                    w_dir_chk = p_dir_Check(lst_コピー先.Items(w_Work))
                    If w_dir_chk = 0 Then
                        '2008/10/31 コピー先：ファイル指定
                        w_forword_text = lst_コピー先.Items(w_Work)
                        w_forword_chk = IO.File.GetLastWriteTime(w_forword_text)
                    End If
                    If w_dir_chk = 1 Then
                        '2008/10/31 コピー先：フォルダ指定
                        w_forword_text = lst_コピー先.Items(w_Work) & "\" & w_back_text
                        ' A file of the same name in that folder is compared and replaced as a file
                        ' destination.
                        If p_dir_Check(w_forword_text) = 0 Then
                            w_dir_chk = 0
                            w_forword_chk = IO.File.GetLastWriteTime(w_forword_text)
                        End If
                    End If
                    If w_dir_chk = -1 Then
                        w_forword_text = lst_コピー先.Items(w_Work)
                    End If

                    ' In copy mode a destination whose time is equal or newer is skipped and
                    ' logged as "<Purge >". The yyyyMMddHHmmss strings compare in time order, so
                    ' times equal to the second count as up to date. Otherwise the file is copied
                    ' with overwrite.
                    If w_ini_kbn = 0 Then
                        If w_dir_chk = 0 AndAlso w_forword_chk.ToString("yyyyMMddHHmmss") >= w_back_chk.ToString("yyyyMMddHHmmss") Then
                            w_rtn = p_LogOut("<Purge >", w_表示_text & "ｺﾋﾟｰ元:" & _
                                             w_back_chk.ToString("yyyy/MM/dd HH:mm:ss") & " / " & _
                                             "ｺﾋﾟｰ先:" & w_forword_chk.ToString("yyyy/MM/dd HH:mm:ss"))
                        Else
                            System.IO.File.Copy(lst_コピー元.Items(w_Work), w_forword_text, True)

                            If w_File_err Then
                                w_File_err = False
                                '何も処理しない
                            Else
                                w_rtn = p_LogOut("<Copy 1>", lst_コピー元.Items(w_Work) & " ⇒ " & w_forword_text)
                            End If
                        End If
                    ElseIf w_dir_chk = 0 Then
                        ' In move mode an existing destination that is older is deleted before the
                        ' source is moved, since File.Move fails when the target exists; a failed
                        ' delete sets w_File_err, and then the move is not attempted.
                        If w_forword_chk.ToString("yyyyMMddHHmmss") >= w_back_chk.ToString("yyyyMMddHHmmss") Then
                            w_rtn = p_LogOut("<Purge >", w_表示_text & " ｺﾋﾟｰ元:" & _
                                             w_back_chk.ToString("yyyy/MM/dd HH:mm:ss") & " / " & _
                                             "ｺﾋﾟｰ先:" & w_forword_chk.ToString("yyyy/MM/dd HH:mm:ss"))
                        Else
                            System.IO.File.Delete(w_forword_text)
                            'ｺﾋﾟｰ先を削除する
                            If w_File_err Then
                                w_File_err = False
                                '何も処理しない
                            Else
                                w_rtn = p_LogOut("<Delete>", w_forword_text)
                                System.IO.File.Move(lst_コピー元.Items(w_Work), w_forword_text)
                                w_rtn = p_LogOut("<Move  >", lst_コピー元.Items(w_Work) & " ⇒ " & w_forword_text)
                            End If
                        End If
                    Else
                        ' Here no file of that name is at the destination, so there is nothing to
                        ' delete before the move.
                        System.IO.File.Move(lst_コピー元.Items(w_Work), w_forword_text)
                        '常に移動 2010-10-06 MOVE
                        If w_File_err Then
                            w_File_err = False
                            '何も処理しない
                        Else
                            w_rtn = p_LogOut("<Move  >", lst_コピー元.Items(w_Work) & " ⇒ " & w_forword_text)
                        End If
                    End If

                    ' Progress is shown only when the window is in use, one step per file row.
                    If w_command.Length = 0 Then
                        pbar_進捗.Value += 1
                    End If
                ElseIf w_dir_chk = 1 Then
                    ' w_Folder must hold the row's root before GetAllFiles runs, because each
                    ' recursion level strips it to find the relative branch.
                    w_Folder = lst_コピー元.Items(w_Work)
                    '2012/01/04
                    GetAllFiles(lst_コピー元.Items(w_Work), lst_コピー先.Items(w_Work))
                Else
                    ' Reached when the source is neither file nor folder by the time the second
                    ' pass reaches it.
                    w_rtn = p_LogOut("*Error 0", lst_コピー元.Items(w_Work) & "から" & lst_コピー先.Items(w_Work) & "のコピーでエラー発生")
                End If
            End If

        Next

        ' Only errors counted by ErrorTrapL2, or by GetAllFiles for a folder row, make the result
        ' False.
        If w_error_cnt = 0 Then
            p_Copy_exe = True
        Else
            p_Copy_exe = False
            '2008/10/16
        End If
        Exit Function

' Ends the run with False and logs the error text after an error in the checking pass.
ErrorTrapL:
        p_Copy_exe = False
        w_rtn = p_LogOut("*Error 1A", Err.Description)
        Exit Function
ErrorTrapL2:
        w_rtn = p_LogOut("*Error 1", Err.Description)
        Err.Clear()
        w_File_err = True
        w_error_cnt += 1
        Resume Next
    End Function

    ''' <summary>
    ''' Checks the typed pair and then adds it or overwrites the row being edited. Returns 0 on
    ''' success, 1 when the source should get the focus, 2 when only the destination is at fault;
    ''' for example a valid source with a missing destination gives 2. w_変更_flg is set even when the
    ''' check fails.
    ''' </summary>
    Public Function p_リスト登録() As Integer
        Dim w_msg As DialogResult

        Dim w_rtn As Integer = 0
        Dim w_chk1 As Integer
        Dim w_chk2 As Integer

        w_変更_flg = True

        w_chk1 = p_dir_Check(txt_コピー元.Text)
        w_chk2 = p_dir_Check(txt_コピー先.Text)

        ' Both missing gives one combined message; otherwise each missing side gets its own
        ' message, and a source fault (1) keeps priority over a destination fault (2).
        If w_chk1 = -1 And w_chk2 = -1 Then
            w_msg = p_msgbox(2, "コピー元/先：ファイルまたはフォルダが存在していません。")
            w_rtn = 1
        Else
            If w_chk1 = -1 Then
                w_msg = p_msgbox(2, "コピー元：ファイルまたはフォルダが存在していません。")
                w_rtn = 1
            End If
            If w_chk2 = -1 Then
                w_msg = p_msgbox(2, "コピー先：ファイルまたはフォルダが存在していません。")
                If w_rtn = 0 Then
                    w_rtn = 2
                End If
            End If
        End If

        ' A folder source needs a folder destination; file to file, file to folder and folder to
        ' folder are accepted.
        If w_rtn = 0 And w_chk1 = 1 And w_chk2 = 0 Then
            w_msg = p_msgbox(2, "フォルダ指定⇒ファイル指定はコピー不可です。")
            w_rtn = 1
        End If

        If w_rtn <> 0 Then
            If w_rtn = 1 Then
                txt_コピー元.Focus()
            End If
            If w_rtn = 2 Then
                txt_コピー先.Focus()
            End If
            p_リスト登録 = w_rtn
            Exit Function
        End If

        ' In edit mode the row is replaced in place and the mode returns to adding, so the next
        ' registration appends.
        If w_リスト変更_idx <> -1 Then
            lst_コピー元.Items(w_リスト変更_idx) = txt_コピー元.Text
            lst_コピー先.Items(w_リスト変更_idx) = txt_コピー先.Text
            btn_リスト登録.Text = "リスト登録"
            w_リスト変更_idx = -1

        Else
            lst_コピー元.Items.Add(txt_コピー元.Text)
            lst_コピー先.Items.Add(txt_コピー先.Text)

        End If
        ' The inputs clear only after a successful registration, and the count turns black because
        ' the list now has at least one row.
        txt_コピー元.Text = ""
        txt_コピー先.Text = ""

        lbl_リスト件数.Text = lst_コピー元.Items.Count.ToString("000")
        lbl_リスト件数.ForeColor = Color.Black

        p_リスト登録 = w_rtn
    End Function

    ''' <summary>
    ''' Returns the 1-based position just after the last backslash, or 1 when there is none; for
    ''' example "C:\x\y.txt" has its last backslash at 5 and returns 6, where the file name starts
    ''' for Mid.
    ''' </summary>
    Public Function p_file_Get(ByVal w_text As String) As Integer
        Dim w_cnt As Integer
        Dim w_point As Integer
        Dim w_next As Long

        w_point = 0
        For w_cnt = 1 To Len(w_text)
            If Mid(w_text, w_cnt, 1) = "\" Then
                w_point = w_cnt
            End If
        Next

        w_next = w_point + 1
        p_file_Get = w_next
    End Function

    ''' <summary>
    ''' Returns 0 for an existing file, 1 for an existing folder, -1 for an empty string or a path
    ''' that does not exist; the callers branch on these three codes.
    ''' </summary>
    Public Function p_dir_Check(ByVal w_text As String) As Integer
        p_dir_Check = -1

        If w_text.Length > 0 Then
            If System.IO.File.Exists(w_text) Then
                p_dir_Check = 0
            Else
                If System.IO.Directory.Exists(w_text) Then
                    p_dir_Check = 1
                End If
            End If
        End If

    End Function
#End Region

#Region "タイトル選択処理 e_cmb_タイトル"
    ''' <summary>
    ''' Loads the selected list file into both lists after offering to save unsaved rows under the
    ''' old w_タイトル名, before that name changes. A non-empty w_item is a file name; its last four
    ''' characters are removed to find the matching entry, and setting SelectedIndex raises
    ''' SelectedIndexChanged, which runs this function again with an empty argument.
    ''' </summary>
    Private Function cmb_タイトル_選択(ByVal w_item As String) As Boolean
        Dim sr As StreamReader = Nothing
        Dim w_cnt As Integer = -1
        Dim w_dat_name As String
        Dim w_rtn As DialogResult

        Dim w_array() As String

        Try
            If lst_コピー元.Items.Count >= 1 Then
                If w_変更_flg Then
                    w_rtn = p_msgbox(3, "コピー情報が保存されていません。保存しますか？:" & w_タイトル名)
                    If w_rtn = DialogResult.Yes Then
                        Call p_write_main()
                        w_変更_flg = False
                    End If
                End If
            End If

            cmb_タイトル_選択 = False

            If w_item.Length > 0 Then
                ' For example "daily.DAT" loses ".DAT" and is searched as "daily"; a start index
                ' of -1 makes FindStringExact search from the first item.
                w_dat_name = w_item.Substring(w_item.Length - 4, 4)
                w_cnt = cmb_タイトル.FindStringExact(w_item.Replace(w_dat_name, ""), w_cnt)
                If w_cnt <> -1 Then
                    cmb_タイトル.SelectedIndex = w_cnt
                End If
            End If

            ' Nothing is loaded unless an entry is selected, and the result then stays False.
            If cmb_タイトル.SelectedIndex >= 0 Then
                ' Clears the inputs and both lists before reading, so the loaded file replaces the
                ' whole list.
                ReDim w_array(0)

                txt_コピー元.Text = ""
                txt_コピー先.Text = ""
                lst_コピー元.Items.Clear()
                lst_コピー先.Items.Clear()
                ' The list file is opened in the program folder, where p_dat_write saves it.
                sr = New StreamReader(w_FolderName & cmb_タイトル.SelectedItem.ToString & w_DAT, System.Text.Encoding.Default)
                While sr.Peek() <> -1
                    '文字の最後まで繰り返す
                    w_array = sr.ReadLine().Split("⇒"c)
                    ' The destination is added first: a line without "⇒" throws before either
                    ' list gets a row, so the two lists stay paired.
                    lst_コピー先.Items.Add(w_array(1))
                    lst_コピー元.Items.Add(w_array(0))
                End While
                sr.Close()
                '閉じる
                w_変更_flg = False

                ' The loaded title becomes the save target, and w_変更_flg was cleared so the loaded
                ' rows count as saved.
                w_タイトル名 = cmb_タイトル.SelectedItem

                cmb_タイトル_選択 = True
            End If

        Catch gomi As Exception
            ' Any failure, such as a missing file or a line without "⇒", closes the reader and
            ' returns False, and rows read before the failure stay in the lists.
            If sr IsNot Nothing Then sr.Close()
            cmb_タイトル_選択 = False
        End Try

    End Function
#End Region

#Region "相手方の配下フォルダ以下を所得 GetAllFiles"
    ''' <summary>
    ''' Counts the files in a folder and in all of its subfolders by recursion; for example 2 files
    ''' plus a subfolder holding 3 gives 5.
    ''' </summary>
    Public Function GetDirFileCount(ByVal d As System.IO.DirectoryInfo) As Long
        Dim subd As System.IO.DirectoryInfo
        Dim ary As System.IO.FileInfo()
        Dim cnt As Long = 0

        ary = d.GetFiles()
        cnt = ary.Length

        Dim dirs As System.IO.DirectoryInfo() = d.GetDirectories()
        For Each subd In dirs
            cnt = cnt + GetDirFileCount(subd)
        Next subd
        Return cnt
    End Function

    ''' <summary>
    ''' Copies or moves every file of sourDirectory into the matching branch under w_コピー先, then
    ''' recurses into the subfolders. w_コピー元フォルダ holds the source folder path with a trailing
    ''' backslash.
    ''' </summary>
    Public Sub GetAllFiles(ByVal sourDirectory As String, ByVal w_コピー先 As String)

        Dim w_file As String
        Dim w_Files() As String
        ' This listing is outside the Try, so an exception here reaches the caller's handler, in
        ' p_Copy_exe ErrorTrapL2.
        w_Files = System.IO.Directory.GetFiles(sourDirectory)

        Dim w_コピー元フォルダ As String
        w_コピー元フォルダ = sourDirectory

        Dim w_rtn As Boolean
        Dim w_long As Long
        Dim w_chk As Integer

        Dim w_表示_text As String
        Dim w_forword_text As String
        Dim w_back_chk As System.DateTime
        Dim w_forword_chk As System.DateTime
        Dim w_コピー先枝 As String
        Dim w_作成フォルダ As String
        Dim w_Dirs() As String

        '2012/01/04
        Try
            ' The trailing backslash lets later code append file names directly, and makes the
            ' branch computed below end with a separator.
            If Not w_コピー元フォルダ.EndsWith("\") Then
                w_コピー元フォルダ += "\"
            End If

            w_forword_text = ""
            w_作成フォルダ = ""
            w_コピー先枝 = ""

            For Each w_file In w_Files
                ' A failed file is logged and counted, and the next file follows.
                Try

                '//////////////////////////////////
                'コピー先のレベル作成
                '//////////////////////////////////
                w_chk = p_dir_Check(w_コピー先)
                ' The destination is checked again for each file. A file destination ends the call
                ' with nothing copied; a folder destination gets the branch folder created; a
                ' missing destination is logged and ends the call without adding to w_error_cnt.
                Select Case w_chk
                    Case 0
                        Exit Sub
                    Case 1
                        w_コピー先枝 = w_コピー元フォルダ
                        ' This gives the relative branch. Example: w_Folder "C:\src" and
                        ' w_コピー元フォルダ "C:\src\sub\" give "\sub\", so with w_コピー先 "D:\bak" the
                        ' target becomes "D:\bak\sub\".
                        w_コピー先枝 = w_コピー先枝.Replace(w_Folder, "")
                        w_forword_text = w_コピー先 & w_コピー先枝
                        ' SHCreateDirectoryEx is given the path without its trailing backslash,
                        ' for example "D:\bak\sub\" becomes "D:\bak\sub".
                        If w_forword_text.EndsWith("\") Then
                            w_作成フォルダ = Mid(w_forword_text, 1, w_forword_text.Length - 1)
                        End If
                        ' Creates the branch and any missing parent folders; 0 means it was
                        ' created.
                        w_long = SHCreateDirectoryEx(0, w_作成フォルダ, 0)

                        If w_long <> 0 Then
                            If w_long = 80 Or w_long = 183 Then
                                '何も処理無し
                                '80 :ファイルが既に存在する
                                '183:既存のファイルを作成することはできません
                            Else
                                ' Any other result leaves this folder and its subfolders
                                ' unprocessed, logged and counted as an error.
                                w_rtn = p_LogOut("*Error 3", sourDirectory & "から" & w_作成フォルダ & "のコピーでエラー発生")
                                w_error_cnt += 1
                                Exit Sub
                            End If
                        End If
                    Case Else 'エラー
                        w_rtn = p_LogOut("*Error 3", sourDirectory & "から" & w_コピー先 & "のコピーでエラー発生")
                        Exit Sub
                End Select

                ' w_chk ends up holding the destination file's status, which decides the branch
                ' below; GetLastWriteTime returns a fixed early time for a missing file instead of
                ' throwing, so the destination time matters only when w_chk is 0.
                w_chk = p_dir_Check(w_コピー元フォルダ & System.IO.Path.GetFileName(w_file))
                w_back_chk = IO.File.GetLastWriteTime(w_コピー元フォルダ & System.IO.Path.GetFileName(w_file))
                w_chk = p_dir_Check(w_forword_text & System.IO.Path.GetFileName(w_file))
                w_forword_chk = IO.File.GetLastWriteTime(w_forword_text & System.IO.Path.GetFileName(w_file))

                '2008/10/23 最大20バイトに限定
                w_表示_text = System.IO.Path.GetFileName(w_file)
                If w_表示_text.Length < 20 Then
                    w_表示_text &= Space(20)
                Else
                    w_表示_text = fStrCut(w_表示_text, 18) & ".."
                End If
                w_表示_text = fStrCut(w_表示_text, 20)

                ' Same rules as the file rows in p_Copy_exe: copy mode skips destinations that are
                ' equal or newer and copies over the rest, and move mode deletes an older
                ' destination and then moves the file.
                If w_ini_kbn = 0 Then
                    If w_chk = 0 AndAlso w_forword_chk.ToString("yyyyMMddHHmmss") >= w_back_chk.ToString("yyyyMMddHHmmss") Then
                        w_rtn = p_LogOut("<Purge >", w_表示_text & "ｺﾋﾟｰ元:" & _
                                         w_back_chk.ToString("yyyy/MM/dd HH:mm:ss") & " / " & _
                                         "ｺﾋﾟｰ先:" & w_forword_chk.ToString("yyyy/MM/dd HH:mm:ss"))
                    Else
                        System.IO.File.Copy(w_コピー元フォルダ & System.IO.Path.GetFileName(w_file), w_forword_text & System.IO.Path.GetFileName(w_file), True)
                        w_rtn = p_LogOut("<Copy 2>", w_コピー元フォルダ & System.IO.Path.GetFileName(w_file) & _
                                         " ⇒ " & w_forword_text & System.IO.Path.GetFileName(w_file))
                    End If
                ElseIf w_chk = 0 Then
                    If w_forword_chk.ToString("yyyyMMddHHmmss") >= w_back_chk.ToString("yyyyMMddHHmmss") Then
                        w_rtn = p_LogOut("<Purge >", w_表示_text & "ｺﾋﾟｰ元:" & _
                                         w_back_chk.ToString("yyyy/MM/dd HH:mm:ss") & " / " & _
                                         "ｺﾋﾟｰ先:" & w_forword_chk.ToString("yyyy/MM/dd HH:mm:ss"))
                    Else
                        System.IO.File.Delete(w_forword_text & System.IO.Path.GetFileName(w_file))
                        'コピー先を削除する
                        w_rtn = p_LogOut("<Delete>", w_forword_text & System.IO.Path.GetFileName(w_file))
                        System.IO.File.Move(w_コピー元フォルダ & System.IO.Path.GetFileName(w_file), w_forword_text & System.IO.Path.GetFileName(w_file))
                        w_rtn = p_LogOut("<Move  >", w_コピー元フォルダ & System.IO.Path.GetFileName(w_file) & _
                                         " ⇒ " & w_forword_text & System.IO.Path.GetFileName(w_file))
                    End If
                Else
                    System.IO.File.Move(w_コピー元フォルダ & System.IO.Path.GetFileName(w_file), w_forword_text & System.IO.Path.GetFileName(w_file))
                    '常に移動
                    w_rtn = p_LogOut("<Move  >", w_コピー元フォルダ & System.IO.Path.GetFileName(w_file) & _
                                     " ⇒ " & w_forword_text & System.IO.Path.GetFileName(w_file))
                End If

                ' Each processed file adds one step, matching the count that GetDirFileCount gave
                ' to this folder.
                If w_command.Length = 0 Then
                    pbar_進捗.Value += 1
                End If
                Catch
                    ' A failure on one file is logged and counted, and the loop goes on with the
                    ' next file.
                    w_rtn = p_LogOut("*Error 2", Err.Description)
                    w_error_cnt += 1
                End Try
            Next


            ' Subfolders recurse with the same destination root; the branch taken relative to
            ' w_Folder rebuilds the nesting, so "C:\src\a\b" maps to "D:\bak\a\b\".
            w_Dirs = System.IO.Directory.GetDirectories(sourDirectory)
            Dim w_dir As String
            For Each w_dir In w_Dirs

                'コピー元がフォルダ指定
                GetAllFiles(w_dir, w_コピー先)
            Next w_dir

        Catch gomi As Exception
            ' Failures outside the per-file loop, such as listing subfolders, are logged and
            ' counted here.
            w_rtn = p_LogOut("*Error 2", Err.Description)
            w_error_cnt += 1
        End Try
    End Sub
#End Region

#Region "Iniファイルの読込・書込処理 Ini_Read , Ini_Write"
    ''' <summary>
    ''' Reads the settings file from the current directory, which is not necessarily the program
    ''' folder. Defaults are set first, so a missing file returns False without a message. Comment
    ''' lines give the "New:" value and the user markers, and LOGDIR=, LOG= and KBN= lines give the
    ''' values; a non-numeric LOG or KBN value throws into the Catch.
    ''' </summary>
    Public Function Ini_Read() As Boolean
        Dim w_current As String
        Dim w_ini_name As String = "\SuBackup.ini"
        Dim w_text As String
        Dim w_chk As Integer = -1

        Dim w_msg As DialogResult
        Dim srReader As System.IO.StreamReader

        '初期値を設定
        Try
            Ini_Read = False

            w_current = System.IO.Directory.GetCurrentDirectory

            w_ini_log = 99
            w_ini_logdir = ""
            w_ini_kbn = 99
            w_ini_user = ""
            w_ini_Date = "" '2012/02/15

            If System.IO.File.Exists(w_current & w_ini_name) = False Then
                Exit Function
            End If

            '読込みファイル
            srReader = New System.IO.StreamReader(w_current & w_ini_name, System.Text.Encoding.Default)

            '全てのファイル読み込む
            Do
                'ファイル末まで繰り返し
                '1行読み込む
                w_text = srReader.ReadLine()
                If w_text Is Nothing Then
                    Exit Do
                End If
                If w_text.Length < 1 Then
                    Continue Do
                End If
                If w_text.Substring(0, 1) = ";" Then
                    '先頭が「;」(コメント)
                    If w_text.Length < 2 Then
                        Continue Do
                    End If
                    If w_text.Contains("New:") Then
                        w_chk = w_text.IndexOf("New:")
                        ' Takes the 10 characters after "New:", for example a yyyy/MM/dd value;
                        ' fewer than 10 remaining characters throw and end in the error message.
                        w_ini_Date = w_text.Substring(w_chk + 4, 10)
                    End If

                    ' The marker is decided only by the first two characters of the line; any
                    ' other comment leaves w_ini_user as it is.
                    Select Case w_text.Substring(0, 2)
                        Case ";$" 'Nothing
                            w_ini_user = "Nothing"
                        Case ";*" 'User
                            w_ini_user = "User"
                        Case Else
                            '何も処理しない
                    End Select
                    '2020/01/01
                    'User_登録起動時の処理
                    If w_text.Substring(0, 2) = ";*" Then
                        w_ini_user = "User"
                    End If
                    Continue Do
                End If

                ' "LOGDIR=" needs at least one character after the prefix, and so do "LOG=" and
                ' "KBN="; shorter lines are ignored.
                If w_text.Length >= 8 Then
                    If w_text.Substring(0, 7) = "LOGDIR=" Then
                        '変数に退避
                        w_ini_logdir = w_text.Substring(7, Len(w_text) - 7)
                        Continue Do
                    End If
                End If
                If w_text.Length >= 5 Then
                    If w_text.Substring(0, 4) = "LOG=" Then
                        '変数に退避
                        w_ini_log = CInt(w_text.Substring(4, Len(w_text) - 4))
                        Continue Do
                    End If
                    If w_text.Substring(0, 4) = "KBN=" Then
                        '変数に退避
                        w_ini_kbn = CInt(w_text.Substring(4, Len(w_text) - 4))
                        Continue Do
                    End If
                End If
            Loop

            '閉じる
            srReader.Close()

            '2012/02/15
            If w_ini_log <> 99 Then
                ' Valid settings need LOG and KBN read, a non-empty LOGDIR and a "New:" value;
                ' anything less gives the message and False.
                If w_ini_logdir = "" Then
                Else
                    If w_ini_kbn <> 99 AndAlso w_ini_Date <> "" Then
                        Ini_Read = True
                        Exit Function
                    End If
                End If
            End If

            w_msg = p_msgbox(2, "設定情報に不備がありました。")
            Ini_Read = False
            Exit Function

        Catch gomi As Exception
            w_msg = p_msgbox(2, "設定情報に不備がありました。")
            Ini_Read = False

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the settings file line by line in a temporary file in the current directory,
    ''' writing blank and comment lines back and replacing the LOGDIR, LOG and KBN values with those
    ''' held by frm_Sub; lines matching none of these are not written. The original is then deleted
    ''' and replaced by a copy of the temporary file. Returns False when there is no settings file.
    ''' </summary>
    Public Function Ini_Write() As Boolean
        Dim w_current As String
        Dim w_ini_name As String = "\SuBackup.ini"
        Dim w_work_ini_name As String
        Dim srReader As System.IO.StreamReader
        Dim srWrite As System.IO.StreamWriter
        Dim w_text As String
        Dim w_msg As DialogResult

        '初期値を設定
        Try
            Ini_Write = False
            w_work_ini_name = "\SuBackup.tmp"

            w_current = System.IO.Directory.GetCurrentDirectory

            If System.IO.File.Exists(w_current & w_ini_name) Then

                If System.IO.File.Exists(w_current & w_work_ini_name) = False Then
                    System.IO.File.Copy(w_current & w_ini_name, w_current & w_work_ini_name)
                End If

                '読込みファイル
                srReader = New System.IO.StreamReader(w_current & w_ini_name, System.Text.Encoding.Default)
                '書込みファイル
                srWrite = New System.IO.StreamWriter(w_current & w_work_ini_name, False, System.Text.Encoding.Default)

                '全てのファイル読み込む
                Do
                    'ファイル末まで繰り返し
                    '1行読み込む
                    w_text = srReader.ReadLine()
                    If w_text Is Nothing Then
                        Exit Do
                    End If
                    If w_text.Length < 1 Then
                        srWrite.WriteLine("")
                        Continue Do
                    End If
                    If w_text.Substring(0, 1) = ";" Then
                        '先頭が「;」(コメント)
                        If w_text.Length < 2 Then
                            '2020/01/01
                        Else
                            ' "User" turns ";$" into ";*" and puts today's date in place of the
                            ' stored "New:" date; an empty user turns ";$" into ";*" and then ";*"
                            ' into ";#", so both markers end as ";#"; "Nothing" leaves the line as
                            ' it is.
                            Select Case w_ini_user
                                Case "Nothing"
                                Case "User"
                                    w_text = Replace(w_text, ";$", ";*")
                                    '2012/02/02
                                    w_text = Replace(w_text, "New:" & w_ini_Date, "New:" & Now.ToString("yyyy/MM/dd"))
                                Case Else
                                    w_text = Replace(w_text, ";$", ";*")
                                    w_text = Replace(w_text, ";*", ";#")
                            End Select
                        End If
                        srWrite.WriteLine(w_text)

                        Continue Do
                    End If

                    If w_text.Length >= 8 Then
                        If w_text.Substring(0, 7) = "LOGDIR=" Then
                            srWrite.WriteLine("LOGDIR=" & frm_Sub.sv_ini_logdir)
                            Continue Do
                        End If
                    End If
                    If w_text.Length >= 5 Then
                        If w_text.Substring(0, 4) = "LOG=" Then
                            srWrite.WriteLine("LOG=" & frm_Sub.sv_ini_log)
                            Continue Do
                        End If
                        If w_text.Substring(0, 4) = "KBN=" Then
                            srWrite.WriteLine("KBN=" & frm_Sub.sv_ini_kbn)
                            Continue Do
                        End If
                    End If

                Loop

                '閉じる
                srReader.Close()
                srWrite.Close()
                ' The original is deleted before the copy because File.Copy without overwrite
                ' fails when the target exists; the temporary file stays in place afterwards.
                System.IO.File.Delete(w_current & w_ini_name)
                System.IO.File.Copy(w_current & w_work_ini_name, w_current & w_ini_name)

                Ini_Write = True
            End If

            Exit Function

        Catch gomi As Exception
            w_msg = p_msgbox(2, "保存処理でエラーが発生しました。" & vbCrLf & _
                                "設定情報ファイルを確認して下さい。")
            Ini_Write = False

        End Try

    End Function
#End Region

#Region "ログファイル出力処理 p_LogOut"
    ''' <summary>
    ''' Appends one line "HH:mm:ss [tag] text" in Shift_JIS to w_ini_logdir\yyyyMM\yyyyMMdd.log, for
    ''' example "10:15:30 [&lt;Copy 1&gt;] C:\a.txt ⇒ D:\bak\a.txt". With logging off it returns
    ''' True without writing; a blank tag or text returns False.
    ''' </summary>
    Public Function p_LogOut(ByVal w_String As String, ByVal w_Pgname As String) As Boolean
        Dim w_msg As DialogResult

        Dim enc As System.Text.Encoding = _
       System.Text.Encoding.GetEncoding("shift_jis")

        Try
            p_LogOut = False

            If w_ini_log <> 0 Then
                p_LogOut = True
                Exit Function
            End If

            ' The Trim test also rejects text made only of spaces.
            If w_Pgname = "" Or Len(Trim(w_Pgname)) = 0 Then
                'プログラム名は必須項目です。
                Exit Function
            End If

            If w_String = "" Or Len(Trim(w_String)) = 0 Then
                'メッセージは必須項目です。
                Exit Function
            End If

            Dim w_logdir As String
            Dim w_logfile As String
            Dim sw As StreamWriter

            w_logdir = w_ini_logdir & "\" & DateTime.Now.ToString("yyyyMM")
            If System.IO.Directory.Exists(w_logdir) Then

            Else
                ' CreateDirectory also creates a missing w_ini_logdir, so the first log of a month
                ' works without setup.
                System.IO.Directory.CreateDirectory(w_logdir)
            End If

            w_logfile = w_logdir & "\" & DateTime.Now.ToString("yyyyMMdd") & ".log"
            ' A new daily file starts with a header that explains the tags the copy code writes.
            If System.IO.File.Exists(w_logfile) = False Then

                sw = New StreamWriter( _
                    New FileStream(w_logfile, IO.FileMode.Append), enc)

                sw.WriteLine("################################################################")
                sw.WriteLine("# ログファイル                         :" & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss 作成"))
                sw.WriteLine("# <補足説明>")
                sw.WriteLine("#        Copy 1 :ﾌｧｲﾙ指定 ⇒ﾌｧｲﾙ・ﾌｫﾙﾀﾞ指定のｺﾋﾟｰ処理")
                sw.WriteLine("#        Copy 2 :ﾌｫﾙﾀﾞ指定⇒ﾌｫﾙﾀﾞ指定のｺﾋﾟｰ処理（ｻﾌﾞﾌｫﾙﾀﾞ生成）")
                sw.WriteLine("#        Error 0:ｺﾋﾟｰ元の指定ﾐｽ")
                sw.WriteLine("#        Error 1:ﾌｧｲﾙ指定 ⇒ﾌｧｲﾙ・ﾌｫﾙﾀﾞのｺﾋﾟｰｴﾗｰ")
                sw.WriteLine("#        Error 2:ﾌｫﾙﾀﾞ指定⇒ﾌｫﾙﾀﾞのｺﾋﾟｰｴﾗｰ")
                sw.WriteLine("#        Error 3:ｺﾋﾟｰ先の指定ﾐｽ")
                sw.WriteLine("#        Error S:ｺﾋﾟｰ情報ﾌｧｲﾙ保存ｴﾗｰ")
                sw.WriteLine("# <注意> ﾌｫﾙﾀﾞ指定で該当ﾌｧｲﾙが存在しない場合はﾛｸﾞに表示されません")
                sw.WriteLine("################################################################")
            Else
                sw = New StreamWriter( _
                    New FileStream(w_logfile, IO.FileMode.Append), enc)
            End If

            Dim w_msgArea As String
            w_msgArea = DateTime.Now.ToString("HH:mm:ss ") & _
                        "[" & w_String & "] " & w_Pgname

            sw.WriteLine(w_msgArea)
            sw.Close()
            p_LogOut = True

            Exit Function

        Catch gomi As Exception
            w_msg = p_msgbox(2, "ログファイル出力処理でエラーが発生しました。")
            p_LogOut = False


        End Try

    End Function
#End Region

#Region "文字列バイト数指定"
    ''' <summary>
    ''' Pads or cuts a string to exactly nLen Shift_JIS bytes so log columns line up when full-width
    ''' characters take two bytes. Padding goes to nLen minus the extra bytes in characters; for
    ''' example "あい" is 4 bytes in 2 characters, so nLen 6 pads to 4 characters and 6 bytes.
    ''' </summary>
    Public Function fStrCut(ByVal Mystring As String, ByVal nLen As Integer) As String
        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim sjisBytes As Byte()
        Dim sStr As String
        Dim nCnt As Integer
        '■ＳＪＩＳでのバイト数
        nCnt = sjisEnc.GetByteCount(Mystring)
        ' A non-positive width or an empty string is returned unchanged.
        If nLen < 1 Or Mystring.Length < 1 Then
            fStrCut = Mystring
        ElseIf nCnt <= nLen Then
            fStrCut = Mystring.PadRight(nLen - (nCnt - Mystring.Length), " "c)
        Else
            sjisBytes = sjisEnc.GetBytes(Mystring)
            '■指定されたバイト数以降を切り捨て
            sStr = sjisEnc.GetString(sjisBytes, 0, nLen)
            ' When the cut falls inside a two-byte character, the decoded text ends in a stray
            ' character; this test treats a trailing NUL or "・" as that case, decodes one byte
            ' fewer and adds a space to keep the width.
            If sStr.EndsWith(vbNullChar) Or sStr.EndsWith("・") Then
                fStrCut = sjisEnc.GetString(sjisBytes, 0, nLen - 1) & " "
            Else
                fStrCut = sStr
            End If
        End If
    End Function
#End Region

#Region "MSG表示処理 p_msgbox"
    ''' <summary>
    ''' Picks the title, buttons and icon by code: 0 information, 1 warning, 2 error (all OK only),
    ''' 3 Yes/No, 4 OK/Cancel; any other code shows nothing and returns DialogResult.None.
    ''' </summary>
    Public Function p_msgbox(ByVal w_idx As Integer, ByVal w_msg As String) As System.Windows.Forms.DialogResult
        Select Case w_idx
            Case 0
                p_msgbox = MessageBox.Show(Me, w_msg, "インフォメーション", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case 1
                p_msgbox = MessageBox.Show(Me, w_msg, "警告メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                p_msgbox = MessageBox.Show(Me, w_msg, "エラーメッセージ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 3
                p_msgbox = MessageBox.Show(Me, w_msg, "確認メッセージ", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case 4
                p_msgbox = MessageBox.Show(Me, w_msg, "確認メッセージ", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        End Select
    End Function
#End Region

    ''' <summary>
    ''' Ends the program after an automatic run; w_noClose lets FormClosing accept the exit.
    ''' </summary>
    Private Sub 終了Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了Timer.Tick
        w_noClose = True
        Application.Exit()
    End Sub


End Class
