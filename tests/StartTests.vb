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
End Class
