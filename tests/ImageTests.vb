Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Each test builds its own Form1 through Ui's Shown or Loaded and disposes it with Using. Pictures
''' come from Ui.Picture, whose pixel at (x,y) has red x Mod 256, green y Mod 256 and blue 77, so
''' any colour read back names the source pixel it was copied from.
''' </summary>
Public Class ImageTests
    ''' <summary>
    ''' After a load, checks the size label, the path in TextBox1, and that the frame sits at the
    ''' image origin: the left bar's right edge is on Panel1's left and the top bar's bottom is on
    ''' Panel1's top. It also checks that the frame, save and copy controls are shown.
    ''' </summary>
    Private Shared Sub AssertShown(f As Form1, path As String, size As String)
        Assert.Equal(size, f.Gzsize.Text)
        Assert.Equal(path, f.TextBox1.Text)
        Assert.Equal(f.Panel1.Left, f.Wakuleft.Right)
        Assert.Equal(f.Panel1.Top, f.Wakutop.Bottom)
        Assert.True(f.Wakuleft.Visible AndAlso f.Gsave.Visible AndAlso f.Gzcopy.Visible)
    End Sub

    ''' <summary>The pixel at (x,y) of a Picture: red x, green y.</summary>
    Private Shared Sub AssertPixel(x As Integer, y As Integer, c As Color)
        ' Picture stores each coordinate Mod 256, so this match holds only below 256; every
        ' coordinate checked in this class stays under that.
        Assert.Equal(Color.FromArgb(255, x, y, 77).ToArgb, c.ToArgb)
    End Sub

    ''' <summary>The colour of the magnifier's block (column, row).</summary>
    Private Shared Function Block(f As Form1, column As Integer, row As Integer) As Color
        ' The magnifier is read as a grid of 10-pixel blocks, sampled at each block's centre:
        ' block (19,7) is read at (195,75).
        Return CType(f.Rupe.Image, Bitmap).GetPixel(10 * column + 5, 10 * row + 5)
    End Function

    <Fact>
    Sub OpenShowsTheChosenImage()
        Using f = Shown()
            Dim path = Picture(300, 200, ImageFormat.Png, ".png")
            ' Choose types the path into the open dialog that the Gzyomi click shows, then presses
            ' its open button.
            Choose(f.OpenFileDialog1, path, Sub() f.Gzyomi.PerformClick())
            AssertShown(f, path, "300×200")
            ' Filter strings alternate description and pattern, so entry 1 is the first pattern
            ' list, which must include GIF.
            Assert.Contains("*.gif", f.OpenFileDialog1.Filter.Split("|"c)(1))
        End Using
    End Sub

    <Theory>
    <InlineData("Form1_DragDrop")>
    <InlineData("Panel1_DragDrop")>
    <InlineData("PictureBox2_DragDrop")>
    Sub DropShowsTheDroppedImage(handler As String)
        Using f = Shown()
            Dim path = Picture(120, 80, ImageFormat.Bmp, ".bmp")
            Fire(f, handler, Drop(path))
            AssertShown(f, path, "120×80")
            ' A file that holds no picture gives one message box and leaves the earlier picture,
            ' path and size as they were.
            Dim text = IO.Path.ChangeExtension(path, ".txt")
            File.WriteAllText(text, "no picture")
            Assert.Equal({"画像を読み込めません。"}, MessageBoxes(DialogResult.OK, Sub() Fire(f, handler, Drop(text))))
            AssertShown(f, path, "120×80")
            Assert.True(f.Panel1.AutoScroll)
        End Using
    End Sub

    <Fact>
    Sub PasteWithNoImageWarns()
        ' With a picture loaded, the Gzpast click warns at once, while Ctrl+V through ButtonEx1
        ' first asks before replacing. Yes goes on to the same warning, and No stops after the
        ' question.
        Using f = Loaded(60, 40)
            Clipboard.SetText("no picture")
            Assert.Equal({"貼り付ける画像はありません"}, MessageBoxes(DialogResult.OK, Sub() f.Gzpast.PerformClick()))
            Dim question = "編集中の画像と入れ替わりますが、いいですか？"
            Assert.Equal({question, "貼り付ける画像はありません"}, MessageBoxes(DialogResult.Yes, Sub() Press(f, Keys.Control Or Keys.V)))
            Assert.Equal({question}, MessageBoxes(DialogResult.No, Sub() Press(f, Keys.Control Or Keys.V)))
            ' Pasting text never replaces the loaded 60×40 picture.
            Assert.Equal("60×40", f.Gzsize.Text)
        End Using
    End Sub

    <Fact>
    Sub SpinnersSquareMaxAndSmallSizeTheFrame()
        Using f = Loaded(300, 200)
            f.Yokox.Value = 120
            f.Tatey.Value = 90
            ' The frame's inside width equals Yokox: the right bar starts 120 past the left bar's
            ' right edge, and likewise the bottom bar starts 90 below for Tatey.
            Assert.Equal(f.Wakuleft.Right + 120, f.Wakuright.Left)
            Assert.Equal(f.Wakuleft.Top + 90, f.Wakubottom.Top)
            ' The square mode takes the smaller side, so 120×90 becomes 90×90. It also hides the
            ' edge handles Sikakum and Sikakud, leaving only the corner handle.
            f.CheckBox1.Checked = True
            Fire(f, "CheckBox1_MouseUp", Mouse(1, 1))
            Assert.Equal({90D, 90D}, {f.Yokox.Value, f.Tatey.Value})
            Assert.False(f.Sikakum.Visible Or f.Sikakud.Visible)
            ' While square, setting the width pulls the height along.
            f.Yokox.Value = 60
            Assert.Equal(60D, f.Tatey.Value)
            f.CheckBox1.Checked = False
            ' Label3 sets the frame to the image's full size, and Label5 sets it to the 20×20
            ' minimum. Neither moves the frame.
            Fire(f, "Label3_Click", EventArgs.Empty)
            Assert.Equal({300D, 200D}, {f.Yokox.Value, f.Tatey.Value})
            Fire(f, "Label5_Click", EventArgs.Empty)
            Assert.Equal({20D, 20D}, {f.Yokox.Value, f.Tatey.Value})
            Assert.Equal(f.Panel1.Left, f.Wakuleft.Right)
        End Using
    End Sub

    <Fact>
    Sub FrameSizeIsClampedToTheImage()
        Using f = Loaded(300, 200)
            ' Sizes past the image are clamped to 300×200. In square mode, 250 becomes 200,
            ' because the height can't exceed 200.
            f.Yokox.Value = 1000
            f.Tatey.Value = 1000
            Assert.Equal({300D, 200D}, {f.Yokox.Value, f.Tatey.Value})
            f.CheckBox1.Checked = True
            f.Yokox.Value = 250
            Assert.Equal({200D, 200D}, {f.Yokox.Value, f.Tatey.Value})
        End Using
        ' For a 10×8 picture, which is below the 20 minimum, the frame starts at the image size,
        ' and Label5 doesn't enlarge it.
        Using f = Loaded(10, 8)
            Assert.Equal({10D, 8D}, {f.Yokox.Value, f.Tatey.Value})
            Fire(f, "Label5_Click", EventArgs.Empty)
            Assert.Equal({10D, 8D}, {f.Yokox.Value, f.Tatey.Value})
        End Using
    End Sub

    <Fact>
    Sub HandlesResizeTheFrame()
        Using f = Loaded(300, 200)
            ' The frame starts at 50×50. The corner handle adds both deltas: (3,3)→(13,23) gives
            ' 50+10 by 50+20, that is 60×70.
            Fire(f, "Sikaku_MouseDown", Mouse(3, 3))
            Fire(f, "Sikaku_MouseMove", Mouse(13, 23))
            Fire(f, "Sikaku_MouseUp", Mouse(13, 23))
            Assert.Equal({60D, 70D}, {f.Yokox.Value, f.Tatey.Value})
            ' Sikakum changes only the width: +15 gives 75, and the height stays 70. Sikakud
            ' changes only the height: +5 gives 75.
            Fire(f, "Sikakum_MouseDown", Mouse(3, 3))
            Fire(f, "Sikakum_MouseMove", Mouse(18, 30))
            Fire(f, "Sikakum_MouseUp", Mouse(18, 30))
            Assert.Equal({75D, 70D}, {f.Yokox.Value, f.Tatey.Value})
            Fire(f, "Sikakud_MouseDown", Mouse(3, 3))
            Fire(f, "Sikakud_MouseMove", Mouse(30, 8))
            Fire(f, "Sikakud_MouseUp", Mouse(30, 8))
            Assert.Equal({75D, 75D}, {f.Yokox.Value, f.Tatey.Value})
            Assert.Equal(f.Wakuleft.Right + 75, f.Wakuright.Left)
            Assert.Equal(f.Wakuleft.Top + 75, f.Wakubottom.Top)
        End Using
    End Sub

    <Fact>
    Sub EdgeHandleDragLeavesTheFrameWhereItIs()
        Using f = Loaded(400, 300)
            ' The drags end with Enter in the spinners rather than MouseUp. Each still lands at
            ' 50+80=130, and the frame's top-left stays on the panel origin.
            Fire(f, "Sikakum_MouseDown", Mouse(3, 3))
            Fire(f, "Sikakum_MouseMove", Mouse(83, 3))
            Fire(f, "Yokox_KeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
            Fire(f, "Sikakud_MouseDown", Mouse(3, 3))
            Fire(f, "Sikakud_MouseMove", Mouse(3, 83))
            Fire(f, "Tatey_KeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
            Assert.Equal({130D, 130D}, {f.Yokox.Value, f.Tatey.Value})
            Assert.Equal(New Point(f.Panel1.Left, f.Panel1.Top), New Point(f.Wakuleft.Right, f.Wakutop.Bottom))
        End Using
    End Sub

    <Fact>
    Sub SquareCornerDragTakesTheSmallerSize()
        Using f = Loaded(300, 200)
            f.CheckBox1.Checked = True
            Fire(f, "CheckBox1_MouseUp", Mouse(1, 1))
            ' The corner drag by (30,10) gives 80 by 60, and square mode keeps the smaller, 60.
            Fire(f, "Sikaku_MouseDown", Mouse(3, 3))
            Fire(f, "Sikaku_MouseMove", Mouse(33, 13))
            Assert.Equal({60D, 60D}, {f.Yokox.Value, f.Tatey.Value})
            Fire(f, "Sikaku_MouseMove", Mouse(13, 63))
            Assert.Equal({70D, 70D}, {f.Yokox.Value, f.Tatey.Value})
        End Using
    End Sub

    <Fact>
    Sub DragAndArrowKeysMoveTheFrame()
        Using f = Loaded(300, 200)
            ' The button is grabbed at (5,5) inside it, so with the cursor at (100,150) it lands
            ' at (95,145). At the image origin it sits at (15,68), so the readout is 95-15=80 and
            ' 145-68=77.
            Fire(f, "Wkmvbtn_MouseDown", Mouse(5, 5))
            CursorAt(f, 100, 150)
            Fire(f, "Wkmvbtn_MouseMove", Mouse(0, 0))
            Fire(f, "Wkmvbtn_MouseUp", Mouse(0, 0))
            Assert.Equal(New Point(95, 145), f.Wkmvbtn.Location)
            Assert.Equal("[80,77]", f.Setumeik.Text)
            ' ButtonEx masks the modifiers off with KeyCode, so Ctrl+Down counts as an input key
            ' too.
            Assert.True(IsInputKey(f.ButtonEx1, Keys.Left) And IsInputKey(f.ButtonEx1, Keys.Control Or Keys.Down))
            ' Each arrow moves the frame one pixel: Right once and Down twice take [80,77] to
            ' [81,79].
            Press(f, Keys.Right)
            Press(f, Keys.Down)
            Press(f, Keys.Down)
            Assert.Equal("[81,79]", f.Setumeik.Text)
            Press(f, Keys.Left)
            Press(f, Keys.Up)
            Assert.Equal("[80,78]", f.Setumeik.Text)
        End Using
    End Sub

    <Fact>
    Sub FrameStaysOnTheImage()
        Using f = Loaded(300, 200)
            ' Far-out positions are clamped, so the move button ends 15 short of the image's far
            ' corner.
            f.mvX = 5000
            f.mvY = 5000
            f.Wakumv()
            Assert.Equal(New Point(f.Panel1.Left + 300 - 15, f.Panel1.Top + 200 - 15), f.Wkmvbtn.Location)
            f.mvX = 0
            f.mvY = 0
            f.Wakumv()
            Assert.Equal(New Point(15, 68), f.Wkmvbtn.Location)
            ' At the origin, Left and Up don't take the readout below [0,0].
            Press(f, Keys.Left)
            Press(f, Keys.Up)
            Assert.Equal("[0,0]", f.Setumeik.Text)
        End Using
    End Sub

    <Fact>
    Sub MagnifierShowsThePixelsUnderItsMarker()
        Using f = Loaded(300, 200)
            ' Kdkyo turns the magnifier on (rpon 1) with a 200×200 image of 20×20 blocks. Block
            ' (c,r) shows image pixel (c,r), since the frame is at the origin.
            Fire(f, "Kdkyo_Click", EventArgs.Empty)
            Assert.True(f.Rupe.Visible And f.rpon = 1)
            Assert.Equal(New Size(200, 200), f.Rupe.Image.Size)
            AssertPixel(0, 0, Block(f, 0, 0))
            AssertPixel(19, 7, Block(f, 19, 7))
            ' Dragging the magnifier image moves its marker by the cursor's move, (10,3), so block
            ' (0,0) then shows pixel (10,3).
            CursorAt(f, 600, 200)
            Fire(f, "Rupe_MouseDown", Mouse(0, 0))
            CursorAt(f, 610, 203)
            Fire(f, "Rupe_MouseMove", Mouse(0, 0))
            Fire(f, "Rupe_MouseUp", Mouse(0, 0))
            AssertPixel(10, 3, Block(f, 0, 0))
            ' Button1 drags the whole magnifier; it is grabbed at (7,7) inside the button.
            CursorAt(f, f.Button1.Left + 7, f.Button1.Top + 7)
            Fire(f, "Button1_MouseDown", Mouse(7, 7))
            CursorAt(f, 300, 300)
            Fire(f, "Button1_MouseMove", Mouse(7, 7))
            Fire(f, "Button1_MouseUp", Mouse(7, 7))
            Assert.Equal(New Point(308, 308), f.Rupe.Location)
            ' A second Kdkyo click hides the magnifier and its marker and sets rpon back to 0.
            Fire(f, "Kdkyo_Click", EventArgs.Empty)
            Assert.False(f.Rupe.Visible Or f.Kdleft.Visible)
            Assert.Equal(0, f.rpon)
        End Using
    End Sub

    <Fact>
    Sub MagnifierMarkerStaysInTheFrameAndSamplesOnlyIt()
        Using f = Loaded(300, 200)
            Fire(f, "Kdkyo_Click", EventArgs.Empty)
            ' The marker is clamped so that its 20-pixel box ends at the frame's inner right and
            ' bottom edges.
            f.kdmvX = 5000
            f.kdmvY = 5000
            f.KdWakumv()
            Assert.Equal(New Point(f.Wakuright.Left - 20, f.Wakubottom.Top - 20), New Point(f.kdmvX, f.kdmvY))
            ' With the frame narrowed to 8, below the marker's 20, the marker goes back to the
            ' frame's inner left edge.
            f.Yokox.Value = 8
            Press(f, Keys.Right)
            Assert.Equal(f.Wakuleft.Right, f.kdmvX)
            ' Blocks (0,0) and (7,19) show pixels 1 and 30 apart from the block positions. Column
            ' 8 lies past the 8-wide frame and stays transparent, so only framed pixels are
            ' sampled.
            AssertPixel(1, 30, Block(f, 0, 0))
            AssertPixel(8, 49, Block(f, 7, 19))
            Assert.Equal(0, Block(f, 8, 0).A)
        End Using
    End Sub
    ''' <summary>
    ''' Sets a 40×30 frame and moves it two right and one down. Its first pixel is then image (2,1)
    ''' and its last is (41,30).
    ''' </summary>
    Private Shared Function Framed(f As Form1) As Form1
        f.Yokox.Value = 40
        f.Tatey.Value = 30
        Press(f, Keys.Right)
        Press(f, Keys.Right)
        Press(f, Keys.Down)
        Return f
    End Function

    <Fact>
    Sub CopyTakesExactlyTheFramedPixels()
        Using f = Framed(Loaded(300, 200))
            f.Gzcopy.PerformClick()
            ' The copy shows a confirmation in Setumei and puts the crop in PictureBox1.
            Assert.True(f.Setumei.Visible)
            Assert.Equal("クリップボードに保存しました。", f.Setumei.Text)
            Dim crop = CType(f.PictureBox1.Image, Bitmap)
            Assert.Equal(New Size(40, 30), crop.Size)
            AssertPixel(2, 1, crop.GetPixel(0, 0))
            AssertPixel(41, 30, crop.GetPixel(39, 29))
            ' Clearing PictureBox1 first shows that the Ctrl+C through ButtonEx1 made its own
            ' crop.
            f.PictureBox1.Image = Nothing
            Press(f, Keys.Control Or Keys.C)
            AssertPixel(41, 30, CType(f.PictureBox1.Image, Bitmap).GetPixel(39, 29))
        End Using
    End Sub

    <Fact>
    Sub CropFollowsTheScrolledImage()
        Using f = Loaded(1200, 900)
            ' Scrolling by (100,50) shifts PictureBox2 to (-100,-50), and the crop follows the
            ' scroll: its pixel (0,0) is image (100,50).
            f.Panel1.AutoScrollPosition = New Point(100, 50)
            Assert.Equal(New Point(-100, -50), f.PictureBox2.Location)
            f.Gzcopy.PerformClick()
            AssertPixel(100, 50, CType(f.PictureBox1.Image, Bitmap).GetPixel(0, 0))
        End Using
    End Sub

    <Fact>
    Sub SaveWritesTheFramedPixels()
        Using f = Framed(Loaded(300, 200))
            Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".png")
            ' Saving writes a PNG holding exactly the pixels that the copy takes.
            Choose(f.SaveFileDialog1, path, Sub() f.Gsave.PerformClick())
            Using saved As New Bitmap(path)
                Assert.Equal(ImageFormat.Png.Guid, saved.RawFormat.Guid)
                Assert.Equal(New Size(40, 30), saved.Size)
                AssertPixel(2, 1, saved.GetPixel(0, 0))
                AssertPixel(41, 30, saved.GetPixel(39, 29))
            End Using
        End Using
    End Sub

    <Fact>
    Sub SaveFormatFollowsTheExtension()
        Using f = Loaded(30, 20)
            ' Firing FileOk directly skips the dialog. The format comes from the extension, with
            ' letter case ignored, as .JPG shows.
            For Each c In {(".jpeg", ImageFormat.Jpeg), (".JPG", ImageFormat.Jpeg), (".gif", ImageFormat.Gif), (".bmp", ImageFormat.Bmp)}
                f.SaveFileDialog1.FileName = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & c.Item1)
                Fire(f, "SaveFileDialog1_FileOk", New CancelEventArgs())
                Using saved As New Bitmap(f.SaveFileDialog1.FileName)
                    Assert.Equal(c.Item2.Guid, saved.RawFormat.Guid)
                End Using
            Next
            ' An extension outside those four writes no file.
            f.SaveFileDialog1.FileName = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".tif")
            Fire(f, "SaveFileDialog1_FileOk", New CancelEventArgs())
            Assert.False(File.Exists(f.SaveFileDialog1.FileName))
        End Using
    End Sub

    <Fact>
    Sub FrameColourBackgroundAndHints()
        Using f = Loaded(60, 40)
            ' Each colour button recolours all four frame bars.
            For Each c In {(f.Wakub, Color.Black), (f.Wakuw, Color.Yellow), (f.Wakur, Color.Red)}
                c.Item1.PerformClick()
                Assert.All({f.Wakuleft, f.Wakutop, f.Wakuright, f.Wakubottom}, Sub(bar) Assert.Equal(c.Item2, bar.BackColor))
            Next
            ' CheckBox3 toggles the panel and form background between the grey pair and white.
            Fire(f, "CheckBox3_Click", EventArgs.Empty)
            Assert.Equal({Color.LightGray, Color.WhiteSmoke}, {f.Panel1.BackColor, f.BackColor})
            Fire(f, "CheckBox3_Click", EventArgs.Empty)
            Assert.Equal({Color.White, Color.White}, {f.Panel1.BackColor, f.BackColor})
            Fire(f, "Gzcopy_MouseEnter", EventArgs.Empty)
            Assert.True(f.Setumei.Visible)
            Assert.Equal("切取画像をコピーし、他で貼り付け", f.Setumei.Text)
            ' CheckBox2 turns hints off: both hint labels hide, and hovering Gsave then shows
            ' nothing; a second click brings Setumeia back.
            Fire(f, "CheckBox2_Click", EventArgs.Empty)
            Assert.False(f.Setumei.Visible Or f.Setumeia.Visible)
            Fire(f, "Gsave_MouseEnter", EventArgs.Empty)
            Assert.False(f.Setumei.Visible)
            Fire(f, "CheckBox2_Click", EventArgs.Empty)
            Assert.True(f.Setumeia.Visible)
        End Using
    End Sub
End Class
