' A settings dialog for the log output option, the log directory and a second 0/1 option. On load
' it copies frm_Main's current ini values into the controls. On closing it compares the controls
' with those values. If anything differs, it validates the directory and asks whether to save. On
' Yes it copies the values into the shared sv_ini_* fields and calls frm_Main.Ini_Write.
Imports System.ComponentModel

Public Class frm_Sub
    ''' <summary>
    ''' These three shared fields are assigned only when the user agrees to save, just before
    ''' frm_Main.Ini_Write is called.
    ''' </summary>
    Public Shared sv_ini_log As Integer
    Public Shared sv_ini_logdir As String
    Public Shared sv_ini_kbn As Integer
    Private Sub frm_Sub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'iniの設定を反映する
        txt_LOGDIR.Text = frm_Main.w_ini_logdir
        ' A value other than 0 or 1 checks neither button here, leaving the designer defaults.
        If frm_Main.w_ini_log = 0 Then
            rdo_1.Checked = True
        End If
        If frm_Main.w_ini_log = 1 Then
            rdo_2.Checked = True
        End If
        If frm_Main.w_ini_kbn = 0 Then
            rdo_3.Checked = True
        End If
        If frm_Main.w_ini_kbn = 1 Then
            rdo_4.Checked = True
        End If
        ' The password button is shown only when a user is already configured.
        If frm_Main.w_ini_user = "" Then
            btn_ﾊﾟｽﾜｰﾄﾞ登録.Visible = False
        Else
            btn_ﾊﾟｽﾜｰﾄﾞ登録.Visible = True
        End If

    End Sub
    '*****************************************************************
    '機能　　：エンターキーでタブキー同等の動作をさせる
    '*****************************************************************
    Private Sub frm_Sub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            'タブ処理に必要な情報をgridから取得
            Dim w_activeControl As Object = Me.ActiveControl
            ' SplitContainer is unwrapped repeatedly until a real control is reached; a Nothing
            ' active control ends the loop without sending anything.
            Do While Not w_activeControl Is Nothing
                Dim cls As String = w_activeControl.GetType().Name
                If cls = "SplitContainer" Then
                    '分割コントロールの場合、ActiveControlを更新
                    w_activeControl = w_activeControl.ActiveControl
                Else
                    ' DataGridView is left to handle Enter itself.
                    If cls = "DataGridView" Then
                        Exit Do
                    Else
                        SendKeys.Send("{Tab}")
                        ' Marking the key handled stops the control from also processing Enter
                        ' after the Tab is sent.
                        e.Handled = True
                        Exit Do
                    End If
                End If
            Loop
        End If
    End Sub

    '*****************************************************************
    '機能　　：画面終了時の処理
    '*****************************************************************
    Private Sub frm_Sub_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '画面の値を設定
        Dim sv_LOG As Integer
        ' If neither button is checked, sv_LOG stays 0 and counts as log output on.
        If rdo_1.Checked Then sv_LOG = 0
        If rdo_2.Checked Then sv_LOG = 1

        Dim sv_KBN As Integer
        If rdo_3.Checked Then sv_KBN = 0
        If rdo_4.Checked Then sv_KBN = 1


        ' With no change the form closes silently; a failed directory check cancels the close so
        ' the user can correct it.
        If frm_Main.w_ini_log <> sv_LOG _
        OrElse frm_Main.w_ini_logdir <> txt_LOGDIR.Text _
        OrElse frm_Main.w_ini_kbn <> sv_KBN Then
            If p_LOGDIR_Check() = False Then
                e.Cancel = True
            Else
                ' Any answer other than Yes lets the form close and discards the edits; a failed
                ' Ini_Write shows nothing here.
                If frm_Main.p_msgbox(3, "設定情報が保存されていません。保存しますか？") = Windows.Forms.DialogResult.Yes Then
                    sv_ini_log = sv_LOG
                    sv_ini_logdir = txt_LOGDIR.Text
                    sv_ini_kbn = sv_KBN
                    If frm_Main.Ini_Write() = True Then
                        frm_Main.p_msgbox(0, "保存されました。" & vbCrLf & "※当プログラムを再起動する事で「有効」となります。")
                    End If
                End If
            End If
        End If


    End Sub

   
    Private Sub btn_ﾊﾟｽﾜｰﾄﾞ登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ﾊﾟｽﾜｰﾄﾞ登録.Click
        frm_User.ShowDialog()
        ' Disposing after the modal call means the next access to frm_User starts from a fresh
        ' instance.
        frm_User.Dispose()

    End Sub

    Private Sub txt_LOGDIR_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_LOGDIR.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim paths As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Only the first dropped path is kept, even if it is a file; p_LOGDIR_Check judges it
            ' later.
            txt_LOGDIR.Text = paths(0)
        End If
    End Sub

    Private Sub txt_LOGDIR_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt_LOGDIR.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' For other data Effect stays None, so the drop is refused.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub txt_LOGDIR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_LOGDIR.Validating
        ' Cancelling keeps focus in the box until the directory is valid.
        If p_LOGDIR_Check() = False Then
            e.Cancel = True
        End If

    End Sub
    '***********************************************************************************
    '機能　：ﾛｸﾞ出力先ﾌｫﾙﾀﾞのチェック
    '引数　：
    '   なし
    '戻り値：
    '   True  : 正常
    '   False : エラー発生（メッセージ表示）
    '***********************************************************************************
    Public Function p_LOGDIR_Check() As Boolean
        ' The result starts as False, so each Exit Function below reports failure.
        p_LOGDIR_Check = False
        If txt_LOGDIR.Text.Length <= 0 Then
            frm_Main.p_msgbox(2, "ﾛｸﾞ出力先ﾃﾞｨﾚｸﾄﾘを入力して下さい。")
            Exit Function
        End If
        Select Case frm_Main.p_dir_Check(txt_LOGDIR.Text)
            Case 0
                frm_Main.p_msgbox(2, "ﾌｫﾙﾀﾞを入力して下さい。")
                Exit Function
            Case 1
            ' Case 1 passes, and any return value other than 0 or -1 also falls through to True.
            Case -1
                frm_Main.p_msgbox(2, "存在するﾃﾞｨﾚｸﾄﾘを入力して下さい。")
                Exit Function
        End Select
        p_LOGDIR_Check = True
    End Function
End Class
