' Runs a sliding-tile picture puzzle on a 3x3, 4x4 or 5x5 board. The tile images are numbered
' bitmap files found in the program's folder. The start button maps board slots onto a fixed 5x5
' grid of picture boxes, loads that set's images, deals a random order that can be solved, and
' starts the clock. Each click on a box goes to the move routine for the current size, which
' slides the tile into the gap through GNSwap; KanseiChk then tests for a solved board. SGNo holds
' the board state for every handler, and SGHintFg blocks moves while the hint view or the given-up
' picture is shown. A resize handler places the same 25 boxes in a portrait or a landscape layout.
Option Strict Off
Option Explicit On

Imports System.IO

Public Class Narabikae
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード " 

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

#End Region

	''' <summary>
	''' Board slots 1 to 25 in row-major order, filled by MasuSettei; element 0 is never set. The
	''' click handler learns a box's slot from its Text, so this mapping and the Text written in
	''' FileRead must agree.
	''' </summary>
	Dim SGPB(25) As System.Windows.Forms.PictureBox
	''' <summary>
	''' Element 0 holds the tile number chosen as the gap. Elements 1 to Masu hold the tile now in
	''' each slot. Whichever slot holds the value SGNo(0) is drawn blank, and the board is solved
	''' when every slot i holds i.
	''' </summary>
	Dim SGNo(25) As Integer
	''' <summary>
	''' Timer ticks since the last start, shown by Timer_Tick as hours, minutes and seconds.
	''' </summary>
	Dim SGTCt As Integer
	''' <summary>
	''' Hints used in the current game; counted each time the hint view is switched on.
	''' </summary>
	Dim SGHintCt As Integer
	Dim SGTCtMax As Integer
	Dim SGHintCtMax As Integer
	''' <summary>
	''' True while the hint view or the given-up picture is shown, and after a solve.
	''' PictureBox_Click ignores clicks while it is set. It is cleared by a new start or by
	''' switching the hint view off.
	''' </summary>
	Dim SGHintFg As Boolean

	''' <summary>
	''' Blank-tile image, taken from the designer's ImageList before FileRead clears that list.
	''' FileRead puts it back at index 0 so that index i lines up with tile i.
	''' </summary>
	Dim KuImg As Image
	''' <summary>
	''' Drawn in the slot whose bitmap failed to load.
	''' </summary>
	Dim BaImg As Image
    ''' <summary>
    ''' Folder of the running assembly, where the numbered bitmaps are looked up.
    ''' </summary>
    Private NaraCreDir As String
    ''' <summary>
    ''' Form width at the last layout pass; 0 until the first resize.
    ''' </summary>
    Private DisplayWidth As Integer
    ''' <summary>
    ''' Number of board cells for the current game: 9, 16 or 25, and 0 until the first start.
    ''' </summary>
    Private Masu As Integer

	Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New Narabikae)
	End Sub

    'プログラムの開始
	Private Sub SliderGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.ControlBox = True '戻るボタン
		Me.MinimizeBox = False  '最小化ボタン

		' Hint and give-up stay disabled until a game starts, because both redraw from SGNo and
		' Masu, which only the start fills.
		ButtonKaishi.Enabled = True
		ButtonHinto.Enabled = False
        ButtonMaitta.Enabled = False
        ListBox2.Visible = True

        NaraCreDir = Path.GetDirectoryName(Reflection.[Assembly].GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
        Try
            'バグ修正
            'PebbleでDirectoryInfo Error パスに次の無効な文字が含まれています。
            If 0 < InStr(NaraCreDir, "file:\") Then
                ' The prefix "file:\" is six characters long, so Mid from position 7 keeps the
                ' plain folder path after it.
                NaraCreDir = Mid(NaraCreDir, 7)
            End If

            Dim di As New DirectoryInfo(NaraCreDir)
            Dim fi As FileInfo
            Dim fiAll As FileInfo() = di.GetFiles()
            Dim CtN As Integer
            ListBox2.Items.Clear()
            For Each fi In fiAll
                ' A picture set is offered when its ninth bitmap exists, the least a 3x3 board
                ' needs. The entry is the name before "9.bmp", e.g. "cat9.bmp" gives "cat". A name
                ' ending in "19.bmp" also contains "9.bmp", so it is skipped to keep "cat19.bmp"
                ' from adding "cat1".
                CtN = InStr(fi.Name, "9.bmp")
                If 0 <> InStr(fi.Name, "19.bmp") Then
                    CtN = 0
                End If
                If 0 <> CtN Then
                    ListBox2.Items.Add(Mid(fi.Name, 1, CtN - 1))
                End If
            Next
            ' With no matching file the list is empty, so setting index 0 throws. The empty Catch
            ' then leaves the list with no selection; the same Catch also swallows errors from
            ' reading the folder.
            ListBox2.SelectedIndex = 0
        Catch ex As Exception
        End Try

		' Read after the Try so they are set even when the folder scan fails, and before any
		' FileRead, which clears ImageList.
		KuImg = ImageList.Images(0)
		BaImg = ImageList.Images(1)

	End Sub

    ''' <summary>
    ''' Binds slots 1 to Masu to the top-left square of the 5x5 grid of boxes, which are numbered
    ''' five per row. For 3x3, slots 1 to 9 get boxes 1, 2, 3, 6, 7, 8, 11, 12 and 13. The leftover
    ''' boxes fill slots Masu+1 to 25 only so the loops below can hide them. Case Else covers 5x5
    ''' and any state where neither of the first two buttons is checked.
    ''' </summary>
    Private Sub MasuSettei()
        Select Case True
            Case RadioButton3x3.Checked
                SGPB(1) = PictureBox1
                SGPB(2) = PictureBox2
                SGPB(3) = PictureBox3
                SGPB(4) = PictureBox6
                SGPB(5) = PictureBox7
                SGPB(6) = PictureBox8
                SGPB(7) = PictureBox11
                SGPB(8) = PictureBox12
                SGPB(9) = PictureBox13
                Masu = 9
                SGPB(10) = PictureBox4
                SGPB(11) = PictureBox5
                SGPB(12) = PictureBox9
                SGPB(13) = PictureBox10
                SGPB(14) = PictureBox14
                SGPB(15) = PictureBox15
                SGPB(16) = PictureBox16
                SGPB(17) = PictureBox17
                SGPB(18) = PictureBox18
                SGPB(19) = PictureBox19
                SGPB(20) = PictureBox20
                SGPB(21) = PictureBox21
                SGPB(22) = PictureBox22
                SGPB(23) = PictureBox23
                SGPB(24) = PictureBox24
                SGPB(25) = PictureBox25
            Case RadioButton4x4.Checked
                SGPB(1) = PictureBox1
                SGPB(2) = PictureBox2
                SGPB(3) = PictureBox3
                SGPB(4) = PictureBox4
                SGPB(5) = PictureBox6
                SGPB(6) = PictureBox7
                SGPB(7) = PictureBox8
                SGPB(8) = PictureBox9
                SGPB(9) = PictureBox11
                SGPB(10) = PictureBox12
                SGPB(11) = PictureBox13
                SGPB(12) = PictureBox14
                SGPB(13) = PictureBox16
                SGPB(14) = PictureBox17
                SGPB(15) = PictureBox18
                SGPB(16) = PictureBox19
                Masu = 16
                SGPB(17) = PictureBox5
                SGPB(18) = PictureBox10
                SGPB(19) = PictureBox15
                SGPB(20) = PictureBox20
                SGPB(21) = PictureBox21
                SGPB(22) = PictureBox22
                SGPB(23) = PictureBox23
                SGPB(24) = PictureBox24
                SGPB(25) = PictureBox25
            Case Else
                SGPB(1) = PictureBox1
                SGPB(2) = PictureBox2
                SGPB(3) = PictureBox3
                SGPB(4) = PictureBox4
                SGPB(5) = PictureBox5
                SGPB(6) = PictureBox6
                SGPB(7) = PictureBox7
                SGPB(8) = PictureBox8
                SGPB(9) = PictureBox9
                SGPB(10) = PictureBox10
                SGPB(11) = PictureBox11
                SGPB(12) = PictureBox12
                SGPB(13) = PictureBox13
                SGPB(14) = PictureBox14
                SGPB(15) = PictureBox15
                SGPB(16) = PictureBox16
                SGPB(17) = PictureBox17
                SGPB(18) = PictureBox18
                SGPB(19) = PictureBox19
                SGPB(20) = PictureBox20
                SGPB(21) = PictureBox21
                SGPB(22) = PictureBox22
                SGPB(23) = PictureBox23
                SGPB(24) = PictureBox24
                SGPB(25) = PictureBox25
                Masu = 25
        End Select

        ' All 25 boxes are shown or hidden here, so a smaller board leaves no tiles from a larger
        ' one visible.
        Dim i As Integer
        For i = 1 To Masu
            SGPB(i).Visible = True
        Next
        For i = Masu + 1 To 25
            SGPB(i).Visible = False
        Next
        Return
    End Sub

    ''' <summary>
    ''' Loads "prefix &amp; i &amp; .bmp" for i = 1 to Masu into ImageList indexes 1 to Masu, after
    ''' the blank at 0, so on success ImageList.Images(n) is the picture of tile n. Each slot's Text
    ''' is set to its slot number for PictureBox_Click. At the first failing file it marks that slot
    ''' with BaImg, blanks the later slots and returns False.
    ''' </summary>
    Private Function FileRead() As Boolean
        '空のデータを設定する
        Dim i As Integer
        Dim FName As String

        ImageList.Images.Clear()
        ImageList.Images.Add(KuImg)
        For i = 1 To Masu
            ' The prefix comes from Load's list, e.g. "cat" with i = 12 gives "cat12.bmp".
            FName = ListBox2.SelectedItem & CStr(i) & ".bmp"
            Try
                ImageList.Images.Add(New Bitmap(Path.Combine(NaraCreDir, FName)))
                SGPB(i).Image = ImageList.Images(i)
                SGPB(i).Text = CStr(i)
            Catch ex As Exception
                SGPB(i).Image = BaImg
                MsgBox(FName & " の読込みに失敗しました", , "終了")
                For j As Integer = i + 1 To Masu
                    SGPB(j).Image = KuImg
                Next
                Return False
            End Try
        Next
        Return True
    End Function

	''' <summary>
	''' Each tick adds one to SGTCt and splits it into H:M:S. For example, 3725 gives H = 1, M =
	''' (3725 - 3600) \ 60 = 2 and S = 3725 - 3600 - 120 = 5, shown as "01:02:05". The hint count is
	''' rewritten here too, so a new hint shows at the next tick.
	''' </summary>
	Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
		Dim M As Integer
		Dim H As Integer
		Dim S As Integer

		SGTCt = SGTCt + 1
		H = SGTCt \ 3600
		M = (SGTCt - H * 3600) \ 60
		S = SGTCt - H * 3600 - M * 60
		Label1.Text = "経過 →  " & Format(H, "0#") & ":" & Format(M, "0#") & ":" & Format(S, "0#") & "   ヒント →  " & CStr(SGHintCt)

    End Sub

    ''' <summary>
    ''' Starts a game: it sizes the board, loads the pictures, deals a random solvable order, draws
    ''' it and starts the clock. If loading fails it returns before the buttons, counters or timer
    ''' change.
    ''' </summary>
    Private Sub ButtonKaishi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKaishi.Click
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim n As Integer

        MasuSettei()

        If Not FileRead() Then
            Exit Sub
        End If

        Label1.ForeColor = System.Drawing.Color.DimGray
        Panel1.BackColor = System.Drawing.Color.LightSalmon
        SGHintCt = 0
        SGHintFg = False

        ' The size buttons stay locked until the game is solved or given up; KanseiChk and
        ' ButtonMaitta_Click unlock them.
        ButtonKaishi.Enabled = False
        ButtonHinto.Enabled = True
        ButtonMaitta.Enabled = True
        RadioButton3x3.Enabled = False
        RadioButton4x4.Enabled = False
        RadioButton5x5.Enabled = False

        For i = 0 To Masu
            SGNo(i) = 0
        Next
        Label1.Text = ""
        SGTCt = 0

        Randomize()
        ' The gap can be any tile number from 1 to Masu; its home slot is where the blank belongs
        ' when solved. Rnd is below 1, so Int(Masu * Rnd()) runs from 0 to Masu-1.
        SGNo(0) = Int(Masu * Rnd()) + 1
        ' Fills slots 1 to Masu with a random permutation by retrying. A value already used in an
        ' earlier slot jumps to Hikinaoshi, which steps i back so that Next draws the same slot
        ' again. A fresh value jumps past it to Tsugi.
        For i = 1 To Masu
            Randomize()
            SGNo(i) = Int(Masu * Rnd()) + 1
            For j = 1 To i - 1
                If SGNo(i) = SGNo(j) Then
                    GoTo Hikinaoshi
                End If
            Next
            GoTo Tsugi

Hikinaoshi:
            i = i - 1
Tsugi:
        Next

        ' A slide swaps the gap with a neighbour, which flips both the parity of the order and the
        ' parity of the gap's distance from its home slot SGNo(0). The board can be solved only
        ' when the two agree; if not, swapping two tiles other than the gap makes them agree.
        n = CInt(Math.Sqrt(Masu))
        ' k starts at 0 as a fresh local. It counts the inversions among slots 1 to Masu, then
        ' adds the row and column distance between the slot holding the gap tile and the gap's
        ' home slot. Example on 3x3 with gap tile 5 in slot 9: rows (8\3) - (4\3) = 1 and columns
        ' (8 Mod 3) - (4 Mod 3) = 1, which adds 2.
        For i = 1 To Masu
            For j = i + 1 To Masu
                If SGNo(i) > SGNo(j) Then k = k + 1
            Next
            If SGNo(i) = SGNo(0) Then k = k + Math.Abs((i - 1) \ n - (SGNo(0) - 1) \ n) + Math.Abs((i - 1) Mod n - (SGNo(0) - 1) Mod n)
        Next
        If k Mod 2 = 1 Then
            ' Swapping two neighbouring slots changes the inversion count by exactly one and
            ' leaves the gap where it is, so k becomes even. Slots 1 and 2 are used unless one of
            ' them holds the gap; then Masu-1 and Masu are used, which cannot also hold it because
            ' Masu is at least 9.
            i = IIf(SGNo(1) = SGNo(0) Or SGNo(2) = SGNo(0), Masu - 1, 1)
            j = SGNo(i)
            SGNo(i) = SGNo(i + 1)
            SGNo(i + 1) = j
        End If

        ' Each slot shows its tile's picture, except the slot holding the gap tile, which shows
        ' the blank at index 0.
        For i = 1 To Masu
            SGPB(i).Image = ImageList.Images(SGNo(i))
            If SGNo(i) = SGNo(0) Then
                SGPB(i).Image = ImageList.Images(0)
            End If
        Next

        ' SGTCt was reset above, so the clock counts from zero once the board is drawn.
        Timer.Enabled = True
    End Sub
    ''' <summary>
    ''' Moves the tile in slot no into the gap when the gap is directly left, right, above or below
    ''' it on the 5-wide board (±1 or ±5); otherwise it beeps. Edge and corner slots test only
    ''' neighbours that exist. This keeps indexes within 1 to 25 and stops ±1 from wrapping into the
    ''' next row; for example, slot 5 never tests slot 6. Only one slot holds the gap number, so at
    ''' most one Case matches, and a click on the gap itself matches none.
    ''' </summary>
    Private Sub Idou5x5(ByVal no As Integer)
        Select Case no
            Case 1
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case 2, 3, 4
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case 5
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case 6, 11, 16
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case 10, 15, 20
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case 21
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case Else
                        Beep()
                End Select
            Case 22, 23, 24
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case Else
                        Beep()
                End Select
            Case 25
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case Else
                        Beep()
                End Select
            Case 7, 8, 9, 12, 13, 14, 17, 18, 19
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 5)
                        GNSwap(no, no - 5)
                    Case SGNo(no + 5)
                        GNSwap(no, no + 5)
                    Case Else
                        Beep()
                End Select
            Case Else
                Beep()
        End Select
    End Sub

    ''' <summary>
    ''' Works like Idou5x5 on a 4-wide board with vertical neighbours at ±4. For example, slot 8 on
    ''' the right edge tests 7, 4 and 12 but not 9.
    ''' </summary>
    Private Sub Idou4x4(ByVal no As Integer)
        Select Case no
            Case 1
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case 2, 3
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case 4
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case 5, 9
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case 8, 12
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case 13
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case Else
                        Beep()
                End Select
            Case 14, 15
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case Else
                        Beep()
                End Select
            Case 16
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case Else
                        Beep()
                End Select
            Case 6, 7, 10, 11
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 4)
                        GNSwap(no, no - 4)
                    Case SGNo(no + 4)
                        GNSwap(no, no + 4)
                    Case Else
                        Beep()
                End Select
            Case Else
                Beep()
        End Select
    End Sub

    ''' <summary>
    ''' Works like Idou5x5 on a 3-wide board with vertical neighbours at ±3; the centre slot 5 is
    ''' the only one with four neighbours.
    ''' </summary>
    Private Sub Idou3x3(ByVal no As Integer)
        Select Case no
            Case 1
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case 2
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case 3
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case 4
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case 6
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case 7
                Select Case SGNo(0)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case Else
                        Beep()
                End Select
            Case 8
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case Else
                        Beep()
                End Select
            Case 9
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case Else
                        Beep()
                End Select
            Case 5
                Select Case SGNo(0)
                    Case SGNo(no - 1)
                        GNSwap(no, no - 1)
                    Case SGNo(no + 1)
                        GNSwap(no, no + 1)
                    Case SGNo(no - 3)
                        GNSwap(no, no - 3)
                    Case SGNo(no + 3)
                        GNSwap(no, no + 3)
                    Case Else
                        Beep()
                End Select
            Case Else
                Beep()
        End Select
    End Sub

    ''' <summary>
    ''' Handles clicks on all 25 boxes. The box's Text, written by FileRead, gives its slot number,
    ''' and a box whose Text is not numeric is ignored.
    ''' </summary>
    Private Sub PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click, PictureBox10.Click, PictureBox11.Click, PictureBox12.Click, PictureBox13.Click, PictureBox14.Click, PictureBox15.Click, PictureBox16.Click, PictureBox17.Click, PictureBox18.Click, PictureBox19.Click, PictureBox2.Click, PictureBox20.Click, PictureBox21.Click, PictureBox22.Click, PictureBox23.Click, PictureBox24.Click, PictureBox25.Click, PictureBox3.Click, PictureBox4.Click, PictureBox5.Click, PictureBox6.Click, PictureBox7.Click, PictureBox8.Click, PictureBox9.Click
        Dim no As Integer

        ' Moves are blocked while the hint picture or the given-up picture is shown, and once the
        ' board is solved.
        If SGHintFg Then
            Exit Sub
        End If

        If Not IsNumeric(CType(sender, System.Windows.Forms.PictureBox).Text) Then
            Exit Sub
        End If

        no = CInt(CType(sender, System.Windows.Forms.PictureBox).Text)
        ' Masu selects the move rules; any other value, such as 0 before the first start, tries no
        ' move.
        Select Case Masu
            Case 9
                Idou3x3(no)
            Case 16
                Idou4x4(no)
            Case 25
                Idou5x5(no)
        End Select
        ' Runs after every click, including clicks that only beeped.
        KanseiChk()
        Return
    End Sub

    ''' <summary>
    ''' Slides the tile in slot s1 into slot s2; callers pass s2 only when it holds the gap tile.
    ''' Afterwards s1 holds the gap number and shows the blank. SGNo thus stays a permutation of 1
    ''' to Masu, and the pictures keep matching it.
    ''' </summary>
    Private Sub GNSwap(ByVal s1 As Integer, ByVal s2 As Integer)
        SGPB(s2).Image = SGPB(s1).Image
        SGPB(s1).Image = ImageList.Images(0)
        SGNo(s2) = SGNo(s1)
        SGNo(s1) = SGNo(0)
    End Sub

    ''' <summary>
    ''' The board counts as solved only when every slot i holds tile i, gap included, so the gap
    ''' must also be back in its home slot. The GoTo leaves at the first mismatch.
    ''' </summary>
    Private Sub KanseiChk()
        Dim i As Integer

        For i = 1 To Masu
            If SGNo(i) <> i Then GoTo Mikansei
        Next

        ' The timer stops here, so the appended text stays until the next start, and SGHintFg
        ' blocks further clicks on the finished board until the next start resets it.
        SGHintFg = True
        Label1.ForeColor = System.Drawing.Color.Red
        Label1.Text = Label1.Text & "  完成!!!"
        Panel1.BackColor = System.Drawing.Color.Red
        Timer.Enabled = False

        ButtonKaishi.Enabled = True
        ButtonHinto.Enabled = False
        ButtonMaitta.Enabled = False
        RadioButton3x3.Enabled = True
        RadioButton4x4.Enabled = True
        RadioButton5x5.Enabled = True

Mikansei:
    End Sub

    ''' <summary>
    ''' Switches between the live board and a preview of the solved picture. The preview draws tile
    ''' i in slot i, with the gap's home slot blank. SGNo is not touched, so switching back redraws
    ''' the game exactly as it was. Give-up is disabled during the preview, and the timer keeps
    ''' running.
    ''' </summary>
    Private Sub ButtonHinto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHinto.Click
        Dim i As Integer

        SGHintFg = Not SGHintFg

        If SGHintFg Then
            ButtonMaitta.Enabled = False
            ButtonHinto.Text = "戻る"
            SGHintCt = SGHintCt + 1
            For i = 1 To Masu
                SGPB(i).Image = ImageList.Images(i)
                If i = SGNo(0) Then
                    SGPB(i).Image = ImageList.Images(0)
                End If
            Next
        Else
            ButtonMaitta.Enabled = True
            ButtonHinto.Text = "ヒント"
            For i = 1 To Masu
                SGPB(i).Image = ImageList.Images(SGNo(i))
                If SGNo(i) = SGNo(0) Then
                    SGPB(i).Image = ImageList.Images(0)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives up: it stops the timer, re-enables the start controls and shows the whole picture,
    ''' with the gap tile's own image instead of the blank. This button is enabled only while
    ''' SGHintFg is False, so the toggle sets it True and blocks further moves. SGNo is set to the
    ''' solved order, but KanseiChk is not called, so no completion text appears.
    ''' </summary>
    Private Sub ButtonMaitta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMaitta.Click
        Dim i As Integer

        Timer.Enabled = False
        ButtonKaishi.Enabled = True
        ButtonHinto.Enabled = False
        ButtonMaitta.Enabled = False
        RadioButton3x3.Enabled = True
        RadioButton4x4.Enabled = True
        RadioButton5x5.Enabled = True

        SGHintFg = Not SGHintFg
        For i = 1 To Masu
            SGPB(i).Image = ImageList.Images(i)
            SGNo(i) = i
        Next
    End Sub

    '操作案内メニュー
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        '操作案内と著作権の表示中なら
        If TextBox1.Visible Then
            ' TextBox1's visibility tells whether the help text is showing. Only TextBox2, Panel1
            ' and the bottom row of boxes switch with it; the other controls keep their state.
            TextBox1.Visible = False
            TextBox2.Visible = True
            Panel1.Visible = True
            ' The bottom row belongs to the board only on 5x5, or before the first start, when
            ' the whole grid shows.
            PictureBox21.Visible = Masu <> 9 And Masu <> 16
            PictureBox22.Visible = Masu <> 9 And Masu <> 16
            PictureBox23.Visible = Masu <> 9 And Masu <> 16
            PictureBox24.Visible = Masu <> 9 And Masu <> 16
            PictureBox25.Visible = Masu <> 9 And Masu <> 16
            MenuItem1.Text = "操作案内と著作権の表示"
        Else
            TextBox2.Visible = False
            Panel1.Visible = False
            PictureBox21.Visible = False
            PictureBox22.Visible = False
            PictureBox23.Visible = False
            PictureBox24.Visible = False
            PictureBox25.Visible = False
            TextBox1.Visible = True
            MenuItem1.Text = "操作案内と著作権を閉じる"
        End If
    End Sub

    'フォームのサイズ変更
    Public Sub TateYoko(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Only width changes re-run the layout, so height-only resizes are ignored. DisplayWidth
        ' starts at 0, so the first resize always lays out.
        If DisplayWidth = CType(sender, Narabikae).Width Then
            Exit Sub
        End If

        DisplayWidth = CType(sender, Narabikae).Width

        ' Portrait is used when the form is taller than it is wide. Both branches place the 5x5
        ' grid at a 32-pixel pitch, with Panel1 2 pixels above and left of box 1. For example,
        ' portrait box 7 in row 1, column 1 sits at (10 + 32, 104 + 32) = (42, 136).
        If DisplayWidth < CType(sender, Narabikae).Height Then
            '縦版
            Me.ClientSize = New Drawing.Size(240, 272)
            TextBox2.Location = New Drawing.Point(2, 2)
            TextBox2.Size = New Drawing.Size(236, 50)
            ListBox2.Location = New Drawing.Point(2, 53)
            ListBox2.Size = New Drawing.Size(236, 35)
            Label1.Location = New Drawing.Point(8, 90)
            ButtonKaishi.Location = New Drawing.Point(182, 108)
            ButtonHinto.Location = New Drawing.Point(182, 148)
            ButtonMaitta.Location = New Drawing.Point(182, 178)
            RadioButton3x3.Location = New Drawing.Point(184, 210)
            RadioButton4x4.Location = New Drawing.Point(184, 228)
            RadioButton5x5.Location = New Drawing.Point(184, 246)

            Panel1.Location = New Drawing.Point(8, 102)
            PictureBox1.Location = New Drawing.Point(10, 104)
            PictureBox2.Location = New Drawing.Point(42, 104)
            PictureBox3.Location = New Drawing.Point(74, 104)
            PictureBox4.Location = New Drawing.Point(106, 104)
            PictureBox5.Location = New Drawing.Point(138, 104)
            PictureBox6.Location = New Drawing.Point(10, 136)
            PictureBox7.Location = New Drawing.Point(42, 136)
            PictureBox8.Location = New Drawing.Point(74, 136)
            PictureBox9.Location = New Drawing.Point(106, 136)
            PictureBox10.Location = New Drawing.Point(138, 136)

            PictureBox11.Location = New Drawing.Point(10, 168)
            PictureBox12.Location = New Drawing.Point(42, 168)
            PictureBox13.Location = New Drawing.Point(74, 168)
            PictureBox14.Location = New Drawing.Point(106, 168)
            PictureBox15.Location = New Drawing.Point(138, 168)
            PictureBox16.Location = New Drawing.Point(10, 200)
            PictureBox17.Location = New Drawing.Point(42, 200)
            PictureBox18.Location = New Drawing.Point(74, 200)
            PictureBox19.Location = New Drawing.Point(106, 200)
            PictureBox20.Location = New Drawing.Point(138, 200)
            PictureBox21.Location = New Drawing.Point(10, 232)
            PictureBox22.Location = New Drawing.Point(42, 232)
            PictureBox23.Location = New Drawing.Point(74, 232)
            PictureBox24.Location = New Drawing.Point(106, 232)
            PictureBox25.Location = New Drawing.Point(138, 232)

            TextBox1.Location = New Drawing.Point(2, 2)
            TextBox1.Size = New Drawing.Size(236, 260)
        Else
            '横版
            Me.ClientSize = New Drawing.Size(322, 186)
            TextBox2.Location = New Drawing.Point(2, 2)
            TextBox2.Size = New Drawing.Size(88, 98)
            ListBox2.Location = New Drawing.Point(2, 102)
            ListBox2.Size = New Drawing.Size(88, 79)
            Label1.Location = New Drawing.Point(92, 6)
            Label1.Size = New Drawing.Size(228, 12)
            ButtonKaishi.Location = New Drawing.Point(264, 24)
            ButtonHinto.Location = New Drawing.Point(264, 64)
            ButtonMaitta.Location = New Drawing.Point(264, 94)
            RadioButton3x3.Location = New Drawing.Point(266, 126)
            RadioButton4x4.Location = New Drawing.Point(266, 144)
            RadioButton5x5.Location = New Drawing.Point(266, 162)

            ' The landscape grid starts at (94, 20), so box 25 lands at (94 + 4 * 32, 20 + 4 * 32)
            ' = (222, 148).
            Panel1.Location = New Drawing.Point(92, 18)
            PictureBox1.Location = New Drawing.Point(94, 20)
            PictureBox2.Location = New Drawing.Point(126, 20)
            PictureBox3.Location = New Drawing.Point(158, 20)
            PictureBox4.Location = New Drawing.Point(190, 20)
            PictureBox5.Location = New Drawing.Point(222, 20)
            PictureBox6.Location = New Drawing.Point(94, 52)
            PictureBox7.Location = New Drawing.Point(126, 52)
            PictureBox8.Location = New Drawing.Point(158, 52)
            PictureBox9.Location = New Drawing.Point(190, 52)
            PictureBox10.Location = New Drawing.Point(222, 52)

            PictureBox11.Location = New Drawing.Point(94, 84)
            PictureBox12.Location = New Drawing.Point(126, 84)
            PictureBox13.Location = New Drawing.Point(158, 84)
            PictureBox14.Location = New Drawing.Point(190, 84)
            PictureBox15.Location = New Drawing.Point(222, 84)
            PictureBox16.Location = New Drawing.Point(94, 116)
            PictureBox17.Location = New Drawing.Point(126, 116)
            PictureBox18.Location = New Drawing.Point(158, 116)
            PictureBox19.Location = New Drawing.Point(190, 116)
            PictureBox20.Location = New Drawing.Point(222, 116)
            PictureBox21.Location = New Drawing.Point(94, 148)
            PictureBox22.Location = New Drawing.Point(126, 148)
            PictureBox23.Location = New Drawing.Point(158, 148)
            PictureBox24.Location = New Drawing.Point(190, 148)
            PictureBox25.Location = New Drawing.Point(222, 148)

            TextBox1.Location = New Drawing.Point(2, 2)
            TextBox1.Size = New Drawing.Size(314, 178)
        End If

    End Sub

End Class
