Partial Class Narabikae
    Inherits System.Windows.Forms.Form

	'フォームは dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton3x3 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton5x5 As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonHinto As System.Windows.Forms.Button
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonMaitta As System.Windows.Forms.Button
    Friend WithEvents ButtonKaishi As System.Windows.Forms.Button
    Friend WithEvents RadioButton4x4 As System.Windows.Forms.RadioButton

    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使って変更できます。  
	'コード エディタは使用しないでください。
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Narabikae))
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.ImageList = New System.Windows.Forms.ImageList()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer()
        Me.ButtonMaitta = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ButtonKaishi = New System.Windows.Forms.Button()
        Me.ButtonHinto = New System.Windows.Forms.Button()
        Me.RadioButton3x3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4x4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5x5 = New System.Windows.Forms.RadioButton()
        Me.MainMenu.MenuItems.Add(Me.MenuItem1)
        Me.MenuItem1.Text = "操作案内と著作権の表示"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(10, 104)
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(42, 104)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(74, 104)
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(106, 104)
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(138, 104)
        Me.PictureBox5.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(10, 136)
        Me.PictureBox6.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(42, 136)
        Me.PictureBox7.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(74, 136)
        Me.PictureBox8.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(106, 136)
        Me.PictureBox9.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(138, 136)
        Me.PictureBox10.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(10, 168)
        Me.PictureBox11.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(42, 168)
        Me.PictureBox12.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(74, 168)
        Me.PictureBox13.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(106, 168)
        Me.PictureBox14.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(138, 168)
        Me.PictureBox15.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(10, 200)
        Me.PictureBox16.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(42, 200)
        Me.PictureBox17.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(74, 200)
        Me.PictureBox18.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(106, 200)
        Me.PictureBox19.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(138, 200)
        Me.PictureBox20.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(10, 232)
        Me.PictureBox21.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(42, 232)
        Me.PictureBox22.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(74, 232)
        Me.PictureBox23.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(106, 232)
        Me.PictureBox24.Size = New System.Drawing.Size(32, 32)
        '
        'PictureBox25
        '
        Me.PictureBox25.Location = New System.Drawing.Point(138, 232)
        Me.PictureBox25.Size = New System.Drawing.Size(32, 32)
        '
        'ImageList
        '
        Me.ImageList.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList.ImageSize = New System.Drawing.Size(32, 32)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSalmon
        Me.Panel1.Location = New System.Drawing.Point(8, 102)
        Me.Panel1.Size = New System.Drawing.Size(164, 164)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(8, 90)
        Me.Label1.Size = New System.Drawing.Size(228, 12)
        Me.Label1.Text = "経過時間とヒント回数"
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'ButtonMaitta
        '
        Me.ButtonMaitta.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular)
        Me.ButtonMaitta.Location = New System.Drawing.Point(182, 178)
        Me.ButtonMaitta.Size = New System.Drawing.Size(52, 22)
        Me.ButtonMaitta.Text = "まいった"
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular)
        Me.ListBox2.Items.Add("ここに画像データ名を表示")
        Me.ListBox2.Location = New System.Drawing.Point(2, 53)
        Me.ListBox2.Size = New System.Drawing.Size(236, 35)
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(2, 2)
        Me.TextBox1.Multiline = True
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(236, 260)
        Me.TextBox1.Text = "操作案内" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "①このソフトは古典的なスライダーゲームです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "②問題の画像をオリジナルにできます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　１升は、32x32ピクセルです。3x3で96x96ピクセル。4x4で128x128。5x5で160x160ピクセル。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　補足すると、5x5の問題は160x160ピクセルを縦横5分割しているということ。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　問題を作成したらプログラムと同じフォルダに配置してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "    出力フォルダーは、PocketPC版　\Program Files\Narabi2***　/　PocketPC & Windows共通版　ご自身でコピーした場所。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "注意)青葉作成のWindowsソフト、画像分割を使うと ファイル名1.bmp ～ ファイル名25.bmp となります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　問題別（5x5など）のファイル名をお勧めします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　また、画像を読込み後、ストレッチをかけていますので大きさはだいたいでOKです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "③問題の画像表示が、ものによって２５６色程度になってしまいます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "著作権と免責事項" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "このソフトはフリーソフトです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "①著作権は、作成者の青葉（あおば）にあります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "②配布は、できるだけ http://aoba.example/ からのダウンロードでお願いします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　雑誌・書籍などの場合は、事前に http://aoba.example/ の お問い合わせ より、その旨メールをくださればコピーでの配布を許可します。（稀にお断りする場合もあります）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "③免責事項は、このソフトを利用した結果における損害の如何なる責任も作成者は負いません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　また、バグ修正やバージョンアップ、サポート義務も負いません。"
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox2.Location = New System.Drawing.Point(2, 2)
        Me.TextBox2.Multiline = True
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(236, 50)
        Me.TextBox2.Text = "並び換えゲーム（スライダー）のやり方" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "①問題の数（４・５・６）を選択する。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "②絵を問題の数に注意して選択し、開始をクリック。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　ファイル名_3x3（数字が盤の数）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　最初は、全部対応のSuuzi_3x3-5x5が簡単です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "③空を利用し画像を移動させ完成させる。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "　移動は、空を中心に上下左右。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "④ヒントは、完成画像。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "⑤まいったでの画像の表示。"
        '
        'ButtonKaishi
        '
        Me.ButtonKaishi.Location = New System.Drawing.Point(182, 108)
        Me.ButtonKaishi.Size = New System.Drawing.Size(52, 34)
        Me.ButtonKaishi.Text = "開始"
        '
        'ButtonHinto
        '
        Me.ButtonHinto.Location = New System.Drawing.Point(182, 148)
        Me.ButtonHinto.Size = New System.Drawing.Size(52, 22)
        Me.ButtonHinto.Text = "ヒント"
        '
        'RadioButton3x3
        '
        Me.RadioButton3x3.Location = New System.Drawing.Point(184, 210)
        Me.RadioButton3x3.Size = New System.Drawing.Size(50, 18)
        Me.RadioButton3x3.Text = "３ｘ３"
        '
        'RadioButton4x4
        '
        Me.RadioButton4x4.Location = New System.Drawing.Point(184, 228)
        Me.RadioButton4x4.Size = New System.Drawing.Size(50, 18)
        Me.RadioButton4x4.Text = "４ｘ４"
        '
        'RadioButton5x5
        '
        Me.RadioButton5x5.Checked = True
        Me.RadioButton5x5.Location = New System.Drawing.Point(184, 246)
        Me.RadioButton5x5.Size = New System.Drawing.Size(50, 18)
        Me.RadioButton5x5.Text = "５ｘ５"
        '
        'Narabikae
        '
        Me.ClientSize = New System.Drawing.Size(240, 272)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.RadioButton5x5)
        Me.Controls.Add(Me.RadioButton4x4)
        Me.Controls.Add(Me.RadioButton3x3)
        Me.Controls.Add(Me.ButtonHinto)
        Me.Controls.Add(Me.ButtonKaishi)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ButtonMaitta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox21)
        Me.Controls.Add(Me.PictureBox22)
        Me.Controls.Add(Me.PictureBox23)
        Me.Controls.Add(Me.PictureBox24)
        Me.Controls.Add(Me.PictureBox25)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox18)
        Me.Controls.Add(Me.PictureBox19)
        Me.Controls.Add(Me.PictureBox20)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.Text = "並び換えゲーム v2.0.0 cf1f1"

    End Sub

End Class
