<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.付箋を開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.付箋を終了するToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ダンボールねこ１ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ダンボールねこ２ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.くろねこToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.白黒ねこToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.おしゃべりねこToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ななめねこToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ぐっすりねこToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.メインToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ログをとるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ログを見るToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ログのクリアToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ログを他の場所に保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.フォントの変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.作者のページToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ちょっと広告ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.立山に行こうToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.楽天ショップToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lanvenixでその他のソフトをみるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.作者のその他のソフトを見るToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.すべて終了させるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ダンボールねこ１ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ダンボールねこ２ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.くろねこToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.白黒ねこToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.おしゃべりねこToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ななめねこToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ぐっすりねこToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 307)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox4.Location = New System.Drawing.Point(132, 301)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(10, 19)
        Me.TextBox4.TabIndex = 19
        Me.TextBox4.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox3.Location = New System.Drawing.Point(116, 301)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(10, 19)
        Me.TextBox3.TabIndex = 18
        Me.TextBox3.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox2.Location = New System.Drawing.Point(100, 301)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(10, 19)
        Me.TextBox2.TabIndex = 17
        Me.TextBox2.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(136, 304)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(38, 16)
        Me.ListBox2.Sorted = True
        Me.ListBox2.TabIndex = 16
        Me.ListBox2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 569)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.SystemColors.Info
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(164, 304)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(10, 16)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 13
        Me.ListBox1.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "ねこふせん"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.付箋を開くToolStripMenuItem, Me.付箋を終了するToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(197, 48)
        '
        '付箋を開くToolStripMenuItem
        '
        Me.付箋を開くToolStripMenuItem.Name = "付箋を開くToolStripMenuItem"
        Me.付箋を開くToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.付箋を開くToolStripMenuItem.Text = "ねこふせんを開く"
        '
        '付箋を終了するToolStripMenuItem1
        '
        Me.付箋を終了するToolStripMenuItem1.Name = "付箋を終了するToolStripMenuItem1"
        Me.付箋を終了するToolStripMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.付箋を終了するToolStripMenuItem1.Text = "ねこふせんを終了する"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(108, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 26)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "ペタリと貼る"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Snow
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox1.Location = New System.Drawing.Point(11, 26)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(199, 166)
        Me.TextBox1.TabIndex = 11
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.編集ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(63, -1)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(88, 26)
        Me.MenuStrip1.TabIndex = 21
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ダンボールねこ１ToolStripMenuItem, Me.ダンボールねこ２ToolStripMenuItem, Me.くろねこToolStripMenuItem, Me.白黒ねこToolStripMenuItem, Me.おしゃべりねこToolStripMenuItem, Me.ななめねこToolStripMenuItem, Me.ぐっすりねこToolStripMenuItem})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(80, 22)
        Me.編集ToolStripMenuItem.Text = "付箋の種類"
        '
        'ダンボールねこ１ToolStripMenuItem
        '
        Me.ダンボールねこ１ToolStripMenuItem.Checked = True
        Me.ダンボールねこ１ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ダンボールねこ１ToolStripMenuItem.Name = "ダンボールねこ１ToolStripMenuItem"
        Me.ダンボールねこ１ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ダンボールねこ１ToolStripMenuItem.Text = "ダンボールねこ１"
        '
        'ダンボールねこ２ToolStripMenuItem
        '
        Me.ダンボールねこ２ToolStripMenuItem.Name = "ダンボールねこ２ToolStripMenuItem"
        Me.ダンボールねこ２ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ダンボールねこ２ToolStripMenuItem.Text = "ダンボールねこ２"
        '
        'くろねこToolStripMenuItem
        '
        Me.くろねこToolStripMenuItem.Name = "くろねこToolStripMenuItem"
        Me.くろねこToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.くろねこToolStripMenuItem.Text = "くろねこ"
        '
        '白黒ねこToolStripMenuItem
        '
        Me.白黒ねこToolStripMenuItem.Name = "白黒ねこToolStripMenuItem"
        Me.白黒ねこToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.白黒ねこToolStripMenuItem.Text = "白黒ねこ"
        '
        'おしゃべりねこToolStripMenuItem
        '
        Me.おしゃべりねこToolStripMenuItem.Name = "おしゃべりねこToolStripMenuItem"
        Me.おしゃべりねこToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.おしゃべりねこToolStripMenuItem.Text = "おしゃべりねこ"
        '
        'ななめねこToolStripMenuItem
        '
        Me.ななめねこToolStripMenuItem.Name = "ななめねこToolStripMenuItem"
        Me.ななめねこToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ななめねこToolStripMenuItem.Text = "ななめねこ"
        '
        'ぐっすりねこToolStripMenuItem
        '
        Me.ぐっすりねこToolStripMenuItem.Name = "ぐっすりねこToolStripMenuItem"
        Me.ぐっすりねこToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ぐっすりねこToolStripMenuItem.Text = "ぐっすりねこ"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.SystemColors.Info
        Me.TextBox5.Location = New System.Drawing.Point(148, 301)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(10, 19)
        Me.TextBox5.TabIndex = 22
        Me.TextBox5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(104, 304)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'MenuStrip2
        '
        Me.MenuStrip2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.MenuStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.メインToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(0, -1)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(64, 26)
        Me.MenuStrip2.TabIndex = 26
        '
        'メインToolStripMenuItem
        '
        Me.メインToolStripMenuItem.Checked = True
        Me.メインToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.メインToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ログをとるToolStripMenuItem, Me.ログを見るToolStripMenuItem1, Me.ログのクリアToolStripMenuItem, Me.ログを他の場所に保存ToolStripMenuItem, Me.ToolStripMenuItem4, Me.フォントの変更ToolStripMenuItem, Me.ToolStripMenuItem1, Me.作者のページToolStripMenuItem, Me.ちょっと広告ToolStripMenuItem, Me.ToolStripMenuItem2, Me.すべて終了させるToolStripMenuItem})
        Me.メインToolStripMenuItem.Name = "メインToolStripMenuItem"
        Me.メインToolStripMenuItem.Size = New System.Drawing.Size(56, 22)
        Me.メインToolStripMenuItem.Text = "メイン"
        '
        'ログをとるToolStripMenuItem
        '
        Me.ログをとるToolStripMenuItem.Checked = True
        Me.ログをとるToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ログをとるToolStripMenuItem.Name = "ログをとるToolStripMenuItem"
        Me.ログをとるToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ログをとるToolStripMenuItem.Text = "ログをとる"
        '
        'ログを見るToolStripMenuItem1
        '
        Me.ログを見るToolStripMenuItem1.Name = "ログを見るToolStripMenuItem1"
        Me.ログを見るToolStripMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.ログを見るToolStripMenuItem1.Text = "ログを見る"
        '
        'ログのクリアToolStripMenuItem
        '
        Me.ログのクリアToolStripMenuItem.Name = "ログのクリアToolStripMenuItem"
        Me.ログのクリアToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ログのクリアToolStripMenuItem.Text = "ログのクリア"
        '
        'ログを他の場所に保存ToolStripMenuItem
        '
        Me.ログを他の場所に保存ToolStripMenuItem.Name = "ログを他の場所に保存ToolStripMenuItem"
        Me.ログを他の場所に保存ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ログを他の場所に保存ToolStripMenuItem.Text = "ログを他の場所に保存"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(193, 6)
        '
        'フォントの変更ToolStripMenuItem
        '
        Me.フォントの変更ToolStripMenuItem.Name = "フォントの変更ToolStripMenuItem"
        Me.フォントの変更ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.フォントの変更ToolStripMenuItem.Text = "フォントの変更"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 6)
        '
        '作者のページToolStripMenuItem
        '
        Me.作者のページToolStripMenuItem.Name = "作者のページToolStripMenuItem"
        Me.作者のページToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.作者のページToolStripMenuItem.Text = "作者のページ"
        Me.作者のページToolStripMenuItem.ToolTipText = "作者のブログ「ふなーの絵日記」見てね♪"
        '
        'ちょっと広告ToolStripMenuItem
        '
        Me.ちょっと広告ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.立山に行こうToolStripMenuItem, Me.楽天ショップToolStripMenuItem, Me.lanvenixでその他のソフトをみるToolStripMenuItem, Me.ToolStripMenuItem3, Me.作者のその他のソフトを見るToolStripMenuItem})
        Me.ちょっと広告ToolStripMenuItem.Name = "ちょっと広告ToolStripMenuItem"
        Me.ちょっと広告ToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ちょっと広告ToolStripMenuItem.Text = "ちょっと広告"
        '
        '立山に行こうToolStripMenuItem
        '
        Me.立山に行こうToolStripMenuItem.Name = "立山に行こうToolStripMenuItem"
        Me.立山に行こうToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.立山に行こうToolStripMenuItem.Text = "立山に行こう！-雲の上を散歩しよう-"
        Me.立山に行こうToolStripMenuItem.ToolTipText = "立山のふもとから地元情報発信中☆"
        '
        '楽天ショップToolStripMenuItem
        '
        Me.楽天ショップToolStripMenuItem.Name = "楽天ショップToolStripMenuItem"
        Me.楽天ショップToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.楽天ショップToolStripMenuItem.Text = "楽天ショップ・パザックにとぶ"
        '
        'lanvenixでその他のソフトをみるToolStripMenuItem
        '
        Me.lanvenixでその他のソフトをみるToolStripMenuItem.Name = "lanvenixでその他のソフトをみるToolStripMenuItem"
        Me.lanvenixでその他のソフトをみるToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.lanvenixでその他のソフトをみるToolStripMenuItem.Text = "lanvenixにとぶ"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(275, 6)
        '
        '作者のその他のソフトを見るToolStripMenuItem
        '
        Me.作者のその他のソフトを見るToolStripMenuItem.Name = "作者のその他のソフトを見るToolStripMenuItem"
        Me.作者のその他のソフトを見るToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.作者のその他のソフトを見るToolStripMenuItem.Text = "作者のその他のソフトを見る"
        Me.作者のその他のソフトを見るToolStripMenuItem.ToolTipText = "ネコタイムがおすすめ！"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(193, 6)
        '
        'すべて終了させるToolStripMenuItem
        '
        Me.すべて終了させるToolStripMenuItem.Name = "すべて終了させるToolStripMenuItem"
        Me.すべて終了させるToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.すべて終了させるToolStripMenuItem.Text = "すべて終了させる"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ダンボールねこ１ToolStripMenuItem1, Me.ダンボールねこ２ToolStripMenuItem1, Me.くろねこToolStripMenuItem1, Me.白黒ねこToolStripMenuItem1, Me.おしゃべりねこToolStripMenuItem1, Me.ななめねこToolStripMenuItem1, Me.ぐっすりねこToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(173, 158)
        '
        'ダンボールねこ１ToolStripMenuItem1
        '
        Me.ダンボールねこ１ToolStripMenuItem1.Name = "ダンボールねこ１ToolStripMenuItem1"
        Me.ダンボールねこ１ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ダンボールねこ１ToolStripMenuItem1.Text = "ダンボールねこ１"
        '
        'ダンボールねこ２ToolStripMenuItem1
        '
        Me.ダンボールねこ２ToolStripMenuItem1.Name = "ダンボールねこ２ToolStripMenuItem1"
        Me.ダンボールねこ２ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ダンボールねこ２ToolStripMenuItem1.Text = "ダンボールねこ２"
        '
        'くろねこToolStripMenuItem1
        '
        Me.くろねこToolStripMenuItem1.Name = "くろねこToolStripMenuItem1"
        Me.くろねこToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.くろねこToolStripMenuItem1.Text = "くろねこ"
        '
        '白黒ねこToolStripMenuItem1
        '
        Me.白黒ねこToolStripMenuItem1.Name = "白黒ねこToolStripMenuItem1"
        Me.白黒ねこToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.白黒ねこToolStripMenuItem1.Text = "白黒ねこ"
        '
        'おしゃべりねこToolStripMenuItem1
        '
        Me.おしゃべりねこToolStripMenuItem1.Name = "おしゃべりねこToolStripMenuItem1"
        Me.おしゃべりねこToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.おしゃべりねこToolStripMenuItem1.Text = "おしゃべりねこ"
        '
        'ななめねこToolStripMenuItem1
        '
        Me.ななめねこToolStripMenuItem1.Name = "ななめねこToolStripMenuItem1"
        Me.ななめねこToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ななめねこToolStripMenuItem1.Text = "ななめねこ"
        '
        'ぐっすりねこToolStripMenuItem1
        '
        Me.ぐっすりねこToolStripMenuItem1.Name = "ぐっすりねこToolStripMenuItem1"
        Me.ぐっすりねこToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.ぐっすりねこToolStripMenuItem1.Text = "ぐっすりねこ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(97, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 12)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Snow
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources._04
        Me.PictureBox1.Location = New System.Drawing.Point(120, 127)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(90, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 24
        Me.PictureBox1.TabStop = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(24, 235)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(40, 19)
        Me.TextBox6.TabIndex = 28
        Me.TextBox6.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ClientSize = New System.Drawing.Size(219, 230)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "ねこふせん"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ダンボールねこ１ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ダンボールねこ２ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents くろねこToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 白黒ねこToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents おしゃべりねこToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ななめねこToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 付箋を開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 付箋を終了するToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents メインToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents すべて終了させるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ログをとるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ログを見るToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ログのクリアToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ログを他の場所に保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ダンボールねこ１ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ダンボールねこ２ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents くろねこToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 白黒ねこToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents おしゃべりねこToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ななめねこToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ちょっと広告ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 楽天ショップToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lanvenixでその他のソフトをみるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 作者のその他のソフトを見るToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 立山に行こうToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 作者のページToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ぐっすりねこToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ぐっすりねこToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents フォントの変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox

End Class
