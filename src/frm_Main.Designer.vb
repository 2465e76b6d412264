<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.cmb_タイトル = New System.Windows.Forms.ComboBox
        Me.txt_コピー元 = New System.Windows.Forms.TextBox
        Me.txt_コピー先 = New System.Windows.Forms.TextBox
        Me.btn_コピー元 = New System.Windows.Forms.Button
        Me.btn_コピー先 = New System.Windows.Forms.Button
        Me.btn_実行 = New System.Windows.Forms.Button
        Me.btn_終了 = New System.Windows.Forms.Button
        Me.btn_保存 = New System.Windows.Forms.Button
        Me.btn_設定 = New System.Windows.Forms.Button
        Me.btn_表示 = New System.Windows.Forms.Button
        Me.btn_非表示 = New System.Windows.Forms.Button
        Me.lst_コピー元 = New System.Windows.Forms.ListBox
        Me.lst_コピー先 = New System.Windows.Forms.ListBox
        Me.pbar_進捗 = New System.Windows.Forms.ProgressBar
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新規Menu = New System.Windows.Forms.ToolStripMenuItem
        Me.変更Menu = New System.Windows.Forms.ToolStripMenuItem
        Me.削除Menu = New System.Windows.Forms.ToolStripMenuItem
        Me.lbl04 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_リスト登録 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_リスト件数 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.画面表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.終了Timer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_cls = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pic_警告 = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.pic_警告, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.Location = New System.Drawing.Point(5, 7)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(113, 12)
        Me.lbl01.TabIndex = 0
        Me.lbl01.Text = "コピー処理のタイトル名"
        '
        'lbl02
        '
        Me.lbl02.AutoSize = True
        Me.lbl02.Location = New System.Drawing.Point(164, 7)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(93, 12)
        Me.lbl02.TabIndex = 1
        Me.lbl02.Text = "コピー元（フルパス）"
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.BackColor = System.Drawing.Color.Transparent
        Me.lbl03.Location = New System.Drawing.Point(164, 50)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(93, 12)
        Me.lbl03.TabIndex = 2
        Me.lbl03.Text = "コピー先（フルパス）"
        '
        'cmb_タイトル
        '
        Me.cmb_タイトル.FormattingEnabled = True
        Me.cmb_タイトル.Location = New System.Drawing.Point(3, 25)
        Me.cmb_タイトル.Name = "cmb_タイトル"
        Me.cmb_タイトル.Size = New System.Drawing.Size(155, 20)
        Me.cmb_タイトル.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmb_タイトル, "コピー作業にタイトル名を付けて保存が可能です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "何も入力しない場合は「一時保存」に仮定されま" & _
                "す。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'txt_コピー元
        '
        Me.txt_コピー元.AllowDrop = True
        Me.txt_コピー元.Location = New System.Drawing.Point(166, 25)
        Me.txt_コピー元.Name = "txt_コピー元"
        Me.txt_コピー元.Size = New System.Drawing.Size(380, 19)
        Me.txt_コピー元.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txt_コピー元, "コピー元のファイルまたはフォルダを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※エクスプローラによるドラ" & _
                "ッグも可能です。")
        '
        'txt_コピー先
        '
        Me.txt_コピー先.AllowDrop = True
        Me.txt_コピー先.Location = New System.Drawing.Point(166, 67)
        Me.txt_コピー先.Name = "txt_コピー先"
        Me.txt_コピー先.Size = New System.Drawing.Size(380, 19)
        Me.txt_コピー先.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txt_コピー先, "コピー先のファイルまたはフォルダを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※エクスプローラによるドラ" & _
                "ッグも可能です。")
        '
        'btn_コピー元
        '
        Me.btn_コピー元.Location = New System.Drawing.Point(547, 25)
        Me.btn_コピー元.Name = "btn_コピー元"
        Me.btn_コピー元.Size = New System.Drawing.Size(17, 20)
        Me.btn_コピー元.TabIndex = 6
        Me.btn_コピー元.TabStop = False
        Me.btn_コピー元.Text = ".."
        Me.btn_コピー元.UseVisualStyleBackColor = True
        '
        'btn_コピー先
        '
        Me.btn_コピー先.Location = New System.Drawing.Point(547, 67)
        Me.btn_コピー先.Name = "btn_コピー先"
        Me.btn_コピー先.Size = New System.Drawing.Size(17, 20)
        Me.btn_コピー先.TabIndex = 7
        Me.btn_コピー先.TabStop = False
        Me.btn_コピー先.Text = ".."
        Me.btn_コピー先.UseVisualStyleBackColor = True
        '
        'btn_実行
        '
        Me.btn_実行.Image = CType(resources.GetObject("btn_実行.Image"), System.Drawing.Image)
        Me.btn_実行.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_実行.Location = New System.Drawing.Point(569, 3)
        Me.btn_実行.Name = "btn_実行"
        Me.btn_実行.Size = New System.Drawing.Size(60, 42)
        Me.btn_実行.TabIndex = 10
        Me.btn_実行.Text = "実行"
        Me.btn_実行.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btn_実行, "検索処理を実行します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※読む権限の無いファイルを指定するとエラーとなりま" & _
                "す。")
        Me.btn_実行.UseVisualStyleBackColor = True
        '
        'btn_終了
        '
        Me.btn_終了.Image = CType(resources.GetObject("btn_終了.Image"), System.Drawing.Image)
        Me.btn_終了.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_終了.Location = New System.Drawing.Point(629, 3)
        Me.btn_終了.Name = "btn_終了"
        Me.btn_終了.Size = New System.Drawing.Size(60, 42)
        Me.btn_終了.TabIndex = 11
        Me.btn_終了.Text = "終了"
        Me.btn_終了.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btn_終了, "当プログラムを終了します。")
        Me.btn_終了.UseVisualStyleBackColor = True
        '
        'btn_保存
        '
        Me.btn_保存.Image = CType(resources.GetObject("btn_保存.Image"), System.Drawing.Image)
        Me.btn_保存.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_保存.Location = New System.Drawing.Point(569, 45)
        Me.btn_保存.Name = "btn_保存"
        Me.btn_保存.Size = New System.Drawing.Size(60, 42)
        Me.btn_保存.TabIndex = 12
        Me.btn_保存.Text = "保存"
        Me.btn_保存.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btn_保存, "チェック処理の設定情報を保存します。")
        Me.btn_保存.UseVisualStyleBackColor = True
        '
        'btn_設定
        '
        Me.btn_設定.Image = CType(resources.GetObject("btn_設定.Image"), System.Drawing.Image)
        Me.btn_設定.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_設定.Location = New System.Drawing.Point(629, 45)
        Me.btn_設定.Name = "btn_設定"
        Me.btn_設定.Size = New System.Drawing.Size(60, 42)
        Me.btn_設定.TabIndex = 13
        Me.btn_設定.Text = "設定"
        Me.btn_設定.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btn_設定, "環境設定画面を表示します。")
        Me.btn_設定.UseVisualStyleBackColor = True
        '
        'btn_表示
        '
        Me.btn_表示.Enabled = False
        Me.btn_表示.Location = New System.Drawing.Point(569, 87)
        Me.btn_表示.Name = "btn_表示"
        Me.btn_表示.Size = New System.Drawing.Size(60, 20)
        Me.btn_表示.TabIndex = 14
        Me.btn_表示.Text = "表示"
        Me.ToolTip1.SetToolTip(Me.btn_表示, "リスト領域を表示します。")
        Me.btn_表示.UseVisualStyleBackColor = True
        '
        'btn_非表示
        '
        Me.btn_非表示.Location = New System.Drawing.Point(629, 87)
        Me.btn_非表示.Name = "btn_非表示"
        Me.btn_非表示.Size = New System.Drawing.Size(60, 20)
        Me.btn_非表示.TabIndex = 15
        Me.btn_非表示.Text = "非表示"
        Me.ToolTip1.SetToolTip(Me.btn_非表示, "リスト領域を非表示にします。")
        Me.btn_非表示.UseVisualStyleBackColor = True
        '
        'lst_コピー元
        '
        Me.lst_コピー元.FormattingEnabled = True
        Me.lst_コピー元.ItemHeight = 12
        Me.lst_コピー元.Location = New System.Drawing.Point(3, 109)
        Me.lst_コピー元.Name = "lst_コピー元"
        Me.lst_コピー元.Size = New System.Drawing.Size(340, 232)
        Me.lst_コピー元.TabIndex = 16
        Me.lst_コピー元.TabStop = False
        '
        'lst_コピー先
        '
        Me.lst_コピー先.FormattingEnabled = True
        Me.lst_コピー先.ItemHeight = 12
        Me.lst_コピー先.Location = New System.Drawing.Point(349, 109)
        Me.lst_コピー先.Name = "lst_コピー先"
        Me.lst_コピー先.Size = New System.Drawing.Size(340, 232)
        Me.lst_コピー先.TabIndex = 17
        Me.lst_コピー先.TabStop = False
        '
        'pbar_進捗
        '
        Me.pbar_進捗.Location = New System.Drawing.Point(3, 347)
        Me.pbar_進捗.Name = "pbar_進捗"
        Me.pbar_進捗.Size = New System.Drawing.Size(686, 15)
        Me.pbar_進捗.TabIndex = 18
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新規Menu, Me.変更Menu, Me.削除Menu})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 70)
        '
        '新規Menu
        '
        Me.新規Menu.Name = "新規Menu"
        Me.新規Menu.Size = New System.Drawing.Size(124, 22)
        Me.新規Menu.Text = "ﾘｽﾄへ新規"
        '
        '変更Menu
        '
        Me.変更Menu.Name = "変更Menu"
        Me.変更Menu.Size = New System.Drawing.Size(124, 22)
        Me.変更Menu.Text = "ﾘｽﾄの変更"
        '
        '削除Menu
        '
        Me.削除Menu.Name = "削除Menu"
        Me.削除Menu.Size = New System.Drawing.Size(124, 22)
        Me.削除Menu.Text = "ﾘｽﾄの削除"
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl04.ForeColor = System.Drawing.Color.Red
        Me.lbl04.Location = New System.Drawing.Point(5, 53)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(154, 11)
        Me.lbl04.TabIndex = 17
        Me.lbl04.Text = "※コピー設定情報を保存する場合"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(14, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 11)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "上記タイトルを入力し、「保存」"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(14, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 11)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "ボタンを押下して下さい。"
        '
        'btn_リスト登録
        '
        Me.btn_リスト登録.Location = New System.Drawing.Point(470, 87)
        Me.btn_リスト登録.Name = "btn_リスト登録"
        Me.btn_リスト登録.Size = New System.Drawing.Size(62, 20)
        Me.btn_リスト登録.TabIndex = 8
        Me.btn_リスト登録.Text = "リスト登録"
        Me.ToolTip1.SetToolTip(Me.btn_リスト登録, "コピー情報を下記のリスト領域へ登録します。")
        Me.btn_リスト登録.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(406, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "件数："
        '
        'lbl_リスト件数
        '
        Me.lbl_リスト件数.AutoSize = True
        Me.lbl_リスト件数.Location = New System.Drawing.Point(445, 92)
        Me.lbl_リスト件数.Name = "lbl_リスト件数"
        Me.lbl_リスト件数.Size = New System.Drawing.Size(23, 12)
        Me.lbl_リスト件数.TabIndex = 21
        Me.lbl_リスト件数.Text = "000"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.AddExtension = False
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon1.Text = "ファイルコピープログラム"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画面表示ToolStripMenuItem, Me.ToolStripSeparator1, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(119, 54)
        '
        '画面表示ToolStripMenuItem
        '
        Me.画面表示ToolStripMenuItem.Name = "画面表示ToolStripMenuItem"
        Me.画面表示ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.画面表示ToolStripMenuItem.Text = "画面表示"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(115, 6)
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        '終了Timer
        '
        Me.終了Timer.Interval = 1000
        '
        'btn_cls
        '
        Me.btn_cls.Location = New System.Drawing.Point(532, 87)
        Me.btn_cls.Name = "btn_cls"
        Me.btn_cls.Size = New System.Drawing.Size(32, 20)
        Me.btn_cls.TabIndex = 9
        Me.btn_cls.Text = "cls"
        Me.ToolTip1.SetToolTip(Me.btn_cls, "リスト領域をクリアします。")
        Me.btn_cls.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'pic_警告
        '
        Me.pic_警告.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_警告.Image = CType(resources.GetObject("pic_警告.Image"), System.Drawing.Image)
        Me.pic_警告.Location = New System.Drawing.Point(266, 2)
        Me.pic_警告.Name = "pic_警告"
        Me.pic_警告.Size = New System.Drawing.Size(300, 20)
        Me.pic_警告.TabIndex = 22
        Me.pic_警告.TabStop = False
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 366)
        Me.Controls.Add(Me.btn_cls)
        Me.Controls.Add(Me.lbl_リスト件数)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_リスト登録)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl04)
        Me.Controls.Add(Me.pbar_進捗)
        Me.Controls.Add(Me.lst_コピー先)
        Me.Controls.Add(Me.lst_コピー元)
        Me.Controls.Add(Me.btn_非表示)
        Me.Controls.Add(Me.btn_表示)
        Me.Controls.Add(Me.btn_設定)
        Me.Controls.Add(Me.btn_保存)
        Me.Controls.Add(Me.btn_終了)
        Me.Controls.Add(Me.btn_実行)
        Me.Controls.Add(Me.btn_コピー先)
        Me.Controls.Add(Me.btn_コピー元)
        Me.Controls.Add(Me.txt_コピー先)
        Me.Controls.Add(Me.txt_コピー元)
        Me.Controls.Add(Me.cmb_タイトル)
        Me.Controls.Add(Me.lbl03)
        Me.Controls.Add(Me.lbl02)
        Me.Controls.Add(Me.lbl01)
        Me.Controls.Add(Me.pic_警告)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイルコピープログラム"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.pic_警告, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents cmb_タイトル As System.Windows.Forms.ComboBox
    Friend WithEvents txt_コピー元 As System.Windows.Forms.TextBox
    Friend WithEvents txt_コピー先 As System.Windows.Forms.TextBox
    Friend WithEvents btn_コピー元 As System.Windows.Forms.Button
    Friend WithEvents btn_コピー先 As System.Windows.Forms.Button
    Friend WithEvents btn_実行 As System.Windows.Forms.Button
    Friend WithEvents btn_終了 As System.Windows.Forms.Button
    Friend WithEvents btn_保存 As System.Windows.Forms.Button
    Friend WithEvents btn_設定 As System.Windows.Forms.Button
    Friend WithEvents btn_表示 As System.Windows.Forms.Button
    Friend WithEvents btn_非表示 As System.Windows.Forms.Button
    Friend WithEvents lst_コピー元 As System.Windows.Forms.ListBox
    Friend WithEvents lst_コピー先 As System.Windows.Forms.ListBox
    Friend WithEvents pbar_進捗 As System.Windows.Forms.ProgressBar
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 新規Menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 変更Menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除Menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_リスト登録 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_リスト件数 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 画面表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了Timer As System.Windows.Forms.Timer
    Friend WithEvents btn_cls As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pic_警告 As System.Windows.Forms.PictureBox

End Class
