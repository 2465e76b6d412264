''' <summary>
''' Password dialog: once some text is entered, it has frm_Main rewrite the ini under the user
''' marker, keeping the current settings, then it closes.
''' </summary>
Public Class frm_User
    '*****************************************************************
    '機能　　：ﾊﾟｽﾜｰﾄﾞ登録（iniの「;$」を「;*」に替え、登録日を書込む）
    '*****************************************************************
    Private Sub btn_登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_登録.Click
        If txt_ﾊﾟｽﾜｰﾄﾞ.Text.Length <= 0 Then
            frm_Main.p_msgbox(2, "ﾊﾟｽﾜｰﾄﾞを入力して下さい。")
            Exit Sub
        End If

        '現在の設定のまま書込む
        frm_Main.w_ini_user = "User"
        ' Ini_Write takes the log, log folder and kbn values from frm_Sub's saved fields, so they
        ' are loaded from frm_Main's current ones first.
        frm_Sub.sv_ini_log = frm_Main.w_ini_log
        frm_Sub.sv_ini_logdir = frm_Main.w_ini_logdir
        frm_Sub.sv_ini_kbn = frm_Main.w_ini_kbn
        If frm_Main.Ini_Write() = True Then
            frm_Main.p_msgbox(0, "ﾊﾟｽﾜｰﾄﾞが登録されました。")
        End If
        Me.Close()
    End Sub
End Class
