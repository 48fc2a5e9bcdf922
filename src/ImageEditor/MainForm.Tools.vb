' Handles the main form's tool interactions: a timer tick that refreshes the working-set readout
' every fifth tick and picks the mouse cursor from what lies under the pointer; button handlers
' that resize the outer frame, open the line-style and signature dialogs, and turn on line or
' ellipse drawing through flags in AppState; and helpers that draw, hide and relabel annotations.
' The tick handler and DrawAnnotations use the same coordinate rule: a line endpoint stored in an
' AnnotationState is relative to that state's ViewBox location, and screen positions are shifted
' by gixevent and giyevent. The resize and line-dialog handlers first call IsSubFormOpen, so they
' do nothing while CharacterEditForm or LineStyleForm is visible.
Imports System.IO
Namespace ImageEditor
Partial Public Class MainForm

    Private Sub OnTimerTick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' TickCounter cycles through 0 to 4, so the memory readout below is refreshed on one tick
        ' in five rather than on every tick.
        TickCounter = TickCounter + 1
        If TickCounter = 5 Then TickCounter = 0

        If TickCounter = 0 Then
            ' WorkingSet is in bytes and / yields a Double, so assigning it to an Integer rounds:
            ' 157,286,400 bytes gives 150.
            Dim memoryMB As Integer = My.Application.Info.WorkingSet / 1024 / 1024
            TextBox_wssize.Text = memoryMB.ToString & "MB"
        End If

        Dim clientPoint As Point = Me.PointToClient(Cursor.Position)
        ' viewPoint is the client point shifted back by gixevent and giyevent; it is the space
        ' ArrowRegion and FindTarget are tested in.
        Dim viewPoint As New Point(clientPoint.X - gixevent, clientPoint.Y - giyevent)

        ' Outside ArrowRegion the cursor is left as it is and none of the annotation hit tests
        ' below run.
        If Not ArrowRegion.Contains(viewPoint) Then Exit Sub

        Dim target As HitRegion = ScreenLayout.FindTarget(viewPoint, AppState.CurrentFrameTag)

        ' Only a target that differs from AppState.NoRegion sets a cursor, and a CursorName not
        ' listed below leaves the cursor unchanged.
        If HitRegion.Differs(target, AppState.NoRegion) Then
            Select Case target.CursorName
                Case "SizeWE"
                    Cursor.Current = System.Windows.Forms.Cursors.SizeWE
                Case "SizeNS"
                    Cursor.Current = System.Windows.Forms.Cursors.SizeNS
                Case "SizeNWSE"
                    Cursor.Current = System.Windows.Forms.Cursors.SizeNWSE
                Case "SizeNESW"
                    Cursor.Current = System.Windows.Forms.Cursors.SizeNESW
                Case "Arrow"
                    Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Case "Hand"
                    Cursor.Current = System.Windows.Forms.Cursors.Hand
            End Select
        End If

        ' The IBeam overrides the region cursor, but the annotation checks below can still replace
        ' it.
        If CharacterAShown Then
            Cursor.Current = System.Windows.Forms.Cursors.IBeam
        End If

        Dim state As AnnotationState
        ' The panel lookup uses the unshifted client point, unlike FindTarget above; with no panel
        ' under the pointer the method stops here.
        state = ScreenLayout.FindContainingPanel(clientPoint)

        If IsNothing(state) Then Exit Sub

        Dim i As Integer
        Dim dx As Integer
        Dim dy As Integer

        ' Adding gixevent back makes dx equal clientPoint.X minus the panel's ViewBox X, the
        ' panel-relative space lines are stored in: client (130, 80) with the ViewBox at (100, 50)
        ' gives (30, 30).
        dx = viewPoint.X + gixevent - state.ViewBox.Location.X
        dy = viewPoint.Y + giyevent - state.ViewBox.Location.Y

        ' Slots run from 1 to AppState.MaxItems; slot 0 is never hit-tested here, and the first
        ' match ends the method.
        For i = 1 To AppState.MaxItems
            If state.LineVisible(i) = True Then
                Dim rec As Drawing.Rectangle
                ' A 14 by 14 square centred on the start point: a start at (30, 30) gives a
                ' rectangle from (23, 23), which Contains treats as covering 23 to 36 on each
                ' axis. Endpoints are tested before the line body, so a handle wins over the line
                ' it belongs to.
                rec = New Drawing.Rectangle(state.LineStartX(i) - 7, state.LineStartY(i) - 7, 14, 14)
                If rec.Contains(New Point(dx, dy)) Then
                    Cursor.Current = HandleCursor
                    Exit Sub
                End If
                rec = New Drawing.Rectangle(state.LineEndX(i) - 7, state.LineEndY(i) - 7, 14, 14)
                If rec.Contains(New Point(dx, dy)) Then
                    Cursor.Current = HandleCursor
                    Exit Sub
                End If

                ' Near a line while a line is being edited, only the selected line of the canvas's
                ' category shows ChangingCursor; any other line leaves the cursor alone. Either
                ' way the method exits, so the signature test is skipped.
                If ScreenLayout.IsNearLine(state.LineStartX(i), state.LineStartY(i), state.LineEndX(i), state.LineEndY(i), dx, dy) Then
                    If AppState.IsEditingLine Then
                        If state.afx_Catename = AppState.Canvas.afx_Catename And i = AppState.SelectedLine Then
                            Cursor.Current = ChangingCursor
                        End If
                    Else
                        Cursor.Current = CurChangeCursor
                    End If
                    Exit Sub
                End If
            End If

        Next

        ' Reached only when no visible line was hit; the signature rectangle is in the same
        ' panel-relative space as dx and dy.
        If state.SignatureVisible = True Then
            Dim rec4 As New Drawing.Rectangle(state.SignatureX, state.SignatureY, state.SignatureWidth, state.SignatureHeight)
            If rec4.Contains(New Point(dx, dy)) Then
                Cursor.Current = AreaCursor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Height is validated before width, and every failed check exits before OuterWidth or
    ''' OuterHeight change, so a rejected entry leaves the frame untouched.
    ''' </summary>
    Private Sub ApplyFormSize(sender As System.Object, e As System.EventArgs) Handles Button_sizechange.Click
        'サイズ変更ボタンをクリックした時進入
        If IsSubFormOpen() Then Exit Sub
        Dim oldwidth, oldheight As Single
        Dim newHeight As Integer
        Dim widthText, heightText As String
        oldwidth = OuterWidth
        oldheight = OuterHeight

        heightText = TextBox_OUterHeight.Text

        ' An unparsable entry is reset to the current value, but an out-of-range one is left as
        ' typed for the user to correct.
        If Not Integer.TryParse(heightText, newHeight) Then
            MessageBox.Show("高さの指定が不適切です。。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox_OUterHeight.Text = OuterHeight.ToString
            Exit Sub
        End If

        ' The accepted range is 100 to 600 inclusive, and the same range applies to the width
        ' below.
        If newHeight > 600 Or newHeight < 100 Then
            MessageBox.Show("高さは、100～600ピクセルの範囲のみ許されます。修正して下さい", "エラー", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim newWidth As Integer

        widthText = TextBox_OuterWidth.Text

        If Not Integer.TryParse(widthText, newWidth) Then
            MessageBox.Show("幅の指定が不適切です。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox_OuterWidth.Text = OuterWidth.ToString
            Exit Sub
        End If

        If newWidth > 600 Or newWidth < 100 Then
            MessageBox.Show("幅は、100～600ピクセルの範囲のみ許されます。修正して下さい", "エラー", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim dx, dy As Integer
        ' The deltas are taken against the old size before it is overwritten, then passed to
        ' ResizeBoxes: going from 400 to 500 wide gives dx = 100.
        dx = newWidth - OuterWidth
        dy = newHeight - OuterHeight

        OuterWidth = newWidth
        OuterHeight = newHeight

        ScreenLayout.EnforceMinimumSize(AppState.CurrentFrameTag, OuterWidth, OuterHeight)

        ' ArrowRegion, the text boxes and the grips below all read OuterWidth and OuterHeight
        ' after EnforceMinimumSize has run.
        ArrowRegion.Width = OuterWidth
        ArrowRegion.Height = OuterHeight
        TextBox_OUterHeight.Text = OuterHeight.ToString
        TextBox_OuterWidth.Text = OuterWidth.ToString
        ' The grip zones are 25-pixel strips along the right and bottom edges plus a 25-pixel
        ' square in the corner: a width of 500 puts the corner grip's left edge at 475.
        CornerGrip.Left = OuterWidth - 25 '座標
        CornerGrip.Top = OuterHeight - 25 '座標
        CornerGrip.Width = 25
        CornerGrip.Height = 25
        EastZone.Left = OuterWidth - 25
        EastZone.Width = 25
        BottomEdgeRegion.Top = OuterHeight - 25
        BottomEdgeRegion.Height = 25
        AppState.CurrentRegionId = CornerGrip.Id

        ResizeBoxes(dx, dy)
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
        PictureBox3.Invalidate()
        PictureBox4.Invalidate()
    End Sub
    Private Sub Button_line_Click(sender As System.Object, e As System.EventArgs) Handles Button_line.Click
        If IsSubFormOpen() Then Exit Sub

        ' The dialog is placed 700 pixels right of and 20 pixels below the main form's top-left
        ' corner.
        LineStyleForm.StartPosition = FormStartPosition.Manual

        Dim formposition As Point = Me.Location()

        LineStyleForm.Location = New Point(formposition.X + 700, formposition.Y + 20)
        ' The flag is set before the modal dialog opens, so the dialog can read it while it is
        ' shown.
        AppState.IsNewLineMode = True
        Dim lineForm As LineStyleForm = New LineStyleForm
        ' ShowDialog blocks until the dialog closes, and the form is disposed right after.
        lineForm.ShowDialog(Me)

        lineForm.Dispose()
    End Sub

    Private Sub OnEllipseButtonClick(sender As System.Object, e As System.EventArgs) Handles Button_ellipse.Click
        ' Swaps in the button's active-state image loaded from s_Imagedir. EllipseStep is reset so
        ' the next ellipse starts from its first step.
        Button_ellipse.Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(s_Imagedir + "\ellipseA.bmp"))
        AppState.EllipseMode = True
        AppState.EllipseStep = 0
    End Sub

    Private Sub UpdateFileName(sender As System.Object, e As System.EventArgs) Handles TextBox_foldername.Leave
        'フォルダー名欄からフォーカスを離れた段階でフルパス書き込む
        Dim foldername As String
        Dim fullpath As String
        foldername = TextBox_foldername.Text
        ' An empty folder name skips the invalid-character check and builds the path from the root
        ' alone.
        If foldername = "" Then GoTo 20
        Dim chars As Char() = Path.GetInvalidFileNameChars()
        ' On a bad character the message is shown and both Label_filename and
        ' AppState.OutputFolder keep their old values.
        If foldername.IndexOfAny(chars) >= 0 Then
            MessageBox.Show("出品フォルダ名に使用できない文字が使われています。正しいフォルダ名を指定して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

20:     fullpath = TextBox_rootpath.Text
        If foldername <> "" Then
            ' With root R, folder F and default name N this gives R\F\N01.jpg, while OutputFolder
            ' becomes R\F.
            fullpath = fullpath & "\" & foldername & "\" & My.Settings.defaultFilename & "01.jpg"
            AppState.OutputFolder = TextBox_rootpath.Text & "\" & foldername
        Else
            fullpath = fullpath & "\" & My.Settings.defaultFilename & "01.jpg"
            AppState.OutputFolder = TextBox_rootpath.Text
        End If
        Label_filename.Text = fullpath

    End Sub

    'スクリーンタブのライン描画ボタン
    '同時に、ラインボタンの画像を変更
    Private Sub OnLineButtonClick(sender As System.Object, e As System.EventArgs) Handles Button_MakeLine.Click
        ' Ignored while CharacterEditForm is visible; otherwise it only sets the flag and swaps
        ' the button image.
        If CharacterEditForm.Visible Then Exit Sub
        AppState.LineMode = True

        'ライン描画ボタンの画像を変更する
        Button_MakeLine.Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(s_Imagedir + "\lineA.bmp"))

    End Sub

    ''' <summary>
    ''' drawarea is late-bound, so it must offer SmoothingMode and DrawLine the way a Graphics does.
    ''' One pen is reused for every line, and its caps, width and colour are reset per line.
    ''' </summary>
    Public Sub DrawAnnotations(ByVal x As AnnotationState, ByRef drawarea As Object)
        Dim i As Integer
        Dim linepen As Pen
        linepen = New Pen(AppState.LineColor, AppState.LineWidth)

        For i = 1 To AppState.MaxItems
            If x.LineVisible(i) = True Then
                Dim arrow As Integer
                arrow = x.LineTypes(i)
                ' For a LineTypes value outside 1 to 4, the start cap stays this arrow and the end
                ' cap keeps whatever the previous line left on the pen.
                linepen.CustomStartCap = New Drawing2D.AdjustableArrowCap(x.LineArrowSize(i), x.LineArrowSize(i))
                Select Case arrow
                    ' Type 1 has no arrows, 2 an arrow at the end, 3 an arrow at the start, and 4
                    ' arrows at both ends. A zero-size AdjustableArrowCap stands for no arrow.
                    Case 1
                        linepen.CustomEndCap = New Drawing2D.AdjustableArrowCap(0, 0)
                        linepen.CustomStartCap = New Drawing2D.AdjustableArrowCap(0, 0)
                    Case 2
                        linepen.CustomStartCap = New Drawing2D.AdjustableArrowCap(0, 0)
                        linepen.CustomEndCap = New Drawing2D.AdjustableArrowCap(x.LineArrowSize(i), x.LineArrowSize(i))
                    Case 3
                        linepen.CustomStartCap = New Drawing2D.AdjustableArrowCap(x.LineArrowSize(i), x.LineArrowSize(i))
                        linepen.CustomEndCap = New Drawing2D.AdjustableArrowCap(0, 0)
                    Case 4
                        linepen.CustomEndCap = New Drawing2D.AdjustableArrowCap(x.LineArrowSize(i), x.LineArrowSize(i))
                        linepen.CustomStartCap = New Drawing2D.AdjustableArrowCap(x.LineArrowSize(i), x.LineArrowSize(i))
                End Select

                linepen.Width = x.LineWidth(i)
                linepen.Color = x.LineColor(i)
                drawarea.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' This is the inverse of the tick handler's mapping: panel-relative endpoints plus
                ' the ViewBox location, minus gixevent and giyevent, give drawing coordinates.
                drawarea.DrawLine(linepen, x.ViewBox.Location.X - gixevent + x.LineStartX(i), x.ViewBox.Location.Y - giyevent + x.LineStartY(i), x.ViewBox.Location.X - gixevent + x.LineEndX(i), x.ViewBox.Location.Y - giyevent + x.LineEndY(i))

            End If

        Next
        linepen.Dispose()


    End Sub

    Public Sub HideLinesAndEllipses(ByRef oldfilename As String, ByRef newfilename As String)
        ' オブジェクト、ライン、円弧を全部Hide
        '画像選択を解除してから、　オブジェクト、ライン、円弧を全部Hide
        If Not Box1Layout.SelectionFrame Is Nothing Then
            ' Each box's selection frame is disposed and its selection flag cleared before its
            ' lines and ellipses are hidden.
            Box1Layout.SelectionFrame.Dispose()
            Box1Layout.IsSelected = False
        End If
        If Not Box2Layout.SelectionFrame Is Nothing Then
            Box2Layout.SelectionFrame.Dispose()
            Box2Layout.IsSelected = False
        End If
        If Not Box3Layout.SelectionFrame Is Nothing Then
            Box3Layout.SelectionFrame.Dispose()
            Box3Layout.IsSelected = False
        End If
        If Not Box4Layout.SelectionFrame Is Nothing Then
            Box4Layout.SelectionFrame.Dispose()
            Box4Layout.IsSelected = False
        End If


        Dim i, ix As Integer
        ' Both loops start at index 0, so slot 0 is hidden along with 1 to AppState.MaxItems.
        For i = 0 To AppState.MaxItems
            Box1Layout.EllipseVisible(i) = False
            Box2Layout.EllipseVisible(i) = False
            Box3Layout.EllipseVisible(i) = False
            Box4Layout.EllipseVisible(i) = False
        Next i

        For ix = 0 To AppState.MaxItems
            Box1Layout.LineVisible(ix) = False
            Box2Layout.LineVisible(ix) = False
            Box3Layout.LineVisible(ix) = False
            Box4Layout.LineVisible(ix) = False
        Next ix

        ' Invalidating all four boxes makes them repaint without the hidden items.
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
        PictureBox3.Invalidate()
        PictureBox4.Invalidate()
    End Sub

    Public Function IsSubFormOpen() As Boolean
        ' The resize handler and the line-dialog handler use this to refuse work while either
        ' sub-form is visible.
        If CharacterEditForm.Visible Or LineStyleForm.Visible Then Return True
        Return False
    End Function

    Private Sub OnDigitKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_OuterWidth.KeyPress, TextBox_OUterHeight.KeyPress
        '高さ、幅の入力欄に、数字以外の文字入力を防止する。
        Dim keyPressed As Char = e.KeyChar

        ' Anything other than a digit or backspace is marked handled, so the text box never
        ' receives it.
        If keyPressed < "0"c OrElse keyPressed > "9"c Then
            If keyPressed <> vbBack Then
                '文字が押された場合は処理を行わない
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub OnDecimalKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_degree.KeyPress
        'フローテイング変数受信の座標文字列を受信するテキストボックス用
        Dim keyPressed As Char = e.KeyChar

        If keyPressed < "0"c OrElse keyPressed > "9"c Then
            ' Besides digits and backspace, plus, minus and the decimal point are let through.
            If keyPressed <> "+"c And keyPressed <> "-"c And keyPressed <> "."c And keyPressed <> vbBack Then
                '文字が押された場合は処理を行わない
                e.Handled = True
            End If
        End If

    End Sub

    Public Sub SetCenteredText(ByVal control As Object, ByVal label As String)
        'labelのテキストを設定する
        control.text = label
        Dim labelLength As Integer = label.Length
        Dim padCount, idx As Integer
        ' / yields a Double and the Integer assignment rounds half to even: a 5-character label
        ' gives 5.5, which rounds to 6 spaces, and a 7-character label gives 4.5, which rounds to
        ' 4. A label of 16 characters or more gives zero or a negative count, so no padding is
        ' added.
        padCount = (16 - labelLength) / 2
        Dim padding As String
        padding = ""
        For idx = 0 To padCount - 1
            padding = padding & " "
        Next
        Dim centered As String
        centered = padding + label
        control.text = centered
    End Sub
    Public Sub UpdateImageLabels()
        SetImageLabels()
    End Sub

    Public Sub RefreshAfterSettings()
        '設定の変更(枠線、Copyright表示)を各フレームに反映する
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
        PictureBox3.Invalidate()
        PictureBox4.Invalidate()
    End Sub

    Private Sub SetImageLabels()
        ' The ten image labels show the default file name with the suffixes 01 to 10, each padded
        ' by SetCenteredText.
        SetCenteredText(Label_image01, My.Settings.defaultFilename + "01")
        SetCenteredText(Label_image02, My.Settings.defaultFilename + "02")
        SetCenteredText(Label_image03, My.Settings.defaultFilename + "03")
        SetCenteredText(Label_image04, My.Settings.defaultFilename + "04")
        SetCenteredText(Label_image05, My.Settings.defaultFilename + "05")
        SetCenteredText(Label_image06, My.Settings.defaultFilename + "06")
        SetCenteredText(Label_image07, My.Settings.defaultFilename + "07")
        SetCenteredText(Label_image08, My.Settings.defaultFilename + "08")
        SetCenteredText(Label_image09, My.Settings.defaultFilename + "09")
        SetCenteredText(Label_image10, My.Settings.defaultFilename + "10")
        Dim filename As String
        Dim filenamestartpos, filenameendpos As Integer
        Dim s As String
        s = Label_filename.Text
        ' The old prefix lies between the last backslash and the last "jpg". The Substring length
        ' drops the two digits and the dot: for R\AB01.jpg the backslash is at 1 and "jpg" at 7,
        ' giving 7 - 3 - 1 - 1 = 2, so the prefix is "AB".
        filenamestartpos = s.LastIndexOf("\")
        filenameendpos = s.LastIndexOf("jpg")
        If filenamestartpos >= 0 Then
            filename = s.Substring(filenamestartpos + 1, filenameendpos - 3 - filenamestartpos - 1)
        Else
            ' With no backslash, filenamestartpos is -1, so for AB01.jpg the prefix is the first 2
            ' characters and the rebuilt text becomes the new name followed by 01.jpg.
            filename = s.Substring(0, filenameendpos - 3)
        End If
        ' Only the file name part is swapped, so a folder holding the same letters keeps them.
        Label_filename.Text = s.Substring(0, filenamestartpos + 1) & My.Settings.defaultFilename & s.Substring(filenamestartpos + 1 + filename.Length)

    End Sub


    Private Sub OnColorButtonClick(sender As System.Object, e As System.EventArgs)
        Dim cd As New ColorDialog

        'The user can open full dialog box to define custom colors. 
        cd.AllowFullOpen = True

        'The user cannot select a solid color.
        cd.SolidColorOnly = False

        'Allows to add custom color to the palette.
        cd.CustomColors = New Integer() _
        {51, 102, 153, 204, 13056, 13107, 13158, 13209, 13260, 26112, 26163, 26214, 26265, 26316, 39168, 39219}

        ' Colours are applied only on OK, and every box whose layout has a ColorTarget gets the
        ' same colour, so several boxes can change at once.
        If cd.ShowDialog() = DialogResult.OK Then
            If Box1Layout.ColorTarget IsNot Nothing Then
                PictureBox1.BackColor = cd.Color
            End If
            If Box2Layout.ColorTarget IsNot Nothing Then
                PictureBox2.BackColor = cd.Color
            End If
            If Box3Layout.ColorTarget IsNot Nothing Then
                PictureBox3.BackColor = cd.Color
            End If
            If Box4Layout.ColorTarget IsNot Nothing Then
                PictureBox4.BackColor = cd.Color
            End If
        End If
    End Sub

    Private Sub SuppressKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        'キー入力を受け付けない
    End Sub

    Private Sub OnHelpClick(sender As System.Object, e As System.EventArgs) Handles Button_Help.Click
        '個別APPヘルプ
        'HTMLヘルプの表示（チュートリアルなし）
        Dim helpName As String = "AucimageHelp.chm"
        Help.ShowHelp(Me, helpName)

    End Sub

    Private Sub Button1_signature_Click(sender As System.Object, e As System.EventArgs) Handles Button1_signature.Click
        'サインボタンを押された時、署名フォームを表示する

        Dim signatureForm As SignatureEditorForm = New SignatureEditorForm
        ' Shown modally over this form and disposed once it closes.
        signatureForm.ShowDialog(Me)
        signatureForm.Dispose()
    End Sub

End Class
End Namespace
