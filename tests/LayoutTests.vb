Public Class LayoutTests
    <Fact>
    Public Sub Layout06PlacesTheFourFramesAndSwapsTheButtonPictures()
        Dim f = Harness.Main()
        Fresh(f.Button1)
        f.Button6.PerformClick()
        Assert.Equal({"現在、編集している画面はリセットされますが、いいですか？"}, Messages)
        Harness.Pump()
        Assert.Equal(New Rectangle(gixevent, giyevent, 350, 350), f.PictureBox1.Bounds)
        Assert.Equal(New Rectangle(gixevent + 350, giyevent, 250, 250), f.PictureBox2.Bounds)
        Assert.Equal(New Rectangle(gixevent, giyevent + 350, 250, 250), f.PictureBox3.Bounds)
        Assert.Equal(New Rectangle(gixevent + 250, giyevent + 250, 350, 350), f.PictureBox4.Bounds)
        Assert.Equal("06", AppState.CurrentFrameTag)
        Assert.True(CType(f.Button6.Image, Bitmap).GetPixel(5, 5).R < &HC0, "06 shows its selected picture")
        Assert.True(CType(f.Button1.Image, Bitmap).GetPixel(5, 5).R > &HC0, "01 shows its plain picture again")
    End Sub

    <Fact>
    Public Sub AFrameTheLayoutLeavesOutStaysHiddenWhenAnotherIsClicked()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Raise(f.PictureBox2, "OnClick", EventArgs.Empty)
        f.Button1.PerformClick()
        Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
        Assert.False(f.PictureBox2.Visible)
        f.Button2.PerformClick()
        Assert.True(f.PictureBox2.Visible)
    End Sub

    <Fact>
    Public Sub AnsweringNoToTheWarningKeepsTheLayout()
        Dim f = Harness.Main()
        Fresh(f.Button3)
        Answer = DialogResult.No
        f.Button7.PerformClick()
        Assert.Equal("03", AppState.CurrentFrameTag)
        Assert.Equal(New Size(600, 300), f.PictureBox2.Size)
    End Sub
End Class
