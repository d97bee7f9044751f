''' <summary>
''' Checks Form1 at startup, on exit and on resize: the title, the visible menu items in order, the
''' drop hint, that Exit disposes the form, and that a resize below the minimum is undone.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StartShowsTitleMenuAndDropHint()
        Using f = Shown()
            Assert.Equal("THE画像加工[切取]", f.Text)
            Dim shownItems = f.MenuStrip1.Items.Cast(Of ToolStripItem).Where(Function(i) i.Visible).Select(Function(i) i.Text)
            Assert.Equal({"終了(&X)", "開く(&F)", "貼付(&V)", "Web(&W)", "ヘルプ(&H)"}, shownItems)
            Assert.True(f.Setumei.Visible)
            Assert.Equal("画像ファイルをここにドラッグ＆ドロップしてもＯＫ", f.Setumei.Text)
        End Using
    End Sub
    <Fact>
    Sub ExitClosesTheWindow()
        ' No Using here, because the exit item is expected to dispose the form itself.
        Dim f = Shown()
        f.SyuryoMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Sub ResizeKeepsTheMinimumAndThePanelFollows()
        Using f = Loaded(60, 40)
            f.Size = New Size(600, 400)
            Fire(f, "Form1_ResizeEnd", EventArgs.Empty)
            Assert.Equal(New Size(800, 600), f.Size)
            Assert.Equal(New Size(850, 650), f.Panel1.Size)
        End Using
    End Sub
End Class
