''' <summary>
''' Drives the form as Sub Main creates it, through its buttons, menu item, picture boxes and
''' timer, and reads what it shows or holds. Slot s is SGPB(s), and SGNo(s) is the tile in it.
''' </summary>
Public Class NarabikaeTests
    Implements IDisposable

    Private Const Suuzi As String = "Suuzi_3x3-5x5"
    Private ReadOnly Folder As String = Path.GetDirectoryName(GetType(Narabikae).Assembly.Location)
    Private ReadOnly Made As New List(Of String)
    Private Game As New Narabikae
    Private ReadOnly Closer As New Timer With {.Interval = 100}
    Private Shown As String

    ''' <summary>A message box left open would block the run, so each one is read and closed.</summary>
    Public Sub New()
        ' Each tick takes the first open form other than Game, records its text in Shown and
        ' closes it, one box per tick. Game is read from the field at tick time, so after Reopen
        ' the new form is the one skipped.
        AddHandler Closer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f IsNot Game Then
                        ' Mono's message box keeps its text in this field.
                        Shown = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                        f.Close()
                        Exit For
                    End If
                Next
            End Sub
        ' Started before Show, so a box raised while the form loads is also caught.
        Closer.Start()
        Game.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
        Game.Dispose()
        For Each f In Made
            File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub Start_ListsThePictureSetsAndSelectsTheFirst()
        Assert.Equal("並び換えゲーム v2.0.0 cf1f1", Game.Text)
        Assert.Contains(Suuzi, Game.ListBox2.Items.Cast(Of String)())
        Assert.Equal(0, Game.ListBox2.SelectedIndex)
        Assert.True(Game.ButtonKaishi.Enabled)
        ' Hint and give-up stay off until a deal has been made.
        Assert.False(Game.ButtonHinto.Enabled Or Game.ButtonMaitta.Enabled)
    End Sub

    <Fact>
    Public Sub Start_ListsASetByItsNinthTileOnly()
        ' Kake gets only tile 9 and Hitotsu only tile 19. Kake must be listed, while Hitotsu19.bmp
        ' must be taken neither as set Hitotsu nor as set Hitotsu1 with tile 9.
        CopyTiles("Kake", 9, 9)
        CopyTiles("Hitotsu", 19, 19)
        ' The list is filled when a form starts, so the new files show only on a fresh form.
        Reopen()

        Dim names = Game.ListBox2.Items.Cast(Of String)()
        Assert.Contains("Kake", names)
        Assert.DoesNotContain("Hitotsu", names)
        Assert.DoesNotContain("Hitotsu1", names)
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    Public Sub Kaishi_DealsAShuffleWithOneGap(n As Integer)
        Begin(n)

        ' masu is the count of slots in play: 9, 16 or 25.
        Dim masu = n * n
        ' Index 0 holds the gap's tile number, and 1..masu hold the tile in each slot.
        Dim no = Board()
        ' Each tile 1..masu sits in exactly one slot. The gap is one of these numbers, equal to
        ' no(0), and is drawn with image 0.
        Assert.Equal(Enumerable.Range(1, masu), no.Skip(1).Take(masu).OrderBy(Function(t) t))
        Dim gaps = 0
        For s = 1 To 25
            Assert.Equal(s <= masu, Slot(s).Visible)
            If s > masu Then Continue For
            ' Slots run in reading order over the top-left n x n boxes on a 32-pixel pitch.
            Assert.Equal(Game.PictureBox1.Location + New Size(((s - 1) Mod n) * 32, ((s - 1) \ n) * 32), Slot(s).Location)
            If no(s) = no(0) Then
                gaps += 1
                Assert.True(Same(Game.ImageList.Images(0), Slot(s).Image))
            Else
                Assert.True(Same(Game.ImageList.Images(no(s)), Slot(s).Image))
            End If
        Next
        Assert.Equal(1, gaps)
        Assert.False(Game.ButtonKaishi.Enabled Or Game.RadioButton3x3.Enabled Or Game.RadioButton4x4.Enabled Or Game.RadioButton5x5.Enabled)
        Assert.True(Game.ButtonHinto.Enabled And Game.ButtonMaitta.Enabled And Game.Timer.Enabled)

        ' A slide flips both the order's parity and the gap's distance from its home slot, so a
        ' board can be solved only when the two agree. Twenty deals in a row must all be such.
        For round = 1 To 20
            ' flips counts inversions over slots 1..masu and adds, at the gap's slot, its row and
            ' column distance to slot no(0). With 3x3, a gap of 9 in slot 1 adds |0-2|+|0-2| = 4.
            Dim flips = 0
            For s = 1 To masu
                For t = s + 1 To masu
                    If no(s) > no(t) Then flips += 1
                Next
                If no(s) = no(0) Then flips += Math.Abs((s - 1) \ n - (no(0) - 1) \ n) + Math.Abs((s - 1) Mod n - (no(0) - 1) Mod n)
            Next
            Assert.True(flips Mod 2 = 0, $"{n}x{n}: {String.Join(" ", no)}")
            ' Giving up and starting again deals a new board with the same size and set.
            Game.ButtonMaitta.PerformClick()
            Game.ButtonKaishi.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub Kaishi_StopsAtAMissingTile()
        ' Only tiles 1..9 exist, so a 4x4 deal reaches Kake10.bmp and fails there.
        CopyTiles("Kake", 1, 9)
        Reopen()
        Game.RadioButton4x4.Checked = True
        Game.ListBox2.SelectedItem = "Kake"
        Game.ButtonKaishi.PerformClick()

        Assert.Equal("Kake10.bmp の読込みに失敗しました", Shown)
        ' The slot of the missing tile shows whatever the form holds in BaImg.
        Assert.True(Same(Held("BaImg").GetValue(Game), Slot(10).Image))
        Assert.True(Game.ButtonKaishi.Enabled And Game.RadioButton5x5.Enabled)
        Assert.False(Game.Timer.Enabled Or Game.ButtonHinto.Enabled)
    End Sub

    <Fact>
    Public Sub Click_MovesATileBesideTheGapIntoIt()
        Begin(5)
        Dim no = Board()
        ' The search starts at 1 so that no(0) itself is not found.
        Dim gap = Array.IndexOf(no, no(0), 1)
        ' The neighbour is in the same row: to the left when the gap is in column 5 (gap Mod 5 =
        ' 0), else to the right. Gap 10 gives 9, and gap 7 gives 8.
        Dim beside = If(gap Mod 5 = 0, gap - 1, gap + 1)
        ' far is never beside the gap. Slot 1 touches only 2 and 6, which lie below 13, and slot
        ' 25 touches only 20 and 24, which lie above 12.
        Dim far = If(gap > 12, 1, 25)
        Dim tile = no(beside)

        ' Clicking a far tile, or the gap itself, must leave the board as it was.
        Click(far)
        Click(gap)
        Assert.Equal(tile, no(beside))
        Assert.Equal(no(0), no(gap))

        Click(beside)
        Assert.Equal(tile, no(gap))
        Assert.Equal(no(0), no(beside))
        Assert.True(Same(Game.ImageList.Images(tile), Slot(gap).Image))
        Assert.True(Same(Game.ImageList.Images(0), Slot(beside).Image))
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    Public Sub Click_MovesOnlyFromTheFourSidesWithoutWrapping(n As Integer)
        Begin(n)
        Dim no = Board()
        Dim masu = n * n
        For gap = 1 To masu
            For s = 1 To masu
                ' Reversed, so that no move leaves a solved board, which would block the next click.
                For i = 1 To masu
                    no(i) = masu + 1 - i
                Next
                ' Marks the tile now in slot gap as the gap.
                no(0) = no(gap)
                Dim expected = CType(no.Clone(), Integer())
                ' Slots are neighbours only when their row and column distances sum to 1. With
                ' n=4, slots 4 and 5 are consecutive but sit in columns 3 and 0 of different rows,
                ' so they are 4 apart and no move may wrap.
                If Math.Abs((gap - 1) \ n - (s - 1) \ n) + Math.Abs((gap - 1) Mod n - (s - 1) Mod n) = 1 Then
                    expected(gap) = no(s)
                    expected(s) = no(gap)
                End If
                ' The board is reset before each click, so moves never build on one another.
                Click(s)
                Assert.True(expected.SequenceEqual(no), $"{n}x{n}: gap {gap}, click {s}")
            Next
        Next
    End Sub

    <Fact>
    Public Sub Click_CompletesThePuzzleOnTheLastMove()
        Begin(3)
        Dim no = Board()
        ' Gap tile 9 sits in slot 8 and tile 8 in slot 9, so the board is one slide from solved.
        no(0) = 9
        For i = 1 To 9
            no(i) = i
        Next
        no(8) = 9
        no(9) = 8

        ' Slot 1 is not beside slot 8, so nothing moves and play goes on.
        Click(1)
        Assert.True(Game.Timer.Enabled)
        Assert.DoesNotContain("完成", Game.Label1.Text)

        Click(9)
        Assert.EndsWith("完成!!!", Game.Label1.Text)
        Assert.Equal(Color.Red, Game.Label1.ForeColor)
        Assert.Equal(Color.Red, Game.Panel1.BackColor)
        Assert.False(Game.Timer.Enabled Or Game.ButtonHinto.Enabled Or Game.ButtonMaitta.Enabled)
        Assert.True(Game.ButtonKaishi.Enabled And Game.RadioButton3x3.Enabled And Game.RadioButton4x4.Enabled And Game.RadioButton5x5.Enabled)
    End Sub

    <Fact>
    Public Sub Tick_ShowsElapsedTimeAndHints()
        ' On a fresh form one tick shows one second. From 3724, a tick gives 3725 = 1:02:05. From
        ' 359999, a tick gives 360000 = 100 hours, so hours are not cut to two digits.
        Tick()
        Assert.Equal("経過 →  00:00:01   ヒント →  0", Game.Label1.Text)
        ' The time and hint counters are the form's private fields, set directly to skip waiting.
        Held("SGTCt").SetValue(Game, 3724)
        Held("SGHintCt").SetValue(Game, 2)
        Tick()
        Assert.Equal("経過 →  01:02:05   ヒント →  2", Game.Label1.Text)
        Held("SGTCt").SetValue(Game, 359999)
        Tick()
        Assert.Equal("経過 →  100:00:00   ヒント →  2", Game.Label1.Text)
    End Sub

    <Fact>
    Public Sub Hinto_ShowsThePictureAndRestoresTheBoard()
        Begin(4)
        Dim no = Board()
        ' Images are kept so the board's look can be checked after returning from the hint.
        Dim before = Enumerable.Range(1, 16).Select(Function(s) Slot(s).Image).ToArray()
        Dim played = CType(no.Clone(), Integer())

        Game.ButtonHinto.PerformClick()
        Assert.Equal("戻る", Game.ButtonHinto.Text)
        Assert.False(Game.ButtonMaitta.Enabled)
        For s = 1 To 16
            ' During the hint every slot shows its own tile, and slot no(0) shows image 0. Clicks
            ' must not change the board.
            Assert.True(Same(Game.ImageList.Images(If(s = no(0), 0, s)), Slot(s).Image))
            Click(s)
        Next
        Assert.Equal(played, no)
        Tick()
        ' Showing the hint counts one, and returning does not count again.
        Assert.EndsWith("ヒント →  1", Game.Label1.Text)

        Game.ButtonHinto.PerformClick()
        Assert.Equal("ヒント", Game.ButtonHinto.Text)
        Assert.True(Game.ButtonMaitta.Enabled)
        For s = 1 To 16
            Assert.True(Same(before(s - 1), Slot(s).Image))
        Next
        Tick()
        Assert.EndsWith("ヒント →  1", Game.Label1.Text)
    End Sub

    <Fact>
    Public Sub Maitta_ShowsTheWholePictureAndEndsTheGame()
        Begin(5)
        Game.ButtonMaitta.PerformClick()

        Assert.False(Game.Timer.Enabled Or Game.ButtonHinto.Enabled Or Game.ButtonMaitta.Enabled)
        Assert.True(Game.ButtonKaishi.Enabled And Game.RadioButton3x3.Enabled And Game.RadioButton4x4.Enabled And Game.RadioButton5x5.Enabled)
        ' Every slot, including the gap's home, shows its own tile, so no gap image is left.
        For s = 1 To 25
            Assert.True(Same(Game.ImageList.Images(s), Slot(s).Image))
        Next
        ' The board now reads as solved, so a click that got through would complete it.
        Click(1)
        Assert.DoesNotContain("完成", Game.Label1.Text)
    End Sub

    <Fact>
    Public Sub Menu_TogglesTheGuide()
        Game.MenuItem1.PerformClick()
        Assert.True(Game.TextBox1.Visible)
        Assert.False(Game.TextBox2.Visible Or Game.Panel1.Visible Or Game.PictureBox25.Visible)
        Assert.Contains("著作権と免責事項", Game.TextBox1.Text)
        Assert.Equal("操作案内と著作権を閉じる", Game.MenuItem1.Text)

        Game.MenuItem1.PerformClick()
        Assert.False(Game.TextBox1.Visible)
        Assert.True(Game.TextBox2.Visible And Game.Panel1.Visible And Game.PictureBox25.Visible)
        Assert.Equal("操作案内と著作権の表示", Game.MenuItem1.Text)
    End Sub

    <Fact>
    Public Sub Resize_LaysOutByTheLongerSide()
        ' Wider than tall gives one layout, taller than wide the other. The client sizes are what
        ' the form sets for each.
        Game.Size = New Size(500, 300)
        Assert.Equal(New Size(322, 186), Game.ClientSize)
        Assert.Equal(New Point(94, 20), Game.PictureBox1.Location)

        ' A change of height alone keeps the layout.
        Game.Height = 600
        Assert.Equal(New Point(94, 20), Game.PictureBox1.Location)

        Game.Size = New Size(300, 500)
        Assert.Equal(New Size(240, 272), Game.ClientSize)
        Assert.Equal(New Point(10, 104), Game.PictureBox1.Location)
    End Sub

    ''' <summary>
    ''' Picks Suuzi and a size, then deals. The last check stops a test that could not start, for
    ''' example on a missing tile.
    ''' </summary>
    Private Sub Begin(n As Integer)
        Game.ListBox2.SelectedItem = Suuzi
        ' Any n other than 3 or 4 picks 5x5.
        Dim size As RadioButton = If(n = 3, Game.RadioButton3x3, If(n = 4, Game.RadioButton4x4, Game.RadioButton5x5))
        size.Checked = True
        Game.ButtonKaishi.PerformClick()
        Assert.False(Game.ButtonKaishi.Enabled)
    End Sub

    Private Sub Reopen()
        ' The old form goes first, and the new one starts with the files as they are now.
        Game.Dispose()
        Game = New Narabikae
        Game.Show()
    End Sub

    ''' <summary>Writes tiles first..last of a set NAME into the program's folder, from Suuzi's.</summary>
    Private Sub CopyTiles(name As String, first As Integer, last As Integer)
        ' Existing files of the same name are overwritten, and each path is recorded for Dispose
        ' to delete.
        For i = first To last
            Dim f = Path.Combine(Folder, name & i & ".bmp")
            File.Copy(Path.Combine(Folder, Suuzi & i & ".bmp"), f, True)
            Made.Add(f)
        Next
    End Sub

    ''' <summary>
    ''' Reads private instance fields of Narabikae by name. An unknown name yields Nothing, so the
    ''' following GetValue or SetValue fails.
    ''' </summary>
    Private Shared Function Held(name As String) As FieldInfo
        Return GetType(Narabikae).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>
    ''' The form's own array is returned, so later reads see its moves and writes change its board.
    ''' </summary>
    Private Function Board() As Integer()
        Return CType(Held("SGNo").GetValue(Game), Integer())
    End Function

    Private Function Slot(s As Integer) As PictureBox
        ' The index is used as is, matching the slot numbers 1..25 used throughout.
        Return CType(Held("SGPB").GetValue(Game), PictureBox())(s)
    End Function

    Private Sub Click(s As Integer)
        ' Calls the protected OnClick, which raises Click the way a mouse click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Slot(s), {EventArgs.Empty})
    End Sub

    Private Sub Tick()
        ' Raises Tick at once through OnTick, whether or not the timer is running.
        GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Game.Timer, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Compares size, then every pixel, so separate objects with equal content count as the same.
    ''' Both images must be Bitmaps or CType throws.
    ''' </summary>
    Private Shared Function Same(a As Image, b As Image) As Boolean
        Dim x = CType(a, Bitmap)
        Dim y = CType(b, Bitmap)
        If x.Size <> y.Size Then Return False
        For i = 0 To x.Width - 1
            For j = 0 To x.Height - 1
                If x.GetPixel(i, j) <> y.GetPixel(i, j) Then Return False
            Next
        Next
        Return True
    End Function
End Class
