Imports System.Drawing.Imaging

''' <summary>
''' Each test opens pages through the Web menu or the address box and calls Settle after each step,
''' because the WebView2 control creates CoreWebView2 and raises NavigationCompleted only through
''' BeginInvoke, on later message loop passes.
''' </summary>
Public Class WebTests
    ''' <summary>Lets the navigations that the stand-in raises through the message loop arrive.</summary>
    Private Shared Sub Settle()
        ' Several passes with short sleeps let callbacks queued while earlier ones run get their
        ' turn too.
        For i = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Shared Function Browsing(item As String) As Form1
        Dim f = Shown()
        ' The menu items are looked up by their Name key in DropDownItems.
        CType(f.Webmenu.DropDownItems(item), ToolStripMenuItem).PerformClick()
        Settle()
        Return f
    End Function

    Private Shared Sub Go(f As Form1, address As String)
        f.TextBox1.Text = address
        ' Enter in the address box's KeyDown handler is what starts the navigation.
        Fire(f, "TextBox1_KeyDown", New KeyEventArgs(Keys.Enter))
        Settle()
    End Sub

    <Theory>
    <InlineData("YahooToolStripMenuItem", "https://www.yahoo.co.jp/")>
    <InlineData("GoogleToolStripMenuItem", "https://www.google.co.jp/")>
    <InlineData("BingToolStripMenuItem", "https://www.bing.com/")>
    Sub WebMenuShowsThePage(item As String, address As String)
        Using f = Browsing(item)
            Assert.True(f.WebView21.Visible And f.Wakuleft.Visible And f.Gsave.Visible And f.Gzcopy.Visible)
            Assert.Equal(address, f.WebView21.Source.ToString)
            Assert.Equal(address, f.TextBox1.Text)
            ' After the first page, both history slots hold its address, and the back button
            ' Button2 stays hidden.
            Assert.Equal({address, address}, {f.bkurl(0), f.bkurl(1)})
            Assert.False(f.Button2.Visible)
        End Using
    End Sub

    <Fact>
    Sub BackGoesOnePageEachPressAndHidesAtTheStart()
        Using f = Browsing("YahooToolStripMenuItem")
            Go(f, "https://example.com/a")
            Assert.True(f.Button2.Visible)
            f.TextBox1.Text = "https://example.com/b"
            ' Button3 navigates to the address typed into TextBox1. With Yahoo, a and b visited,
            ' bksu counts 3 pages.
            f.Button3.PerformClick()
            Settle()
            Assert.Equal(3, f.bksu)
            ' Each Back press goes one page back. Back at the first page, bksu is 1 and Button2
            ' hides.
            f.Button2.PerformClick()
            Settle()
            Assert.Equal("https://example.com/a", f.WebView21.Source.ToString)
            Assert.True(f.Button2.Visible)
            f.Button2.PerformClick()
            Settle()
            Assert.Equal("https://www.yahoo.co.jp/", f.TextBox1.Text)
            Assert.Equal(1, f.bksu)
            Assert.False(f.Button2.Visible)
        End Using
    End Sub

    <Fact>
    Sub AddressThatIsNotAbsoluteIsIgnored()
        Using f = Browsing("BingToolStripMenuItem")
            ' An address without a scheme isn't absolute, so it is dropped without a message box;
            ' the page and bksu stay the same.
            Assert.Empty(MessageBoxes(DialogResult.OK, Sub() Go(f, "example.com/a")))
            Assert.Equal("https://www.bing.com/", f.WebView21.Source.ToString)
            Assert.Equal(1, f.bksu)
        End Using
    End Sub

    <Fact>
    Sub CopySaveAndMagnifierWorkOnACaptureOfThePage()
        Using f = Browsing("GoogleToolStripMenuItem")
            ' Copy captures the page into PictureBox2 at the WebView's size and crops it. The
            ' capture draws the address from (10,10), so row 16 holds non-white pixels, and the
            ' frame at the origin makes the sampled crop pixels equal the page's.
            f.Gzcopy.PerformClick()
            Dim page = CType(f.PictureBox2.Image, Bitmap)
            Dim crop = CType(f.PictureBox1.Image, Bitmap)
            Assert.Equal(f.WebView21.Size, page.Size)
            Assert.Contains(Enumerable.Range(0, 50), Function(x) crop.GetPixel(x, 16).ToArgb <> Color.White.ToArgb)
            For x = 0 To 49 Step 7
                For y = 0 To 49 Step 3
                    Assert.Equal(page.GetPixel(x, y), crop.GetPixel(x, y))
                Next
            Next
            ' Clearing PictureBox2 before save and magnifier makes each one take its own capture.
            f.PictureBox2.Image = Nothing
            Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".bmp")
            Choose(f.SaveFileDialog1, path, Sub() f.Gsave.PerformClick())
            Using saved As New Bitmap(path)
                Assert.Equal(crop.GetPixel(20, 16), saved.GetPixel(20, 16))
            End Using
            f.PictureBox2.Image = Nothing
            Fire(f, "Kdkyo_Click", EventArgs.Empty)
            Assert.Equal(page.GetPixel(0, 0), CType(f.PictureBox2.Image, Bitmap).GetPixel(0, 0))
            Assert.NotNull(f.Rupe.Image)
        End Using
    End Sub

    <Fact>
    Sub CopySaveAndMagnifierDoNothingBeforeTheWebViewHasStarted()
        Using f = Shown()
            ' Without Settle, CoreWebView2 is still Nothing, so copy, save and magnifier do
            ' nothing: no crop, no message box and no hint.
            f.GoogleToolStripMenuItem.PerformClick()
            f.Gzcopy.PerformClick()
            Assert.Empty(MessageBoxes(DialogResult.OK, Sub() Choose(f.SaveFileDialog1, "none.png", Sub() f.Gsave.PerformClick())))
            Fire(f, "Kdkyo_Click", EventArgs.Empty)
            Assert.False(f.Setumei.Visible)
        End Using
    End Sub

    <Fact>
    Sub CtrlAndFrameDragFreezeThePage()
        Using f = Browsing("YahooToolStripMenuItem")
            ' Holding Ctrl or pressing the move button freezes the page: wbon goes to 2 and a
            ' capture fills PictureBox2. Release returns wbon to 1.
            Press(f, Keys.ControlKey Or Keys.Control)
            Assert.Equal(2, f.wbon)
            Assert.NotNull(f.PictureBox2.Image)
            Fire(f, "ButtonEx1_KeyUp", New KeyEventArgs(Keys.ControlKey))
            Assert.Equal(1, f.wbon)
            f.PictureBox2.Image = Nothing
            Fire(f, "Wkmvbtn_MouseDown", Mouse(5, 5))
            Assert.Equal(2, f.wbon)
            Assert.NotNull(f.PictureBox2.Image)
            Fire(f, "Wkmvbtn_MouseUp", Mouse(5, 5))
            Assert.Equal(1, f.wbon)
        End Using
    End Sub

    <Fact>
    Sub OpeningAnImageLeavesWebMode()
        Using f = Browsing("YahooToolStripMenuItem")
            Dim path = Picture(60, 40, ImageFormat.Png, ".png")
            ' Dropping a picture leaves web mode: wbon is 0, the WebView hides, the path shows,
            ' and the history count is back to 1.
            Fire(f, "Form1_DragDrop", Drop(path))
            Settle()
            Assert.Equal(0, f.wbon)
            Assert.False(f.WebView21.Visible)
            Assert.Equal(path, f.TextBox1.Text)
            Assert.Equal(1, f.bksu)
        End Using
    End Sub
End Class
