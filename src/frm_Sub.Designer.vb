<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Sub
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Sub))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdo_4 = New System.Windows.Forms.RadioButton
        Me.rdo_3 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdo_2 = New System.Windows.Forms.RadioButton
        Me.rdo_1 = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_LOGDIR = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録 = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 103)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(133, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Version 1.0b"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(133, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "(2009.10.15) First release"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 249)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(244, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Copyright(C) 2009 Elrilor. All Rights Reserved."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txt_LOGDIR)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 103)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(269, 135)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "＜設定＞"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdo_4)
        Me.GroupBox3.Controls.Add(Me.rdo_3)
        Me.GroupBox3.Location = New System.Drawing.Point(95, 97)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(165, 30)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'rdo_4
        '
        Me.rdo_4.AutoSize = True
        Me.rdo_4.Location = New System.Drawing.Point(84, 10)
        Me.rdo_4.Name = "rdo_4"
        Me.rdo_4.Size = New System.Drawing.Size(47, 16)
        Me.rdo_4.TabIndex = 2
        Me.rdo_4.Text = "移動"
        Me.rdo_4.UseVisualStyleBackColor = True
        '
        'rdo_3
        '
        Me.rdo_3.AutoSize = True
        Me.rdo_3.Location = New System.Drawing.Point(19, 10)
        Me.rdo_3.Name = "rdo_3"
        Me.rdo_3.Size = New System.Drawing.Size(47, 16)
        Me.rdo_3.TabIndex = 1
        Me.rdo_3.Text = "複写"
        Me.rdo_3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdo_2)
        Me.GroupBox2.Controls.Add(Me.rdo_1)
        Me.GroupBox2.Location = New System.Drawing.Point(95, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(165, 30)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'rdo_2
        '
        Me.rdo_2.AutoSize = True
        Me.rdo_2.Location = New System.Drawing.Point(84, 10)
        Me.rdo_2.Name = "rdo_2"
        Me.rdo_2.Size = New System.Drawing.Size(76, 16)
        Me.rdo_2.TabIndex = 1
        Me.rdo_2.Text = "出力しない"
        Me.rdo_2.UseVisualStyleBackColor = True
        '
        'rdo_1
        '
        Me.rdo_1.AutoSize = True
        Me.rdo_1.Location = New System.Drawing.Point(19, 10)
        Me.rdo_1.Name = "rdo_1"
        Me.rdo_1.Size = New System.Drawing.Size(47, 16)
        Me.rdo_1.TabIndex = 0
        Me.rdo_1.Text = "出力"
        Me.rdo_1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "複写指定"
        '
        'txt_LOGDIR
        '
        Me.txt_LOGDIR.AllowDrop = True
        Me.txt_LOGDIR.Location = New System.Drawing.Point(6, 64)
        Me.txt_LOGDIR.Name = "txt_LOGDIR"
        Me.txt_LOGDIR.Size = New System.Drawing.Size(255, 19)
        Me.txt_LOGDIR.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(12, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(162, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "※直接入力かﾄﾞﾗｯｸﾞして下さい。"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "ﾛｸﾞ出力先（ﾌｫﾙﾀﾞ指定）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "ﾛｸﾞ出力指定"
        '
        'btn_ﾊﾟｽﾜｰﾄﾞ登録
        '
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.Location = New System.Drawing.Point(126, 76)
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.Name = "btn_ﾊﾟｽﾜｰﾄﾞ登録"
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.Size = New System.Drawing.Size(145, 27)
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.TabIndex = 5
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.TabStop = False
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.Text = "ﾊﾟｽﾜｰﾄﾞ登録"
        Me.btn_ﾊﾟｽﾜｰﾄﾞ登録.UseVisualStyleBackColor = True
        '
        'frm_Sub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.btn_ﾊﾟｽﾜｰﾄﾞ登録)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Sub"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定画面"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_LOGDIR As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_1 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ﾊﾟｽﾜｰﾄﾞ登録 As System.Windows.Forms.Button
End Class
