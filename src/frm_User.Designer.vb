<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_User
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_ﾊﾟｽﾜｰﾄﾞ = New System.Windows.Forms.TextBox
        Me.btn_登録 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "ﾊﾟｽﾜｰﾄﾞ"
        '
        'txt_ﾊﾟｽﾜｰﾄﾞ
        '
        Me.txt_ﾊﾟｽﾜｰﾄﾞ.Location = New System.Drawing.Point(70, 12)
        Me.txt_ﾊﾟｽﾜｰﾄﾞ.Name = "txt_ﾊﾟｽﾜｰﾄﾞ"
        Me.txt_ﾊﾟｽﾜｰﾄﾞ.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_ﾊﾟｽﾜｰﾄﾞ.Size = New System.Drawing.Size(150, 19)
        Me.txt_ﾊﾟｽﾜｰﾄﾞ.TabIndex = 0
        '
        'btn_登録
        '
        Me.btn_登録.Location = New System.Drawing.Point(160, 40)
        Me.btn_登録.Name = "btn_登録"
        Me.btn_登録.Size = New System.Drawing.Size(60, 23)
        Me.btn_登録.TabIndex = 1
        Me.btn_登録.Text = "登録"
        Me.btn_登録.UseVisualStyleBackColor = True
        '
        'frm_User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(232, 72)
        Me.Controls.Add(Me.btn_登録)
        Me.Controls.Add(Me.txt_ﾊﾟｽﾜｰﾄﾞ)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_User"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ﾊﾟｽﾜｰﾄﾞ登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_ﾊﾟｽﾜｰﾄﾞ As System.Windows.Forms.TextBox
    Friend WithEvents btn_登録 As System.Windows.Forms.Button
End Class
