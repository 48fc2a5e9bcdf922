Imports Microsoft.Win32

Public Class SettingsTests
    ''' <summary>
    ''' Opens SetupForm from Button10 of the harness's main form; OnDialog hands the shown dialog to
    ''' the action, which closes it with one of the form's buttons. CType throws if a dialog of
    ''' another type is shown first.
    ''' </summary>
    Private Shared Sub Setup(ByVal action As Action(Of SetupForm))
        Dim f = Harness.Main()
        OnDialog = Sub(d) action(CType(d, SetupForm))
        f.Button10.PerformClick()
    End Sub

    <Fact>
    Public Sub CompletingTheSettingsAppliesFileNameSensitivityAndFrameLines()
        Dim f = Harness.Main()
        ' Each bad value yields one message, in this order: 21 is outside ±20 for LRrate, an empty
        ' file name, a slash in the file name, and a brightness of 5 outside -3 to +3. The
        ' brightness message comes from the text change itself, since "2" replaces "5" before the
        ' only later setup click, and by then every value is valid.
        Setup(Sub(form)
                  form.TextBox_LRrate.Text = "21"
                  form.Button_setup.PerformClick()
                  form.TextBox_LRrate.Text = "8"
                  form.TextBox_defaultFilename.Text = ""
                  form.Button_setup.PerformClick()
                  form.TextBox_defaultFilename.Text = "a/b"
                  form.Button_setup.PerformClick()
                  form.TextBox_defaultFilename.Text = "item"
                  form.TextBox_F1width.Text = "8"
                  form.RadioButton_half.Checked = True
                  form.TextBox_BrightnessAdjust.Text = "5"
                  form.TextBox_BrightnessAdjust.Text = "2"
                  form.CheckBox_override.Checked = False
                  form.Button_setup.PerformClick()
              End Sub)
        Assert.Equal({"左右カーソル設定には、±20以内の数字を記入して下さい。", "ファイル名に空白は許されません。",
                      "ファイル名に使用できない文字が使われています。正しいフォルダ名を指定して下さい。",
                      "補正値として-3から+3のみが指定できます。正しい数値を指定して下さい。"}, Messages)
        ' LRrate 8 ends up as the Single dScale 8.0.
        Assert.Equal(8.0F, dScale)
        Assert.Equal("item", Global.My.Settings.defaultFilename)
        ' The slot label is the file name plus "01", led by five spaces.
        Assert.Equal("     item01", f.Label_image01.Text)
        Assert.EndsWith("item01.jpg", f.Label_filename.Text)
        Assert.Equal(2, whatPicSize)
        Assert.Equal(2, Global.My.Settings.BrightnessAdjust)
        Assert.False(Global.My.Settings.OverrideWarning)
        ' The frame width of 8 reaches Box1Layout.PenWidth.
        Assert.Equal(8, f.Box1Layout.PenWidth)

        ' The frame line is in the saved picture (white, 8 wide).
        Fresh(f.Button1)
        Dim path As String = Root & "/item" & CStr(AppState.SelectedPictureBox.Tag) & ".jpg"
        f.Button11.PerformClick()
        Using bmp As New Bitmap(path)
            Assert.True(bmp.GetPixel(5, 300).G > 230, "frame line")
        End Using

        ' A folder name holding "jpg" does not upset the file name swap in the label.
        f.TextBox_foldername.Text = "jpgs"
        Dim failure As Exception = Nothing
        Setup(Sub(form)
                  form.TextBox_defaultFilename.Text = "image"
                  form.TextBox_LRrate.Text = "5"
                  form.TextBox_F1width.Text = "0"
                  form.RadioButton_auto.Checked = True
                  form.TextBox_BrightnessAdjust.Text = "0"
                  form.CheckBox_override.Checked = True
                  ' An exception from the setup click is kept and the dialog is closed here, so
                  ' the test fails on the assertion below instead of leaving the dialog open.
                  Try
                      form.Button_setup.PerformClick()
                  Catch ex As Exception
                      failure = ex
                      form.Close()
                  End Try
              End Sub)
        Assert.Null(failure)
        Assert.Equal(Root & "\jpgs\image01.jpg", f.Label_filename.Text)
        ' Cleared so later tests start in Root.
        f.TextBox_foldername.Text = ""
    End Sub

    <Fact>
    Public Sub TheSettingsMarkTheCopyrightFrameOnlyWhileTheCopyrightIsOn()
        Dim f = Harness.Main()
        Fresh(f.Button2)
        Global.My.Settings.CopyrightOn = False
        Global.My.Settings.CopyrightFrameNo = 1
        Setup(Sub(form) form.Button2.PerformClick())
        Assert.False(f.Box1Layout.sigison)
        Setup(Sub(form)
                  form.ComboBox_copyrightFrame.SelectedIndex = 1
                  form.Button2.PerformClick()
              End Sub)
        Assert.False(f.Box2Layout.sigison)
        Global.My.Settings.CopyrightOn = True
        Setup(Sub(form) form.Button2.PerformClick())
        Assert.True(f.Box1Layout.sigison)
        Global.My.Settings.CopyrightOn = False
        ' Both flags are reset for the other tests.
        f.Box1Layout.sigison = False
    End Sub

    <Fact>
    Public Sub RegistrationChecksTheKeyAndTheStandInRefusesIt()
        Harness.Main()
        Setup(Sub(form)
                  ' Three keys are tried in turn: an empty one, one of the wrong length, and a
                  ' four-group key that passes both checks and reaches registration, which fails
                  ' with an Error01(09) message and the failure text in Label_msg. The length
                  ' message ends in a space, so the expected text keeps it.
                  form.TextBox_LIcenseKey.Text = ""
                  form.Button_Resister.PerformClick()
                  form.TextBox_LIcenseKey.Text = "ABCD-EFGH"
                  form.Button_Resister.PerformClick()
                  form.TextBox_LIcenseKey.Text = "ABCDE-FGHIJ-KLMNO-PQRST"
                  form.Button_Resister.PerformClick()
                  Assert.Equal("ライセンスキー登録処理が失敗しました。", form.Label_msg.Text)
                  form.Button2.PerformClick()
              End Sub)
        Assert.Equal("ライセンスキーが指定されていません。", Messages(0))
        Assert.Equal("ライセンスキーの長さが間違っています ", Messages(1))
        Assert.StartsWith("Error01(09)", Messages.Last())
        ' A failed registration neither sets alreadyLi nor writes a key under the application's
        ' HKCU path.
        Assert.False(alreadyLi)
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage")?.GetValue("Licensekey"))
    End Sub

    <Fact>
    Public Sub CancellingTheLicenceShowsTheMachineAndRemovesTheLicenceValues()
        Harness.Main()
        ' Seeds the licence values that the cancel removes; alreadyLi marks the program as
        ' licensed for the form.
        Dim key = Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
        key.SetValue("Licensekey", "ABCDEFGHIJKLMNOPQRST")
        key.SetValue("Installdate", "2026/01/01 10:00:00.123")
        key.SetValue("Trialstartdate", "2026/01/01")
        key.Close()
        alreadyLi = True
        Setup(Sub(form)
                  ' Replacing OnDialog inside the open SetupForm answers the system dialog that
                  ' the cancel shows: its TextBox_System must contain the Windows product id and
                  ' "64bit", and its accept button confirms.
                  OnDialog = Sub(d)
                                 Dim info = CType(d.Controls.Find("TextBox_System", True)(0), TextBox).Text
                                 Assert.Contains(LicenseCheck.GetWindowsProductId(), info)
                                 Assert.Contains("64bit", info)
                                 d.AcceptButton.PerformClick()
                             End Sub
                  form.Button_deleteLicense.PerformClick()
                  ' After the reset, the register button shows its unlicensed caption again.
                  Assert.Equal("ライセンスキーがリセットされました。", form.Label_msg.Text)
                  Assert.Equal("認証", form.Button_Resister.Text)
                  form.Button2.PerformClick()
              End Sub)
        alreadyLi = False
        key = Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage")
        ' The key and the install value are gone, while the trial start value is kept.
        Assert.Null(key.GetValue("Licensekey"))
        Assert.Null(key.GetValue("Installdate"))
        Assert.Equal("2026/01/01", key.GetValue("Trialstartdate"))
    End Sub

    <Fact>
    Public Sub TheDiagnosticsFileIsWrittenEncryptedToDocuments()
        Harness.Main()
        Dim data = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim app = GetType(MainForm).Assembly.GetName()
        Dim expected = IO.Path.Combine(data, app.Name & "_evidencehere", app.Version.ToString(), "user.config")
        Dim shown As String = ""
        ' Deletes any earlier output, runs the diagnostics button inside the settings form, keeps
        ' the path shown in TextBox_DiagFile and returns that file decrypted with
        ' LicenseCheck.DecryptAes and the same passphrase on each call. An exception from the
        ' button is held and asserted after the dialog closes.
        Dim diagnose = Function() As String
                           IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "/aucImageDIAG.txt")
                           Dim failure As Exception = Nothing
                           Setup(Sub(form)
                                     Try
                                         form.Button3.PerformClick()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     shown = form.TextBox_DiagFile.Text
                                     form.Button2.PerformClick()
                                 End Sub)
                           Assert.Null(failure)
                           Return LicenseCheck.DecryptAes(IO.File.ReadAllText(shown), "copyrightaucimageDump.txt")
                       End Function
        ' On a first start there is no per-user settings file yet.
        If IO.File.Exists(expected) Then IO.File.Delete(expected)
        ' Without the file, the dump still carries the OS version line.
        Assert.Contains("OS_Ver= ", diagnose())

        ' Where an installation has them: the per-user settings file the diagnostics read.
        Global.My.Settings.Save()
        ' Save writes a user.config somewhere under LocalApplicationData; the first one found is
        ' copied to the expected path, and First throws if none exists.
        Dim saved = IO.Directory.GetFiles(data, "user.config", IO.SearchOption.AllDirectories).First()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(expected))
        IO.File.Copy(saved, expected, True)
        Dim text = diagnose()
        ' The output goes to Documents as aucImageDIAG.txt, joined with a backslash.
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\aucImageDIAG.txt", shown)
        Assert.Contains("OS_Ver= ", text)
        Assert.Contains("Machine_id= " & LicenseCheck.GetWindowsProductId(), text)
        ' The settings file's contents, here a setting name, appear in the dump.
        Assert.Contains("defaultFilename", text)
    End Sub

    <Fact>
    Public Sub ResettingTheSettingsKeepsLicenceColoursPathUrlAndLineColour()
        Harness.Main()
        Dim url = Global.My.Settings.Url
        Global.My.Settings.Licensefilepath = "/licence.txt"
        Global.My.Settings.Linecolor = Color.Red
        Global.My.Settings.F5forecolor = Color.FromArgb(7)
        Global.My.Settings.defaultFilename = "other"
        Setup(Sub(form)
                  ' Button4 resets the settings, then Button2 closes the form.
                  form.Button4.PerformClick()
                  form.Button2.PerformClick()
              End Sub)
        ' The reset brings defaultFilename back to "image", while the values set above and Url
        ' survive.
        Assert.Equal("image", Global.My.Settings.defaultFilename)
        Assert.Equal("/licence.txt", Global.My.Settings.Licensefilepath)
        ' Colours are compared as ARGB integers because Color.Equals also compares the
        ' named-colour state, so Color.Red would not equal the same colour read back from
        ' settings.
        Assert.Equal(Color.Red.ToArgb(), Global.My.Settings.Linecolor.ToArgb())
        ' FromArgb(7) packs 7 into the blue byte, so B is 7 whatever the alpha.
        Assert.Equal(7, Global.My.Settings.F5forecolor.B)
        Assert.Equal(url, Global.My.Settings.Url)
        ' The reset also moves Rootpath, so it is pointed back at Root.
        Global.My.Settings.Rootpath = Root
    End Sub

    <Fact>
    Public Sub CloseLogsTheNormalEnd()
        Dim f = Harness.Main()
        ' Cancelling FormClosing keeps the harness's form open for the other tests, while Button12
        ' still runs its close path.
        Dim keepOpen As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        AddHandler f.FormClosing, keepOpen
        f.Button12.PerformClick()
        RemoveHandler f.FormClosing, keepOpen
        ' The log file path comes from the application's default file log writer.
        Dim log = Global.My.Application.Log.DefaultFileLogWriter.FullLogFileName
        Assert.Contains("Application Normal End.", IO.File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub EscapeLeavesLineAndTextModes()
        Dim f = Harness.Main()
        f.Button_MakeLine.PerformClick()
        f.Button_A.PerformClick()
        ' A single Escape on the picture clears both line mode and the "A" text mode.
        Raise(f.PictureBox1, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Escape))
        Assert.False(AppState.LineMode)
        Assert.False(f.CharacterAShown)
    End Sub
End Class
