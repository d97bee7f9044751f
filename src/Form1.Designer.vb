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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Yokox = New System.Windows.Forms.NumericUpDown()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SyuryoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Gzyomi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gzpast = New System.Windows.Forms.ToolStripMenuItem()
        Me.Webmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.YahooToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoogleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gsave = New System.Windows.Forms.ToolStripMenuItem()
        Me.Gzcopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Tatey = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Gzsize = New System.Windows.Forms.Label()
        Me.Wakub = New System.Windows.Forms.Button()
        Me.Wakuw = New System.Windows.Forms.Button()
        Me.Wakur = New System.Windows.Forms.Button()
        Me.Setumei = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Setumeik = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Kdkyo = New System.Windows.Forms.PictureBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Setumeia = New System.Windows.Forms.Label()
        Me.Sikakud = New System.Windows.Forms.PictureBox()
        Me.Sikaku = New System.Windows.Forms.PictureBox()
        Me.Sikakum = New System.Windows.Forms.PictureBox()
        Me.Kdbottom = New System.Windows.Forms.PictureBox()
        Me.Kdtop = New System.Windows.Forms.PictureBox()
        Me.Kdright = New System.Windows.Forms.PictureBox()
        Me.Kdleft = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Rupe = New System.Windows.Forms.PictureBox()
        Me.Wakubottom = New System.Windows.Forms.PictureBox()
        Me.Wakuright = New System.Windows.Forms.PictureBox()
        Me.Wakutop = New System.Windows.Forms.PictureBox()
        Me.Wakuleft = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.Wkmvbtn = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ButtonEx1 = New Trimming.ButtonEx()
        CType(Me.Yokox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.Tatey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Kdkyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sikakud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sikaku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sikakum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kdbottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kdtop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kdright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kdleft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rupe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Wakubottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Wakuright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Wakutop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Wakuleft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Yokox
        '
        Me.Yokox.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Yokox.Location = New System.Drawing.Point(80, 2)
        Me.Yokox.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.Yokox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Yokox.Name = "Yokox"
        Me.Yokox.Size = New System.Drawing.Size(83, 31)
        Me.Yokox.TabIndex = 32
        Me.Yokox.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SyuryoMenuItem, Me.Gzyomi, Me.Gzpast, Me.Webmenu, Me.Gsave, Me.Gzcopy, Me.HelpMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SyuryoMenuItem
        '
        Me.SyuryoMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.SyuryoMenuItem.Name = "SyuryoMenuItem"
        Me.SyuryoMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.SyuryoMenuItem.Text = "終了(&X)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(57, 6)
        '
        'Gzyomi
        '
        Me.Gzyomi.Name = "Gzyomi"
        Me.Gzyomi.Size = New System.Drawing.Size(52, 20)
        Me.Gzyomi.Text = "開く(&F)"
        '
        'Gzpast
        '
        Me.Gzpast.Name = "Gzpast"
        Me.Gzpast.Size = New System.Drawing.Size(58, 20)
        Me.Gzpast.Text = "貼付(&V)"
        '
        'Webmenu
        '
        Me.Webmenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.YahooToolStripMenuItem, Me.GoogleToolStripMenuItem, Me.BingToolStripMenuItem})
        Me.Webmenu.Name = "Webmenu"
        Me.Webmenu.Size = New System.Drawing.Size(62, 20)
        Me.Webmenu.Text = "Web(&W)"
        '
        'YahooToolStripMenuItem
        '
        Me.YahooToolStripMenuItem.Name = "YahooToolStripMenuItem"
        Me.YahooToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.YahooToolStripMenuItem.Text = "Yahoo!"
        '
        'GoogleToolStripMenuItem
        '
        Me.GoogleToolStripMenuItem.Name = "GoogleToolStripMenuItem"
        Me.GoogleToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GoogleToolStripMenuItem.Text = "Google"
        '
        'BingToolStripMenuItem
        '
        Me.BingToolStripMenuItem.Name = "BingToolStripMenuItem"
        Me.BingToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BingToolStripMenuItem.Text = "Bing"
        '
        'Gsave
        '
        Me.Gsave.Name = "Gsave"
        Me.Gsave.Size = New System.Drawing.Size(57, 20)
        Me.Gsave.Text = "保存(&S)"
        Me.Gsave.Visible = False
        '
        'Gzcopy
        '
        Me.Gzcopy.Name = "Gzcopy"
        Me.Gzcopy.Size = New System.Drawing.Size(59, 20)
        Me.Gzcopy.Text = "コピー(&C)"
        Me.Gzcopy.Visible = False
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.HelpMenuItem.Text = "ヘルプ(&H)"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Tatey
        '
        Me.Tatey.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tatey.Location = New System.Drawing.Point(218, 2)
        Me.Tatey.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.Tatey.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Tatey.Name = "Tatey"
        Me.Tatey.Size = New System.Drawing.Size(84, 31)
        Me.Tatey.TabIndex = 33
        Me.Tatey.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(50, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "幅"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(172, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 21)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "高さ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.5!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(592, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 19)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "画像"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 14)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "枠最大"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Gzsize
        '
        Me.Gzsize.AutoSize = True
        Me.Gzsize.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Gzsize.ForeColor = System.Drawing.Color.Black
        Me.Gzsize.Location = New System.Drawing.Point(639, 6)
        Me.Gzsize.Name = "Gzsize"
        Me.Gzsize.Size = New System.Drawing.Size(128, 21)
        Me.Gzsize.TabIndex = 27
        Me.Gzsize.Text = "5000×3500"
        Me.Gzsize.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Wakub
        '
        Me.Wakub.BackColor = System.Drawing.Color.Black
        Me.Wakub.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Wakub.ForeColor = System.Drawing.Color.Gray
        Me.Wakub.Location = New System.Drawing.Point(535, 11)
        Me.Wakub.Margin = New System.Windows.Forms.Padding(1)
        Me.Wakub.Name = "Wakub"
        Me.Wakub.Size = New System.Drawing.Size(14, 14)
        Me.Wakub.TabIndex = 28
        Me.Wakub.UseVisualStyleBackColor = False
        '
        'Wakuw
        '
        Me.Wakuw.BackColor = System.Drawing.Color.Yellow
        Me.Wakuw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Wakuw.ForeColor = System.Drawing.Color.Olive
        Me.Wakuw.Location = New System.Drawing.Point(551, 11)
        Me.Wakuw.Margin = New System.Windows.Forms.Padding(1)
        Me.Wakuw.Name = "Wakuw"
        Me.Wakuw.Size = New System.Drawing.Size(14, 14)
        Me.Wakuw.TabIndex = 29
        Me.Wakuw.UseVisualStyleBackColor = False
        '
        'Wakur
        '
        Me.Wakur.BackColor = System.Drawing.Color.Red
        Me.Wakur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Wakur.ForeColor = System.Drawing.Color.Red
        Me.Wakur.Location = New System.Drawing.Point(567, 11)
        Me.Wakur.Margin = New System.Windows.Forms.Padding(1)
        Me.Wakur.Name = "Wakur"
        Me.Wakur.Size = New System.Drawing.Size(14, 14)
        Me.Wakur.TabIndex = 30
        Me.Wakur.UseVisualStyleBackColor = False
        '
        'Setumei
        '
        Me.Setumei.AutoSize = True
        Me.Setumei.BackColor = System.Drawing.Color.White
        Me.Setumei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Setumei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Setumei.ForeColor = System.Drawing.Color.Black
        Me.Setumei.Location = New System.Drawing.Point(251, 355)
        Me.Setumei.Name = "Setumei"
        Me.Setumei.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Setumei.Size = New System.Drawing.Size(295, 20)
        Me.Setumei.TabIndex = 36
        Me.Setumei.Text = "画像ファイルをここにドラッグ＆ドロップしてもＯＫ"
        Me.Setumei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(308, 16)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(95, 16)
        Me.CheckBox1.TabIndex = 38
        Me.CheckBox1.Text = "幅と高さが同じ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Setumeik
        '
        Me.Setumeik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Setumeik.AutoSize = True
        Me.Setumeik.BackColor = System.Drawing.Color.White
        Me.Setumeik.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Setumeik.ForeColor = System.Drawing.Color.Black
        Me.Setumeik.Location = New System.Drawing.Point(258, 73)
        Me.Setumeik.Margin = New System.Windows.Forms.Padding(0)
        Me.Setumeik.Name = "Setumeik"
        Me.Setumeik.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Setumeik.Size = New System.Drawing.Size(35, 12)
        Me.Setumeik.TabIndex = 62
        Me.Setumeik.Text = "[0,0]"
        Me.Setumeik.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Setumeik.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Location = New System.Drawing.Point(25, 73)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(139, 132)
        Me.Panel1.TabIndex = 65
        Me.Panel1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Fuchsia
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 14)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "枠　小"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Kdkyo)
        Me.Panel2.Controls.Add(Me.Wakub)
        Me.Panel2.Controls.Add(Me.CheckBox3)
        Me.Panel2.Controls.Add(Me.Tatey)
        Me.Panel2.Controls.Add(Me.Yokox)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Wakuw)
        Me.Panel2.Controls.Add(Me.Wakur)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Gzsize)
        Me.Panel2.Location = New System.Drawing.Point(15, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(767, 35)
        Me.Panel2.TabIndex = 67
        Me.Panel2.Visible = False
        '
        'Kdkyo
        '
        Me.Kdkyo.Image = Global.Trimming.My.Resources.Resources.rupe
        Me.Kdkyo.Location = New System.Drawing.Point(498, 5)
        Me.Kdkyo.Name = "Kdkyo"
        Me.Kdkyo.Size = New System.Drawing.Size(24, 24)
        Me.Kdkyo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Kdkyo.TabIndex = 68
        Me.Kdkyo.TabStop = False
        Me.Kdkyo.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(411, 16)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox3.TabIndex = 67
        Me.CheckBox3.Text = "背景色(白)"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(703, 6)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox2.TabIndex = 67
        Me.CheckBox2.Text = "説明表示"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'Setumeia
        '
        Me.Setumeia.AutoSize = True
        Me.Setumeia.BackColor = System.Drawing.Color.White
        Me.Setumeia.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Setumeia.ForeColor = System.Drawing.Color.Red
        Me.Setumeia.Location = New System.Drawing.Point(170, 70)
        Me.Setumeia.Name = "Setumeia"
        Me.Setumeia.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Setumeia.Size = New System.Drawing.Size(63, 19)
        Me.Setumeia.TabIndex = 73
        Me.Setumeia.Text = "コメント"
        Me.Setumeia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Setumeia.Visible = False
        '
        'Sikakud
        '
        Me.Sikakud.Image = Global.Trimming.My.Resources.Resources.sikaku
        Me.Sikakud.Location = New System.Drawing.Point(481, 150)
        Me.Sikakud.Name = "Sikakud"
        Me.Sikakud.Size = New System.Drawing.Size(8, 8)
        Me.Sikakud.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sikakud.TabIndex = 55
        Me.Sikakud.TabStop = False
        Me.Sikakud.Visible = False
        '
        'Sikaku
        '
        Me.Sikaku.Image = Global.Trimming.My.Resources.Resources.sikaku
        Me.Sikaku.Location = New System.Drawing.Point(514, 143)
        Me.Sikaku.Margin = New System.Windows.Forms.Padding(0)
        Me.Sikaku.Name = "Sikaku"
        Me.Sikaku.Size = New System.Drawing.Size(8, 8)
        Me.Sikaku.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sikaku.TabIndex = 32
        Me.Sikaku.TabStop = False
        Me.Sikaku.Visible = False
        '
        'Sikakum
        '
        Me.Sikakum.Image = Global.Trimming.My.Resources.Resources.sikaku
        Me.Sikakum.Location = New System.Drawing.Point(519, 95)
        Me.Sikakum.Name = "Sikakum"
        Me.Sikakum.Size = New System.Drawing.Size(8, 8)
        Me.Sikakum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Sikakum.TabIndex = 54
        Me.Sikakum.TabStop = False
        Me.Sikakum.Visible = False
        '
        'Kdbottom
        '
        Me.Kdbottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Kdbottom.Location = New System.Drawing.Point(392, 124)
        Me.Kdbottom.Name = "Kdbottom"
        Me.Kdbottom.Size = New System.Drawing.Size(20, 2)
        Me.Kdbottom.TabIndex = 72
        Me.Kdbottom.TabStop = False
        Me.Kdbottom.Visible = False
        '
        'Kdtop
        '
        Me.Kdtop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Kdtop.Location = New System.Drawing.Point(392, 100)
        Me.Kdtop.Name = "Kdtop"
        Me.Kdtop.Size = New System.Drawing.Size(20, 2)
        Me.Kdtop.TabIndex = 71
        Me.Kdtop.TabStop = False
        Me.Kdtop.Visible = False
        '
        'Kdright
        '
        Me.Kdright.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Kdright.Location = New System.Drawing.Point(404, 103)
        Me.Kdright.Name = "Kdright"
        Me.Kdright.Size = New System.Drawing.Size(2, 20)
        Me.Kdright.TabIndex = 70
        Me.Kdright.TabStop = False
        Me.Kdright.Visible = False
        '
        'Kdleft
        '
        Me.Kdleft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Kdleft.Location = New System.Drawing.Point(388, 101)
        Me.Kdleft.Name = "Kdleft"
        Me.Kdleft.Size = New System.Drawing.Size(2, 20)
        Me.Kdleft.TabIndex = 69
        Me.Kdleft.TabStop = False
        Me.Kdleft.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = Global.Trimming.My.Resources.Resources.gzmv
        Me.Button1.Location = New System.Drawing.Point(544, 86)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(15, 15)
        Me.Button1.TabIndex = 68
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Rupe
        '
        Me.Rupe.BackColor = System.Drawing.SystemColors.Control
        Me.Rupe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rupe.Location = New System.Drawing.Point(559, 101)
        Me.Rupe.Margin = New System.Windows.Forms.Padding(0)
        Me.Rupe.Name = "Rupe"
        Me.Rupe.Size = New System.Drawing.Size(200, 200)
        Me.Rupe.TabIndex = 39
        Me.Rupe.TabStop = False
        Me.Rupe.Visible = False
        '
        'Wakubottom
        '
        Me.Wakubottom.BackColor = System.Drawing.Color.Red
        Me.Wakubottom.Location = New System.Drawing.Point(475, 140)
        Me.Wakubottom.Name = "Wakubottom"
        Me.Wakubottom.Size = New System.Drawing.Size(36, 2)
        Me.Wakubottom.TabIndex = 17
        Me.Wakubottom.TabStop = False
        Me.Wakubottom.Visible = False
        '
        'Wakuright
        '
        Me.Wakuright.BackColor = System.Drawing.Color.Red
        Me.Wakuright.Location = New System.Drawing.Point(511, 104)
        Me.Wakuright.Name = "Wakuright"
        Me.Wakuright.Size = New System.Drawing.Size(2, 36)
        Me.Wakuright.TabIndex = 15
        Me.Wakuright.TabStop = False
        Me.Wakuright.Visible = False
        '
        'Wakutop
        '
        Me.Wakutop.BackColor = System.Drawing.Color.Red
        Me.Wakutop.Location = New System.Drawing.Point(473, 97)
        Me.Wakutop.Name = "Wakutop"
        Me.Wakutop.Size = New System.Drawing.Size(36, 2)
        Me.Wakutop.TabIndex = 16
        Me.Wakutop.TabStop = False
        Me.Wakutop.Visible = False
        '
        'Wakuleft
        '
        Me.Wakuleft.BackColor = System.Drawing.Color.Red
        Me.Wakuleft.Location = New System.Drawing.Point(471, 104)
        Me.Wakuleft.Name = "Wakuleft"
        Me.Wakuleft.Size = New System.Drawing.Size(2, 36)
        Me.Wakuleft.TabIndex = 14
        Me.Wakuleft.TabStop = False
        Me.Wakuleft.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(368, 398)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(407, 161)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'WebView21
        '
        Me.WebView21.AllowExternalDrop = True
        Me.WebView21.CreationProperties = Nothing
        Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView21.Location = New System.Drawing.Point(30, 83)
        Me.WebView21.Name = "WebView21"
        Me.WebView21.Size = New System.Drawing.Size(769, 485)
        Me.WebView21.TabIndex = 74
        Me.WebView21.Visible = False
        Me.WebView21.ZoomFactor = 1.0R
        '
        'Wkmvbtn
        '
        Me.Wkmvbtn.BackColor = System.Drawing.Color.White
        Me.Wkmvbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Wkmvbtn.Image = Global.Trimming.My.Resources.Resources.gzmv
        Me.Wkmvbtn.Location = New System.Drawing.Point(453, 88)
        Me.Wkmvbtn.Margin = New System.Windows.Forms.Padding(0)
        Me.Wkmvbtn.Name = "Wkmvbtn"
        Me.Wkmvbtn.Size = New System.Drawing.Size(15, 15)
        Me.Wkmvbtn.TabIndex = 75
        Me.Wkmvbtn.UseVisualStyleBackColor = False
        Me.Wkmvbtn.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(388, 62)
        Me.TextBox1.MaxLength = 200
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(391, 19)
        Me.TextBox1.TabIndex = 76
        Me.TextBox1.Text = "https://"
        Me.TextBox1.Visible = False
        Me.TextBox1.WordWrap = False
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(367, 62)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(19, 19)
        Me.Button2.TabIndex = 77
        Me.Button2.Text = "＜"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Image = Global.Trimming.My.Resources.Resources.roopes
        Me.Button3.Location = New System.Drawing.Point(760, 62)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(19, 19)
        Me.Button3.TabIndex = 78
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'ButtonEx1
        '
        Me.ButtonEx1.Location = New System.Drawing.Point(15, 377)
        Me.ButtonEx1.Name = "ButtonEx1"
        Me.ButtonEx1.Size = New System.Drawing.Size(66, 23)
        Me.ButtonEx1.TabIndex = 35
        Me.ButtonEx1.Text = "ButtonEx1"
        Me.ButtonEx1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.Trimming.My.Resources.Resources.titletr
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Wkmvbtn)
        Me.Controls.Add(Me.Sikakud)
        Me.Controls.Add(Me.Sikaku)
        Me.Controls.Add(Me.Sikakum)
        Me.Controls.Add(Me.Setumeia)
        Me.Controls.Add(Me.Kdbottom)
        Me.Controls.Add(Me.Kdtop)
        Me.Controls.Add(Me.Kdright)
        Me.Controls.Add(Me.Kdleft)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Setumei)
        Me.Controls.Add(Me.Setumeik)
        Me.Controls.Add(Me.Rupe)
        Me.Controls.Add(Me.Wakubottom)
        Me.Controls.Add(Me.Wakuright)
        Me.Controls.Add(Me.Wakutop)
        Me.Controls.Add(Me.Wakuleft)
        Me.Controls.Add(Me.ButtonEx1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.WebView21)
        Me.Controls.Add(Me.TextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximumSize = New System.Drawing.Size(3000, 2000)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "THE画像加工[切取]"
        CType(Me.Yokox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.Tatey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Kdkyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sikakud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sikaku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sikakum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kdbottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kdtop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kdright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kdleft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rupe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Wakubottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Wakuright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Wakutop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Wakuleft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Yokox As NumericUpDown
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Tatey As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Wakuleft As PictureBox
    Friend WithEvents Wakuright As PictureBox
    Friend WithEvents Wakutop As PictureBox
    Friend WithEvents Wakubottom As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Gzsize As Label
    Friend WithEvents Wakub As Button
    Friend WithEvents Wakuw As Button
    Friend WithEvents Wakur As Button
    Friend WithEvents Gzcopy As ToolStripMenuItem
    Friend WithEvents Sikaku As PictureBox
    Friend WithEvents ButtonEx1 As ButtonEx
    Friend WithEvents Setumei As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Rupe As PictureBox
    Friend WithEvents Sikakum As PictureBox
    Friend WithEvents Sikakud As PictureBox
    Friend WithEvents SyuryoMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents Setumeik As Label
    Friend WithEvents Gsave As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Kdleft As PictureBox
    Friend WithEvents Kdright As PictureBox
    Friend WithEvents Kdtop As PictureBox
    Friend WithEvents Kdbottom As PictureBox
    Friend WithEvents Setumeia As Label
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents Gzyomi As ToolStripMenuItem
    Friend WithEvents Gzpast As ToolStripMenuItem
    Friend WithEvents Kdkyo As PictureBox
    Friend WithEvents Webmenu As ToolStripMenuItem
    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents Wkmvbtn As Button
    Friend WithEvents YahooToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GoogleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
End Class
