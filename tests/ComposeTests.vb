Public Class ComposeTests
    Private Shared Function Whitish(ByVal path As String) As Integer
        Dim n As Integer
        Using bmp As New Bitmap(path)
            For y As Integer = 0 To bmp.Height - 1 Step 2
                For x As Integer = 0 To bmp.Width - 1 Step 2
                    Dim c = bmp.GetPixel(x, y)
                    If c.R > 200 And c.G > 200 And c.B > 200 Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    <Fact>
    Public Sub TwoDroppedPhotosAreSavedAsOneJpegWithTheSampleStamp()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Drop(f.PictureBox1, Photo(IO.Path.Combine(Root, "blue.jpg"), 400, 400, Color.Blue, Color.Blue))
        Drop(f.PictureBox2, Photo(IO.Path.Combine(Root, "green.jpg"), 400, 400, Color.Lime, Color.Lime))
        Dim tag As String = AppState.SelectedPictureBox.Tag
        Dim saved As String = Root & "/image" & tag & ".jpg"
        IO.File.Delete(saved)

        f.Button11.PerformClick()
        Harness.Pump()

        Using bmp As New Bitmap(saved)
            Assert.Equal(New Size(600, 600), bmp.Size)
            Assert.True(bmp.GetPixel(20, 580).B > 200 And bmp.GetPixel(20, 580).R < 60, "left frame is blue")
            Assert.True(bmp.GetPixel(580, 20).G > 200 And bmp.GetPixel(580, 20).B < 60, "right frame is green")
        End Using
        Assert.True(Whitish(saved) > 200, "SAMPLE is stamped while unlicensed")
        Assert.NotNull(CType(f.Controls.Find("PictureBox_view" & CInt(tag), True)(0), PictureBox).Image)
        Assert.NotEqual(tag, CStr(AppState.SelectedPictureBox.Tag))
    End Sub

    <Fact>
    Public Sub SaveRefusesAnEmptyOrMissingRootAndAsksBeforeOverwriting()
        Dim f = Harness.Main()
        Dim tag As String = AppState.SelectedPictureBox.Tag
        f.TextBox_rootpath.Text = ""
        f.Button11.PerformClick()
        f.TextBox_rootpath.Text = Root & "/missing"
        f.Button11.PerformClick()
        Assert.Equal({"保存先のパスが指定されていません。", "保存先のパスが存在しません。正しいパスを指定して下さい。"}, Messages)

        f.TextBox_rootpath.Text = Root
        Dim saved As String = Photo(Root & "/image" & tag & ".jpg", 10, 10, Color.Red, Color.Red)
        Answer = DialogResult.No
        f.Button11.PerformClick()
        Assert.Equal("ファイルを上書きしますか？", Messages.Last())
        Assert.Equal(10, New Bitmap(saved).Width)
        Assert.Equal(tag, CStr(AppState.SelectedPictureBox.Tag))
    End Sub

    <Fact>
    Public Sub DropScalesByThePictureSizeSettingAndFitsTheFrame()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Dim big As String = Photo(Root & "/big.jpg", 2000, 1000, Color.Red, Color.Blue)
        whatPicSize = 4
        Drop(f.PictureBox2, big)
        Assert.Equal(New Size(1000, 500), AppState.crr.imgsrc.Size)
        ' The 300x600 frame shows the full height and the middle half-width of the picture.
        Assert.Equal(500.0F, AppState.crr.bottom_y)
        Assert.Equal(250.0F, AppState.crr.bottom_x)
        Assert.Equal(375.0F, AppState.crr.top_x)
        whatPicSize = 0
        Drop(f.PictureBox2, Photo(Root & "/bigger.jpg", 3000, 1500, Color.Red, Color.Blue))
        Assert.Equal(New Size(2449, 1225), AppState.crr.imgsrc.Size)
        whatPicSize = 1
        Drop(f.PictureBox2, Photo(Root & "/small.jpg", 400, 300, Color.Red, Color.Blue))
        Assert.Equal(New Size(400, 300), AppState.crr.imgsrc.Size)
        ' A file that is no picture is reported and the frame keeps its photo.
        IO.File.WriteAllText(Root & "/notes.jpg", "no picture")
        Drop(f.PictureBox2, Root & "/notes.jpg")
        Assert.Equal({Root & "/notes.jpg" & "の表示処理でエラーが発生しました。"}, Messages)
        Assert.Equal(New Size(400, 300), AppState.crr.imgsrc.Size)
        Assert.True(AppState.crr.IsLoaded)
    End Sub

    <Fact>
    Public Sub BrightnessAndContrastChangeTheSelectedFramesPicture()
        Dim f = Harness.Main()
        Fresh(f.Button3)
        Drop(f.PictureBox2, Photo(Root & "/grey.jpg", 200, 200, Color.FromArgb(100, 100, 100), Color.FromArgb(100, 100, 100)))
        Raise(f.PictureBox2, "OnClick", EventArgs.Empty)
        Dim before As Integer = AppState.crr.imgsrc.GetPixel(50, 50).R
        f.TrackBar_brightness.Value = 8
        Raise(f.TrackBar_brightness, "OnScroll", EventArgs.Empty)
        Assert.InRange(AppState.crr.imgsrc.GetPixel(50, 50).R - before, 28, 32)
        f.TrackBar_brightness.Value = 5
        Raise(f.TrackBar_brightness, "OnScroll", EventArgs.Empty)
        Assert.InRange(AppState.crr.imgsrc.GetPixel(50, 50).R - before, -2, 2)
        f.TrackBar_contrast.Value = 10
        Raise(f.TrackBar_contrast, "OnScroll", EventArgs.Empty)
        Assert.True(AppState.crr.imgsrc.GetPixel(50, 50).R < before - 10, "more contrast darkens a dark grey")
    End Sub

    <Fact>
    Public Sub ArrowKeysPanWithinThePictureAndTheWheelZooms()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Drop(f.PictureBox1, Photo(Root & "/square.jpg", 400, 400, Color.Red, Color.Blue))
        Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
        Assert.Equal(100.0F, AppState.crr.top_x)
        Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Left))
        Assert.Equal(100.0F + dScale, AppState.crr.top_x)
        For i As Integer = 1 To 30
            Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Left))
        Next
        Assert.Equal(200.0F, AppState.crr.top_x)
        For i As Integer = 1 To 50
            Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Right))
        Next
        Assert.Equal(0.0F, AppState.crr.top_x)
        Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
        Assert.Equal(212.0F, AppState.crr.bottom_x, 2)
        Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Up Or Keys.Control))
        Assert.Equal(203.52F, AppState.crr.bottom_x, 2)
        ' A zoom step after a plain Up step zooms about the centre and pans nothing.
        Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Up))
        Dim centre As Single = AppState.crr.top_y + AppState.crr.bottom_y / 2
        Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Up Or Keys.Control))
        Assert.Equal(centre, AppState.crr.top_y + AppState.crr.bottom_y / 2, 2)
    End Sub

    <Fact>
    Public Sub RotationTurnsThePictureAndTypedDegreesAreChecked()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Drop(f.PictureBox1, Photo(Root & "/wide.jpg", 600, 200, Color.Red, Color.Blue))
        Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
        f.Button_rotateRight.PerformClick()
        Assert.Equal(New Size(200, 600), AppState.crr.imgsrc.Size)
        Assert.True(AppState.crr.imgsrc.GetPixel(100, 20).R > 200, "the left half is on top after a right turn")
        ' The turned picture is fitted to the 300x600 frame and can be panned to its bottom.
        Assert.Equal({0.0F, 100.0F, 200.0F, 400.0F}, {AppState.crr.top_x, AppState.crr.top_y, AppState.crr.bottom_x, AppState.crr.bottom_y})
        Drag(f.PictureBox1, 100, 500, 100, -500)
        Assert.Equal(200.0F, AppState.crr.top_y)
        f.Button_rotateLeft.PerformClick()
        Assert.True(AppState.crr.imgsrc.GetPixel(20, 100).R > 200, "a left turn brings it back")
        ' 90 typed degrees turn the whole picture right, as the button does.
        f.TextBox_degree.Text = "90"
        f.button_lotate.PerformClick()
        Assert.Equal(New Size(200, 600), AppState.crr.imgsrc.Size)
        Assert.True(AppState.crr.imgsrc.GetPixel(100, 20).R > 200 And AppState.crr.imgsrc.GetPixel(100, 580).B > 200, "red on top, blue at the bottom")

        For Each typed In {"abc", "181", "0"}
            f.TextBox_degree.Text = typed
            f.button_lotate.PerformClick()
        Next
        Assert.Equal({"回転角として数値を指定して下さい", "回転角として-180から+180度のみが指定できます。正しい数値を指定して下さい。"}, Messages)
        Dim keep = AppState.crr.imgsrc
        f.TextBox_degree.Text = "-30"
        f.button_lotate.PerformClick()
        Assert.NotSame(keep, AppState.crr.imgsrc)
    End Sub

    <Fact>
    Public Sub OutputSizeIsCheckedKeptAboveTheLayoutsMinimumAndRescalesTheFrames()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        f.TextBox_OUterHeight.Text = "x"
        f.Button_sizechange.PerformClick()
        Assert.Equal("600", f.TextBox_OUterHeight.Text)
        f.TextBox_OUterHeight.Text = "601"
        f.Button_sizechange.PerformClick()
        f.TextBox_OUterHeight.Text = "500"
        f.TextBox_OuterWidth.Text = "99"
        f.Button_sizechange.PerformClick()
        Assert.Equal(3, Messages.Count)
        Assert.Equal(600, f.OuterWidth)

        f.TextBox_OuterWidth.Text = "400"
        f.Button_sizechange.PerformClick()
        ' Layout 02 keeps 150 beside the 300-wide first frame.
        Assert.Equal(New Size(450, 500), New Size(f.OuterWidth, f.OuterHeight))
        Assert.Equal("450", f.TextBox_OuterWidth.Text)
        Assert.Equal(New Size(150, 500), f.PictureBox2.Size)
        Assert.Equal(500, f.PictureBox1.Height)
    End Sub
End Class
