Imports Microsoft.Win32

Public Class StartUpTests
    <Fact>
    Public Sub StartsAtLayout01UnlicensedWithTheRootPathAndItsThumbnails()
        Dim f = Harness.Main()
        ' The start-up frame is layout 01's 600 x 600 picture at the gixevent and giyevent
        ' offsets.
        Assert.Equal(New Rectangle(gixevent, giyevent, 600, 600), StartUpFrame)
        ' Without a licence, the version label shows the unlicensed text.
        Assert.Equal("未ライセンス", f.Label_ProVer.Text)
        Assert.Equal(Root, f.TextBox_rootpath.Text)
        ' The file label read during start-up names slot 1 under Root.
        Assert.Equal(Root & "\image01.jpg", StartUpFileLabel)
        Assert.NotNull(f.PictureBox_view1.Image)
        ' The stand-in answers the trial as over; that is the only message on the way.
        Assert.True(StartUpMessages.Count = 1, String.Join(" | ", StartUpMessages))
        Assert.StartsWith("試用期間が過ぎました", StartUpMessages(0))
    End Sub

    <Fact>
    Public Sub ARestartRestoresTheFrameLinesAndTheFolderName()
        Dim f = Harness.Main()
        IO.Directory.CreateDirectory(Root & "/lot7")
        Photo(Root & "/lot7/image02.jpg", 200, 100, Color.Red, Color.Red)
        ' The box is cleared and the saved values are set, so OnLoad and OnShown replay a start
        ' with folder lot7 and an 8-wide lime line on frame 1.
        f.TextBox_foldername.Text = ""
        Global.My.Settings.Foldername = "lot7"
        Global.My.Settings.F1width = 8
        Global.My.Settings.F1color = Color.Lime
        Try
            Raise(f, "OnLoad", EventArgs.Empty)
            Raise(f, "OnShown", EventArgs.Empty)
            Assert.Equal("lot7", f.TextBox_foldername.Text)
            ' The restored folder leads the label, and image02 in lot7 fills slot 2.
            Assert.Equal(Root & "\lot7\image01.jpg", f.Label_filename.Text)
            Assert.NotNull(f.PictureBox_view2.Image)
            Fresh(f.Button1)
            Dim tag As String = AppState.SelectedPictureBox.Tag
            f.Button11.PerformClick()
            ' At x 3 the pixel lies inside the 8-wide line; lime gives high green and low red,
            ' with room for JPEG loss.
            Dim line = PixelAt(Root & "/lot7/image" & tag & ".jpg", 3, 300)
            Assert.True(line.G > 200 And line.R < 60, "frame line")
        Finally
            ' The frame settings, the layout's pen and the folder box are restored even when an
            ' assertion fails, so later tests see no line.
            Global.My.Settings.F1width = 0
            Global.My.Settings.F1color = Color.White
            f.Box1Layout.PenWidth = 0
            f.TextBox_foldername.Text = ""
        End Try
    End Sub

    <Fact>
    Public Sub SettingsKeepTheirValuesAndDefaultsAcrossASave()
        Harness.Main()
        Global.My.Settings.defaultFilename = "item"
        Global.My.Settings.Save()
        ' A fresh UserSettings reads the saved value back, and settings never set keep their
        ' defaults: a BlanchedAlmond F1 back colour and an LRscale of 5.
        Dim reloaded As New Global.My.UserSettings()
        Assert.Equal("item", reloaded.defaultFilename)
        Assert.Equal(Color.BlanchedAlmond.ToArgb(), reloaded.F1backcolor.ToArgb())
        Assert.Equal(5, reloaded.LRscale)
        ' Set back so other tests see the default name.
        Global.My.Settings.defaultFilename = "image"
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesWithoutTheRegistryValues()
        ' With throwOnMissingSubKey set to False, the delete is silent when the key is absent, so
        ' the check runs with no registry values.
        Registry.CurrentUser.DeleteSubKeyTree("Software\EvreTra\aucimage", False)
        Assert.False(LicenseCheck.IsLicenseValid())
        Dim key = Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
        ' A licence key alone is still refused.
        key.SetValue("Licensekey", "ABCDEFGHIJKLMNOPQRST")
        key.Close()
        Assert.False(LicenseCheck.IsLicenseValid())
        ' Removed so later tests start without licence values.
        Registry.CurrentUser.DeleteSubKeyTree("Software\EvreTra\aucimage", False)
    End Sub
End Class
