Public Class TextTests
    Private Shared Function Loaded(ByVal layout As Button) As MainForm
        Dim f = Harness.Main()
        Fresh(layout)
        Drop(f.PictureBox1, Photo(Root & "/text.jpg", 600, 600, Color.Red, Color.Red))
        Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
        Return f
    End Function

    ''' <summary>
    ''' Counts pixels whose red value is below 100 inside the area; the red photo has red near 255,
    ''' so only drawn strokes count. A 60 x 20 area has at most 1200 such pixels.
    ''' </summary>
    Private Shared Function Dark(ByVal path As String, ByVal area As Rectangle) As Integer
        Dim n As Integer
        Using bmp As New Bitmap(path)
            For y As Integer = area.Top To area.Bottom - 1
                For x As Integer = area.Left To area.Right - 1
                    If bmp.GetPixel(x, y).R < 100 Then n += 1
                Next
            Next
        End Using
        Return n
    End Function

    Private Shared Function Saved(ByVal f As MainForm) As String
        ' The path is taken from the selected thumbnail's Tag before Button11 writes the file.
        Dim path As String = Root & "/image" & CStr(AppState.SelectedPictureBox.Tag) & ".jpg"
        f.Button11.PerformClick()
        Return path
    End Function

    <Fact>
    Public Sub NewTextIsTypedAtTheClickAndStoredAndSaved()
        Dim f = Loaded(Harness.Main().Button1)
        Dim z = f.Box1Layout
        ' Button_A starts text mode, and the click at (100, 200) opens CharacterEditForm.
        f.Button_A.PerformClick()
        OnDialog = Sub(d)
                       Dim form = CType(d, CharacterEditForm)
                       form.TextBox_sample.Text = "Hello"
                       ' While the form is open, the typed text already sits in slot 0.
                       Assert.True(z.Drawn(0))
                       Assert.Equal("Hello", z.Texts(0))
                       form.Button_complete.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 100, 200)
        ' Completing moves the text to slot 1 at the click position and clears both slot 0 and the
        ' text mode.
        Assert.True(z.Drawn(1))
        Assert.False(z.Drawn(0))
        Assert.Equal({100.0F, 200.0F}, {z.TextX(1), z.TextY(1)})
        Assert.Equal("Hello", z.Texts(1))
        Assert.True(z.TextWidth(1) > 0)
        Assert.False(f.CharacterAShown)
        ' More than 20 dark pixels in the 60 x 20 box at the click show that the text is in the
        ' saved file.
        Assert.True(Dark(Saved(f), New Rectangle(100, 200, 60, 20)) > 20, "the text is in the saved picture")

        ' A right click on it edits it in place.
        OnDialog = Sub(d)
                       Dim form = CType(d, CharacterEditForm)
                       Assert.Equal("文字の編集", form.Text)
                       Assert.Equal("Hello", form.TextBox_sample.Text)
                       form.TextBox_sample.Text = "World"
                       form.Button_complete.PerformClick()
                   End Sub
        ' A right click at (105, 205), inside the text placed at (100, 200), opens the form titled
        ' for editing with the old text, and it rewrites slot 1 rather than adding a slot.
        Mouse(f.PictureBox1, "OnMouseDown", 105, 205, MouseButtons.Right)
        Assert.Equal("World", z.Texts(1))
        Assert.False(AppState.EditFlg)
    End Sub

    <Fact>
    Public Sub EmptyTextCancelsAndTheWindowClosesOnlyByItsButtons()
        Dim f = Loaded(Harness.Main().Button2)
        f.Button_A.PerformClick()
        OnDialog = Sub(d)
                       ' Close is refused while the form stays visible, and the user is told to
                       ' use its buttons; completing with the empty text then draws nothing.
                       d.Close()
                       Assert.True(d.Visible)
                       CType(d, CharacterEditForm).Button_complete.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 60, 400)
        Assert.Equal({"キャンセルボタンまたは終了ボタンでウィンドウを閉じて下さい。"}, Messages)
        ' IndexOf returns -1 when no slot of Drawn is True.
        Assert.Equal(-1, Array.IndexOf(f.Box1Layout.Drawn, True))
        Assert.False(f.CharacterAShown)
    End Sub

    <Fact>
    Public Sub TextNeedsAPhotoAndAFreeSlot()
        Dim f = Harness.Main()
        Fresh(f.Button8)
        f.Button_A.PerformClick()
        ' In layout 08, frame 4 has no photo, so a text click there only warns.
        Mouse(f.PictureBox4, "OnMouseDown", 50, 50)
        Assert.Equal({"画像がロードされるまでは、文字は作成できません。"}, Messages)

        Loaded(f.Button2)
        ' Filling slots 1 to MaxItems, each with text and a font, leaves no free slot.
        For i As Integer = 1 To AppState.MaxItems
            f.Box1Layout.Drawn(i) = True
            f.Box1Layout.Texts(i) = "x"
            f.Box1Layout.Fonts(i) = f.Font
        Next
        Messages.Clear()
        f.Button_A.PerformClick()
        OnDialog = Sub(d)
                       Dim form = CType(d, CharacterEditForm)
                       form.TextBox_sample.Text = "more"
                       form.Button_complete.PerformClick()
                       ' With every slot taken, completing warns and keeps the window open; cancel
                       ' then closes it, and slot 0 ends empty.
                       Assert.True(form.Visible, "the window stays open when all are used")
                       form.Button_cancel.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 60, 400)
        Assert.Equal({"文字列の個数が制限値を超えたため、表示できません。"}, Messages)
        Assert.False(f.Box1Layout.Drawn(0))
    End Sub

    <Fact>
    Public Sub ASignatureIsStampedWhereItIsDroppedAndDeletedByRightClick()
        ' Layout 08: frame 1 at 0,0 350x300 with a photo, frame 4 at 350,300 that never had one.
        Dim f = Loaded(Harness.Main().Button8)
        Dim z = f.Box1Layout
        OnDialog = Sub(d)
                       Dim form = CType(d, SignatureEditorForm)
                       form.ComboBox_signature.SelectedIndex = 1
                       Assert.Equal("Sample1", form.TextBox_signature.Text)
                       Dim sample = form.PictureBox_sample
                       For Each target In {New Point(120, 200), New Point(450, 450)}
                           ' Converts a point in PictureBox1 to the sample box's coordinates by
                           ' adding the main form's and PictureBox1's locations and subtracting
                           ' the editor's and the sample's; (120, 200) lands in frame 1 and (450,
                           ' 450) in frame 4.
                           Dim x = f.Location.X + f.PictureBox1.Location.X + target.X - form.Location.X - sample.Location.X
                           Dim y = f.Location.Y + f.PictureBox1.Location.Y + target.Y - form.Location.Y - sample.Location.Y
                           Mouse(sample, "OnMouseDown", 5, 5)
                           Mouse(sample, "OnMouseUp", x, y)
                       Next
                       form.Button1.PerformClick()
                   End Sub
        f.Button1_signature.PerformClick()
        Assert.True(z.SignatureVisible)
        ' Only the drop on frame 1 stamps; the drop on frame 4, which never had a photo, gives the
        ' single warning checked below.
        Assert.Equal({120.0F, 200.0F}, {z.SignatureX, z.SignatureY})
        Assert.Equal("Sample1", z.CaptionText)
        Assert.False(f.Box4Layout.SignatureVisible)
        Assert.Equal({"画像がロードされていないフレームには署名は書けません。"}, Messages)

        ' Answer Yes confirms the deletion prompt raised by the right click near the signature.
        Answer = DialogResult.Yes
        Mouse(f.PictureBox1, "OnMouseDown", 125, 205, MouseButtons.Right)
        Assert.Equal("署名の文字列を削除しますか？", Messages.Last())
        Assert.False(z.SignatureVisible)
    End Sub

    <Fact>
    Public Sub TheSignatureAlphaTakesOnly0To255AndDecisionSavesTheSettings()
        Dim f = Harness.Main()
        OnDialog = Sub(d)
                       Dim form = CType(d, SignatureEditorForm)
                       ' Index 2 edits the third signature, whose values are saved as signature3A
                       ' and signature3Text.
                       form.ComboBox_signature.SelectedIndex = 2
                       ' 256 is refused on the text change with one message, and 100 then stands.
                       form.TextBox_A.Text = "256"
                       form.TextBox_A.Text = "100"
                       form.TextBox_signature.Text = "mine"
                       form.Button_setup.PerformClick()
                       form.Button1.PerformClick()
                   End Sub
        f.Button1_signature.PerformClick()
        Assert.Equal({"透過率は、0～255の数値のみが許されます。"}, Messages)
        Assert.Equal(100, Global.My.Settings.signature3A)
        Assert.Equal("mine", Global.My.Settings.signature3Text)
    End Sub

    <Fact>
    Public Sub TheCopyrightLineIsDrawnOnTheFrameTheSettingsName()
        Dim f = Loaded(Harness.Main().Button2)
        OnDialog = Sub(d)
                       Dim form = CType(d, SetupForm)
                       form.ComboBox_copyrightFrame.SelectedIndex = 1
                       form.TextBox_FromBottom.Text = "40"
                       form.TextBox_FromLeft.Text = "20"
                       form.CheckBox_copyright.Checked = True
                       form.Button_setup.PerformClick()
                   End Sub
        f.Button10.PerformClick()
        Assert.True(Global.My.Settings.CopyrightOn)
        Assert.Equal(2, Global.My.Settings.CopyrightFrameNo)
        Assert.True(f.Box2Layout.sigison)
        Assert.False(f.Box1Layout.sigison)
        Dim path = Saved(f)
        Assert.True(Dark(path, New Rectangle(320, 560, 150, 30)) > 50, "copyright on frame 2")
        Assert.True(Dark(path, New Rectangle(20, 560, 150, 30)) < 5, "none on frame 1")
        Messages.Clear()

        Dim failure As Exception = Nothing
        OnDialog = Sub(d)
                       Dim form = CType(d, SetupForm)
                       ' An empty distance must not throw on setup and gives the positive-number
                       ' message; a left distance of 9999 is refused on leave.
                       form.TextBox_FromBottom.Text = ""
                       Try
                           form.Button_setup.PerformClick()
                       Catch ex As Exception
                           failure = ex
                       End Try
                       form.TextBox_FromBottom.Text = "4"
                       form.ComboBox_copyrightFrame.SelectedIndex = 0
                       form.TextBox_FromBottom.Text = "40"
                       form.TextBox_FromLeft.Text = "9999"
                       Raise(form.TextBox_FromLeft, "OnLeave", EventArgs.Empty)
                       form.CheckBox_copyright.Checked = False
                       form.Button_setup.PerformClick()
                   End Sub
        f.Button10.PerformClick()
        Assert.Null(failure)
        Assert.Equal({"正の数字のみが入力可能です。修正して下さい。", "下からの位置の指定に間違いがあります。修正して下さい。", "左からの位置の指定に間違いがあります。修正して下さい。"}, Messages)
        Assert.False(f.Box2Layout.sigison)
    End Sub
End Class
