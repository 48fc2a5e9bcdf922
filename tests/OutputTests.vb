''' <summary>
''' Exercises the main form's output-folder box and its thumbnail strip through the test harness:
''' photos are written under Root, text boxes are set, protected handlers are raised by name, and
''' the results are read back from labels, picture boxes, AppState, My.Settings and the collected
''' Messages list. The first test follows a folder name from the box into the file label, the
''' thumbnail sizes, the saved setting and AppState.OutputFolder. The second follows a thumbnail
''' click into the selection and a double-click into ImageViewerForm, whose back and next buttons
''' walk the numbered files.
''' </summary>
Public Class OutputTests
    <Fact>
    Public Sub TheFolderNameLeadsLabelAndThumbnailsAndBadCharactersAreWarned()
        Dim f = Harness.Main()
        IO.Directory.CreateDirectory(Root & "/item")
        Photo(Root & "/item/image02.jpg", 200, 100, Color.Red, Color.Red)
        f.TextBox_foldername.Text = "item"
        ' The label names slot 1's file even though only image02 was written, and paths built with
        ' "/" come back joined with "\".
        Assert.Equal(Root & "\item\image01.jpg", f.Label_filename.Text)
        Assert.Null(f.PictureBox_view1.Image)
        ' Thumbnails keep the photo's aspect ratio at a width of 90, so 200 x 100 scales by 0.45
        ' to 90 x 45.
        Assert.Equal(New Size(90, 45), f.PictureBox_view2.Size)
        Assert.Equal("item", Global.My.Settings.Foldername)
        ' Only leaving the box validates the name; a valid name shows no message and sets the
        ' output folder under Root.
        Raise(f.TextBox_foldername, "OnLeave", EventArgs.Empty)
        Assert.Empty(Messages)
        Assert.Equal(Root & "\item", AppState.OutputFolder)
        ' A slash is refused on leave with exactly one warning.
        f.TextBox_foldername.Text = "a/b"
        Raise(f.TextBox_foldername, "OnLeave", EventArgs.Empty)
        Assert.Equal({"出品フォルダ名に使用できない文字が使われています。正しいフォルダ名を指定して下さい。"}, Messages)
        ' An empty name puts the label back at Root itself.
        f.TextBox_foldername.Text = ""
        Raise(f.TextBox_foldername, "OnLeave", EventArgs.Empty)
        Assert.Equal(Root & "\image01.jpg", f.Label_filename.Text)
    End Sub

    <Fact>
    Public Sub AThumbnailClickSelectsItAndADoubleClickShowsItInTheViewer()
        Dim f = Harness.Main()
        Photo(Root & "/image02.jpg", 320, 240, Color.Red, Color.Red)
        Photo(Root & "/image03.jpg", 160, 120, Color.Red, Color.Red)
        Photo(Root & "/image10.jpg", 50, 40, Color.Red, Color.Red)
        Raise(f.PictureBox_view2, "OnClick", EventArgs.Empty)
        Assert.Same(f.PictureBox_view2, AppState.SelectedPictureBox)
        Assert.Equal(Root & "\image02.jpg", f.Label_filename.Text)
        ' The selected thumbnail's panel turns lime.
        Assert.Equal(Color.Lime, f.Panel_view2.BackColor)

        Dim viewer = Global.My.MyProject.Forms.ImageViewerForm
        Raise(f.PictureBox_view3, "OnClick", EventArgs.Empty)
        Raise(f.PictureBox_view3, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        ' The double-click path leaves the earlier selection of view2 in place.
        Assert.Same(f.PictureBox_view2, AppState.SelectedPictureBox)
        Assert.True(viewer.Visible)
        Assert.Empty(Messages)
        ' The viewer loads the file at full size, 160 x 120, not at the thumbnail size.
        Assert.Equal(New Size(160, 120), viewer.PictureBox1.Image.Size)
        Assert.Equal("160", viewer.Label_width.Text)
        Assert.Equal("120", viewer.Label_Height.Text)
        ' Another thumbnail double-clicked while the viewer is open: its name, size and buttons.
        Raise(f.PictureBox_view10, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        ' On image10 the next button reads "-", and on image03 it shows its normal caption again.
        Assert.Equal({"image10.jpg", "50", "40", "-"}, {viewer.Label_Filename.Text, viewer.Label_width.Text, viewer.Label_Height.Text, viewer.Button_Next.Text})
        Raise(f.PictureBox_view3, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.Equal({"image03.jpg", "160", "次へ"}, {viewer.Label_Filename.Text, viewer.Label_width.Text, viewer.Button_Next.Text})
        viewer.Button_Back.PerformClick()
        Assert.Equal("image02.jpg", viewer.Label_Filename.Text)
        Assert.Equal("240", viewer.Label_Height.Text)
        ' Two more back clicks from image02 still end at image01, so back stops at the first file.
        viewer.Button_Back.PerformClick()
        viewer.Button_Back.PerformClick()
        Assert.Equal("image01.jpg", viewer.Label_Filename.Text)
        viewer.Button_Close.PerformClick()
        Assert.False(viewer.Visible)

        ' A file that is no picture: no thumbnail, and the viewer reports it and shows 0 x 0.
        IO.File.WriteAllText(Root & "/image04.jpg", "no picture")
        ' Switching the folder away and back reloads the strip, which picks up the new file.
        f.TextBox_foldername.Text = "item"
        f.TextBox_foldername.Text = ""
        Assert.Null(f.PictureBox_view4.Image)
        Raise(f.PictureBox_view4, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        viewer = Global.My.MyProject.Forms.ImageViewerForm
        Assert.Equal({"image04.jpg", "0", "0"}, {viewer.Label_Filename.Text, viewer.Label_width.Text, viewer.Label_Height.Text})
        ' The error text is the full path followed by a fixed suffix.
        Assert.Contains(Root & "\image04.jpg" & "の表示処理でエラーが発生しました。", Messages)
        viewer.Button_Close.PerformClick()
        ' Removed so that later tests find only pictures in Root.
        IO.File.Delete(Root & "/image04.jpg")
    End Sub
End Class
