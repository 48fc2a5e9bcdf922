Public Class MouseTests
    Private Shared Function Loaded(ByVal layout As Integer) As MainForm
        Dim f = Harness.Main()
        Fresh(CType(f.Controls.Find("Button" & layout, False)(0), Button))
        Drop(f.PictureBox1, Photo(Root & "/mouse.jpg", 600, 600, Color.Red, Color.Blue))
        Raise(f.PictureBox1, "OnClick", EventArgs.Empty)
        Return f
    End Function

    Private Shared Function HoverCursor(ByVal f As MainForm, ByVal box As PictureBox, ByVal x As Integer, ByVal y As Integer) As Cursor
        Cursor.Position = box.PointToScreen(New Point(x, y))
        f.Timer1.GetType().GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Timer1, {EventArgs.Empty})
        Return Cursor.Current
    End Function

    <Fact>
    Public Sub DraggingTheDividerResizesBothFramesAndStopsAtTheMargin()
        Dim f = Loaded(2)
        Assert.Same(Cursors.SizeWE, HoverCursor(f, f.PictureBox1, 295, 300))
        Drag(f.PictureBox1, 295, 300, 395, 320)
        Assert.Equal(New Size(400, 600), f.PictureBox1.Size)
        Assert.Equal(New Rectangle(gixevent + 400, giyevent, 200, 600), f.PictureBox2.Bounds)
        ' The divider moved with the frames, so it is pressed at its new place.
        Drag(f.PictureBox1, 398, 300, 598, 300)
        Assert.Equal(550, f.PictureBox1.Width)
        Assert.Equal(50, f.PictureBox2.Width)
        Drag(f.PictureBox2, 2, 300, -600, 300)
        Assert.Equal(50, f.PictureBox1.Width)
    End Sub

    <Fact>
    Public Sub TheCornerGripChangesTheOutputSize()
        Dim f = Loaded(1)
        Drag(f.PictureBox1, 590, 590, 490, 540)
        Assert.Equal(New Size(500, 550), New Size(f.OuterWidth, f.OuterHeight))
        Assert.Equal(New Size(500, 550), f.PictureBox1.Size)
    End Sub

    <Fact>
    Public Sub ALineIsDrawnByDraggingAndStoredByADoubleClick()
        Dim f = Loaded(1)
        f.Button_MakeLine.PerformClick()
        Drag(f.PictureBox1, 50, 50, 200, 120)
        Assert.Equal(200.0F, f.Box1Layout.LineEndX(0))
        ' The double-click that finishes it, at its end, keeps its start.
        Mouse(f.PictureBox1, "OnMouseDown", 200, 120)
        Raise(f.PictureBox1, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 200, 120, 0))
        Mouse(f.PictureBox1, "OnMouseUp", 200, 120)
        Dim z = f.Box1Layout
        Assert.True(z.LineVisible(1))
        Assert.False(z.LineVisible(0))
        Assert.Equal({50.0F, 50.0F, 200.0F, 120.0F}, {z.LineStartX(1), z.LineStartY(1), z.LineEndX(1), z.LineEndY(1)})
        Assert.False(AppState.LineMode)
        Assert.Same(f.HandleCursor, HoverCursor(f, f.PictureBox1, 200, 120))
        Assert.Same(f.CurChangeCursor, HoverCursor(f, f.PictureBox1, 125, 85))

        ' Its end grip drags the end.
        Drag(f.PictureBox1, 201, 121, 300, 300)
        Assert.Equal({300.0F, 300.0F}, {z.LineEndX(1), z.LineEndY(1)})
    End Sub

    ''' <summary>Mono's record of the Shift key, which Control.ModifierKeys reads.</summary>
    Private Shared Sub HoldShift(ByVal down As Boolean)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim keyboard = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", flags).GetValue(Nothing)
        CType(keyboard.GetType().GetField("key_state_table", flags).GetValue(keyboard), Byte())(Keys.ShiftKey) = If(down, &H80, 0)
    End Sub

    <Fact>
    Public Sub ShiftSnapsALineDownToTheRightTo45Degrees()
        Dim f = Loaded(1)
        f.Button_MakeLine.PerformClick()
        Drag(f.PictureBox1, 110, 130, 210, 220)
        HoldShift(True)
        Try
            Mouse(f.PictureBox1, "OnMouseDown", 210, 220)
        Finally
            HoldShift(False)
        End Try
        Raise(f.PictureBox1, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 210, 220, 0))
        Dim z = f.Box1Layout
        Assert.Equal({110.0F, 130.0F, 210.0F, 230.0F}, {z.LineStartX(1), z.LineStartY(1), z.LineEndX(1), z.LineEndY(1)})
    End Sub

    <Fact>
    Public Sub AnEllipseIsDrawnByDraggingAndStoredInTheFirstFreeSlotUntilAllAreUsed()
        Dim f = Loaded(1)
        f.Button_ellipse.PerformClick()
        Drag(f.PictureBox1, 100, 100, 180, 150)
        Dim z = f.Box1Layout
        Assert.True(z.EllipseVisible(1))
        Assert.Equal({100.0F, 100.0F, 180.0F, 150.0F}, {z.EllipseLeft(1), z.EllipseTop(1), z.EllipseRight(1), z.EllipseBottom(1)})
        Assert.Equal(CSng(Global.My.Settings.LineWidth), z.EllipseWidth(1))
        Assert.False(z.EllipseVisible(0))
        Assert.False(AppState.EllipseMode)

        For i As Integer = 2 To AppState.MaxItems + 1
            f.Button_ellipse.PerformClick()
            Drag(f.PictureBox1, 10, 10, 20, 20)
        Next
        Assert.Equal({"楕円の個数が制限値を超えたため、表示できません"}, Messages)
        Assert.Equal(100.0F, z.EllipseLeft(1))
    End Sub

    <Fact>
    Public Sub DraggingThePicturePansItWithinThePicture()
        Dim f = Loaded(2)
        ' The 300x600 frame shows 300 of the 600 picture columns, from column 150.
        Assert.Equal(150.0F, AppState.crr.top_x)
        Drag(f.PictureBox1, 100, 100, 80, 100)
        Assert.Equal(170.0F, AppState.crr.top_x)
        Drag(f.PictureBox1, 100, 100, -200, 100)
        Assert.Equal(300.0F, AppState.crr.top_x)
        Drag(f.PictureBox1, 100, 100, 500, 200)
        Assert.Equal({0.0F, 0.0F}, {AppState.crr.top_x, AppState.crr.top_y})
    End Sub

    <Fact>
    Public Sub ALineIsEditedInItsDialogAndCancelRestoresIt()
        Dim f = Loaded(1)
        Dim z = f.Box1Layout
        f.Button_MakeLine.PerformClick()
        Drag(f.PictureBox1, 100, 100, 300, 100)
        Mouse(f.PictureBox1, "OnMouseDown", 100, 100)
        Raise(f.PictureBox1, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 100, 100, 0))

        OnDialog = Sub(d)
                       Dim form = CType(d, LineStyleForm)
                       form.TextBox_LineWidth.Text = "7"
                       form.Button_LineChange.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 200, 102, MouseButtons.Right)
        Assert.Equal(7.0F, z.LineWidth(1))
        Assert.False(AppState.IsEditingLine)

        OnDialog = Sub(d)
                       Dim form = CType(d, LineStyleForm)
                       form.TextBox_LineWidth.Text = "60"
                       form.TextBox_LineWidth.Text = "12"
                       Raise(form.PictureBox_LineType, "OnClick", EventArgs.Empty)
                       form.Button_cancel.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 200, 102, MouseButtons.Right)
        Assert.Equal({"線の幅は、1～50の範囲で指定して下さい。"}, Messages)
        Assert.Equal(7.0F, z.LineWidth(1))
        Assert.Equal(1, z.LineTypes(1))
    End Sub

    <Fact>
    Public Sub TheLineButtonStoresTheAcceptedStyleForNewLines()
        Dim f = Harness.Main()
        Dim width = Global.My.Settings.LineWidth
        Dim failure As Exception = Nothing
        OnDialog = Sub(d)
                       Dim form = CType(d, LineStyleForm)
                       form.TextBox_LineWidth.Text = "9"
                       form.TextBox_ArrowSize.Text = "6"
                       form.Button_LineChange.PerformClick()
                   End Sub
        f.Button_line.PerformClick()
        Assert.Equal({9, 6}, {Global.My.Settings.LineWidth, Global.My.Settings.ArrowSize})
        Assert.Equal(9.0F, AppState.LineWidth)
        ' A refused or empty width keeps the last accepted one.
        OnDialog = Sub(d)
                       Dim form = CType(d, LineStyleForm)
                       form.TextBox_LineWidth.Text = "60"
                       form.TextBox_LineWidth.Text = ""
                       Try
                           form.Button_LineChange.PerformClick()
                       Catch ex As Exception
                           failure = ex
                           form.Close()
                       End Try
                   End Sub
        f.Button_line.PerformClick()
        Assert.Null(failure)
        Assert.Equal({"線の幅は、1～50の範囲で指定して下さい。"}, Messages)
        Assert.Equal(9, Global.My.Settings.LineWidth)
        Global.My.Settings.LineWidth = width
        AppState.LineWidth = width
    End Sub

    <Fact>
    Public Sub AnEllipseIsChangedOrDeletedInItsDialog()
        Dim f = Loaded(1)
        Dim z = f.Box1Layout
        f.Button_ellipse.PerformClick()
        ' Dragged up and to the left.
        Drag(f.PictureBox1, 200, 200, 100, 100)
        OnDialog = Sub(d)
                       Dim form = CType(d, LineEditDialog)
                       form.TextBox_width.Text = "5"
                       form.CheckBox_fill.Checked = True
                       form.Button_complete.PerformClick()
                   End Sub
        Mouse(f.PictureBox1, "OnMouseDown", 150, 150, MouseButtons.Right)
        Assert.Equal(5.0F, z.EllipseWidth(1))
        Assert.True(z.EllipseFilled(1))
        OnDialog = Sub(d) CType(d, LineEditDialog).Button_delete.PerformClick()
        Mouse(f.PictureBox1, "OnMouseDown", 150, 150, MouseButtons.Right)
        Assert.False(z.EllipseVisible(1))
    End Sub

    <Fact>
    Public Sub ALineIsNearOnlyAlongsideItsSegment()
        Assert.True(ScreenLayout.IsNearLine(0, 0, 10, 0, 5, 4))
        Assert.False(ScreenLayout.IsNearLine(0, 0, 10, 0, 5, 6))
        Assert.False(ScreenLayout.IsNearLine(0, 0, 10, 0, 12, 1))
        Assert.False(ScreenLayout.IsNearLine(0, 0, 10, 0, -1, 0))
        Assert.False(ScreenLayout.IsNearLine(5, 5, 5, 5, 5, 5))
    End Sub
End Class
