' Draws the shapes, text and signature on up to four picture pages and turns mouse presses, drags
' and releases on those pages into edits, panning and frame resizing. HandleMouseDown picks an
' action from the button, the active tool and what lies under the pointer, and records it in
' AppState flags such as GripDragging, LineDrawing, EllipseDrawing, TailHandle and checkarea, or
' in ActiveTool. HandleMouseMove advances the first of these it finds set, and HandleMouseUp
' stores ellipses, applies frame resizes and clears the drag state. Each page's state is an
' AnnotationState found from the picture box Tag by GetPage, where slot 0 of each shape array
' holds the shape being drawn and slots 1 to MaxItems hold stored shapes. DrawPage reads that
' state on paint and writes back measured text and signature sizes, so hit tests on those sizes
' depend on a paint having run first.
Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Paints page index (0 to 3) only when it has an image and IsLoaded is set. Layers go
    ''' background, image, border, lines being drawn, ellipses, stored lines, text, then signature,
    ''' so later marks sit on top. It also writes measured text and signature sizes back into the
    ''' page state for click hit tests.
    ''' </summary>
    Public Sub DrawPage(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal index As Integer)

        Dim PictureBoxRectangle As RectangleF
        ' The source rectangle is stretched over the whole canvas. Shrinking bottom_x through
        ' ScalePage therefore zooms in: 800 wide scaled by 0.5 gives 400, drawn twice as wide.
        PictureBoxRectangle = New RectangleF(Slots(index).top_x, Slots(index).top_y, Slots(index).bottom_x, Slots(index).bottom_y)
        ' The destination is the whole ViewBox from its top-left corner, so the picture and every
        ' mark share ViewBox client coordinates, the same ones the mouse handlers store from e.X
        ' and e.Y.
        Dim DestRectangle As RectangleF
        DestRectangle = New RectangleF(0, 0, Slots(index).ViewBox.Width, Slots(index).ViewBox.Height)

        '--------通常MODE------------
        If IsNothing(Slots(index).imgsrc) = False AndAlso Slots(index).IsLoaded Then

            Dim backBrush As SolidBrush
            Dim backColor As Color
            ' An index outside 0 to 3 leaves backColor at its default value, which FromArgb(255,
            ' ...) turns into opaque black.
            Select Case index
                Case 0
                    backColor = My.Settings.F1backcolor
                Case 1
                    backColor = My.Settings.F2backcolor
                Case 2
                    backColor = My.Settings.F3backcolor
                Case 3
                    backColor = My.Settings.F4backcolor
            End Select

            ' Alpha is forced to 255, so any transparency in the stored setting colour is ignored
            ' and the fill always hides what was there before.
            backBrush = New SolidBrush(Color.FromArgb(255, backColor))

            ' The fill goes first, so any uncovered or transparent part of the image shows the
            ' page colour rather than stale pixels.
            e.Graphics.FillRectangle(backBrush, DestRectangle)
            backBrush.Dispose()

            '画像を描く
            Dim gu As GraphicsUnit = GraphicsUnit.Pixel 'グラフィックス単位の設定
            ' With GraphicsUnit.Pixel the source rectangle is read in image pixels and scaled to
            ' fill DestRectangle, so the page's top_x, top_y, bottom_x and bottom_y alone decide
            ' the pan and zoom.
            e.Graphics.DrawImage(Slots(index).imgsrc, DestRectangle, _
                                PictureBoxRectangle, gu)

            '枠を描く
            Dim pen As New Pen(Slots(index).Pencolor, Slots(index).PenWidth)
            ' Inset alignment keeps the whole pen width inside the rectangle, so a wide border is
            ' not clipped at the control edge.
            pen.Alignment = Drawing2D.PenAlignment.Inset

            ' The border uses the control's own size (sender), not ViewBox, so it frames whatever
            ' control raised the paint.
            e.Graphics.DrawRectangle(pen, 0, 0, sender.Width, sender.Height)
            pen.Dispose()

            '線を描く
            Dim pen3 As New Pen(AppState.LineColor, AppState.LineWidth)

            ' The preview needs three things at once: LineMode, LineDrawing (set by the first
            ' press in HandleMouseDown) and a visible slot 0.
            If AppState.LineMode Then
                ' This pen previews the line being drawn with the current tool settings, not
                ' stored per-line values. A LineType outside 1 to 4 keeps this start arrow and
                ' no custom end cap.
                pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                ' Type 1 has no arrows, 2 an arrow at the end, 3 at the start and 4 at both ends;
                ' the same mapping is used for stored lines below.
                Select Case AppState.LineType
                    Case 1
                        pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                        pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                    Case 2
                        pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                        pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                    Case 3
                        pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                        pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                    Case 4
                        pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                        pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                End Select

                If AppState.LineDrawing Then
                    If Slots(index).LineVisible(0) = True Then '作成中の線
                        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                        e.Graphics.DrawLine(pen3, Slots(index).LineStartX(0), Slots(index).LineStartY(0), Slots(index).LineEndX(0), Slots(index).LineEndY(0))
                    End If
                End If

            End If

            '作成中の楕円を表示
            If AppState.EllipseMode = True Then
                ' The ellipse being dragged is previewed with a thin red pen whatever colour and
                ' width were chosen; the chosen values are used only once it is stored.
                If Slots(index).EllipseVisible(0) = True Then

                    e.Graphics.DrawEllipse(Pens.Red, Slots(index).EllipseLeft(0), Slots(index).EllipseTop(0), Slots(index).EllipseRight(0) - Slots(index).EllipseLeft(0), Slots(index).EllipseBottom(0) - Slots(index).EllipseTop(0))
                End If
            End If

            Dim jj As Integer
            ' Stored ellipses are drawn before stored lines, so a line crossing an ellipse sits on
            ' top of it.
            For jj = 1 To AppState.MaxItems
                If Slots(index).EllipseVisible(jj) = True Then
                    ' Outlined ellipses use their stored pen width; filled ones ignore the width
                    ' and are painted with an opaque brush of the same colour.
                    If Slots(index).EllipseFilled(jj) = False Then
                        Dim pen2 As New Pen(Slots(index).EllipseColor(jj), Slots(index).EllipseWidth(jj))

                        Dim arrowColor As Color
                        arrowColor = Slots(index).EllipseColor(jj)
                        e.Graphics.DrawEllipse(pen2, Slots(index).EllipseLeft(jj), Slots(index).EllipseTop(jj), Slots(index).EllipseRight(jj) - Slots(index).EllipseLeft(jj), Slots(index).EllipseBottom(jj) - Slots(index).EllipseTop(jj))
                        pen2.Dispose()
                    Else
                        Dim SB As New SolidBrush(Color.FromArgb(255, Slots(index).EllipseColor(jj)))
                        e.Graphics.FillEllipse(SB, Slots(index).EllipseLeft(jj), Slots(index).EllipseTop(jj), Slots(index).EllipseRight(jj) - Slots(index).EllipseLeft(jj), Slots(index).EllipseBottom(jj) - Slots(index).EllipseTop(jj))
                        SB.Dispose()
                    End If

                End If
            Next

            Dim i As Integer
            ' A single pen serves every stored line; its caps, width and colour are set again from
            ' each slot before the line is drawn.
            For i = 1 To AppState.MaxItems
                If Slots(index).LineVisible(i) = True Then

                    Dim Stype = Slots(index).LineTypes(i)

                    ' This start cap is the default for the line's stored type; the Select Case
                    ' below replaces it for types 1 to 4.
                    pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(Slots(index).LineArrowSize(i), Slots(index).LineArrowSize(i))

                    Select Case Stype
                        Case 1
                            pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                            pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                        Case 2
                            pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                            pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(Slots(index).LineArrowSize(i), Slots(index).LineArrowSize(i))
                        Case 3
                            pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(Slots(index).LineArrowSize(i), Slots(index).LineArrowSize(i))
                            pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                        Case 4
                            pen3.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(Slots(index).LineArrowSize(i), Slots(index).LineArrowSize(i))
                            pen3.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(Slots(index).LineArrowSize(i), Slots(index).LineArrowSize(i))
                    End Select

                    ' The width and colour set here replace the tool values the pen was created
                    ' with, so stored lines keep their own look after the tool settings change.
                    pen3.Width = Slots(index).LineWidth(i)
                    pen3.Color = Slots(index).LineColor(i)

                    e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    e.Graphics.DrawLine(pen3, Slots(index).LineStartX(i), Slots(index).LineStartY(i), Slots(index).LineEndX(i), Slots(index).LineEndY(i))

                End If
            Next
            pen3.Dispose()

            '文字を描く
            Dim myFont As Font
            ' This font is used only until a drawn text slot sets its own font.
            myFont = New Font("MS UI Gothic", 30)

            ' The text being placed in slot 0 is shown only while the text tool is active; stored
            ' texts below are drawn either way.
            If CharacterAShown Then

                Dim zz As AnnotationState

                zz = GetPage(sender.Tag)

                ' The dashed 100 x 20 box marks the insertion point, and only on the page whose
                ' afx_Catename matches the page being edited (AppState.chr).
                If zz.afx_Catename = AppState.chr.afx_Catename Then
                    Dim mypen As New Pen(Color.Red, 1)
                    mypen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    e.Graphics.DrawRectangle(mypen, Slots(index).TextX(0), Slots(index).TextY(0), 100, 20)
                End If

                ' Slot 0 holds the text still in the edit form; it is drawn at the clicked point
                ' set by HandleMouseDown.
                If Slots(index).Drawn(0) Then
                    myFont = Slots(index).Fonts(0)
                    Dim outputstring As New StringFormat
                    Dim myBrushf As SolidBrush
                    myBrushf = New SolidBrush(Slots(index).Colors(0))

                    e.Graphics.DrawString(Slots(index).Texts(0), myFont, myBrushf, Slots(index).TextX(0), Slots(index).TextY(0))
                    myBrushf.Dispose()

                    ' The measurement uses a throwaway bitmap the size of PictureBox1 rather than
                    ' the paint Graphics; both are created and disposed each paint.
                    Dim image As New Bitmap(PictureBox1.Width, PictureBox1.Height)
                    Dim g As Graphics = Graphics.FromImage(image)
                    ' Text is measured with a layout width of 1000, so longer text wraps, and the
                    ' stored TextWidth and TextHeight describe the wrapped block.
                    Dim SizeF = g.MeasureString(Slots(index).Texts(0), myFont, 1000, outputstring)
                    Slots(index).TextWidth(0) = SizeF.Width
                    Slots(index).TextHeight(0) = SizeF.Height

                    g.Dispose()

                    image.Dispose()
                End If

            End If

            ' Stored texts are drawn last among the marks except the signature, so they sit on top
            ' of lines and ellipses; their sizes are not measured in this loop.
            For i = 1 To AppState.MaxItems

                If Slots(index).Drawn(i) = True Then
                    myFont = Slots(index).Fonts(i)
                    Dim myBrushf As SolidBrush
                    myBrushf = New SolidBrush(Slots(index).Colors(i))
                    Dim text2 = Slots(index).Texts(i)
                    Dim textX = Slots(index).TextX(i)
                    e.Graphics.DrawString(text2, myFont, myBrushf, textX, Slots(index).TextY(i))
                    myBrushf.Dispose()
                End If
            Next

            '------署名文字--------
            If Slots(index).SignatureVisible Or Slots(index).sigison Then

                ' The page's caption alpha, colour, font and text are read first; when sigison is
                ' set they are all replaced by the values in My.Settings.
                Dim opacity1 As Integer = Slots(index).CaptionAlpha
                Dim signaturecolor As Color = Slots(index).CaptionColor
                Dim myBrushf As SolidBrush
                myBrushf = New SolidBrush(Color.FromArgb(opacity1, signaturecolor))

                Dim myFont2 As Font = Slots(index).CaptionFont
                Dim text As String = Slots(index).CaptionText

                If Slots(index).sigison Then
                    opacity1 = My.Settings.signature1A
                    signaturecolor = My.Settings.signature1Color
                    text = My.Settings.signature1Text
                    myFont2 = My.Settings.signature1Font

                    myBrushf.Dispose()
                    myBrushf = New SolidBrush(Color.FromArgb(opacity1, signaturecolor))

                    ' In sigison mode the position comes from settings, measured from the left and
                    ' bottom of the ViewBox: a height of 600 with a bottom offset of 40 puts the
                    ' text at y 560.
                    e.Graphics.DrawString(text, myFont2, myBrushf, My.Settings.CopyrightLeftOffset, Slots(index).ViewBox.Height - My.Settings.CopyrightBottomOffset)

                Else
                    ' Otherwise the signature goes to the page's own SignatureX and SignatureY,
                    ' the same point the right-click delete test uses.
                    e.Graphics.DrawString(text, myFont2, myBrushf, Slots(index).SignatureX, Slots(index).SignatureY)
                End If

                Dim outputstring As New StringFormat
                Dim image As New Bitmap(PictureBox1.Width, PictureBox1.Height)
                Dim g As Graphics = Graphics.FromImage(image)

                ' The measured size is stored in both branches; the right-click test pairs it with
                ' SignatureX and SignatureY.
                Dim SizeF = g.MeasureString(text, myFont2, 1000, outputstring)

                Slots(index).SignatureWidth = SizeF.Width
                Slots(index).SignatureHeight = SizeF.Height

                g.Dispose()
                image.Dispose()

                myBrushf.Dispose()

            End If

            '' --------------通常MODE END----------------

        End If

    End Sub

    'PictureBox 1～4 共通クリック動作
    Private Sub HandleMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal in_pictbox As System.Windows.Forms.PictureBox)

        Dim z As AnnotationState
        Dim clickPoint As System.Drawing.Point

        'in_pictboxは呼び出した奴
        z = GetPage(in_pictbox.Tag)

        ' Any press is refused while a text entry or a line edit started by an earlier press is
        ' still open, so two edits never share slot 0 or the edit forms.
        If AppState.ReChrWrite And CharacterAShown = True Then
            MessageBox.Show("文字の入力を先に完了させて下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If AppState.IsEditingLine Then
            MessageBox.Show("線の編集を先に完了させて下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        clickPoint.X = (e.X)
        clickPoint.Y = (e.Y)

        ' ClickPoint is kept in picture box client coordinates; HandleMouseMove and HandleMouseUp
        ' measure drags from it and move it as they go.
        AppState.ClickPoint = clickPoint

        AppState.DragReady = True
        'pictureboxの座標をFORM座標へ
        Dim FormPoint As Point
        FormPoint = ComputeCanvasPoint(clickPoint, in_pictbox)

        '----Rボタン押した時
        If e.Button = MouseButtons.Right Then

            Dim textIndex As Integer
            ' A text hit wins over every other right-click target; the edit form opens in edit
            ' mode on that text index.
            textIndex = HitTestText(FormPoint)
            If textIndex <> 0 Then '移動枠があり
                AppState.EditFlg = True
                AppState.ChrTextCount = textIndex
                AppState.chr = z
                OpenCharacterEditForm()
                Exit Sub
            End If

            If IsNothing(z) Then
                Exit Sub
            End If

            Dim jj As Integer
            ' The loop does not stop at the first match, so a click near several lines opens the
            ' style dialog once for each of them in turn, before the ellipse and signature checks
            ' run.
            For jj = 1 To AppState.MaxItems
                If z.LineVisible(jj) = True Then
                    ' IsNearLine is given e.X and e.Y, the client coordinates in which line
                    ' endpoints are stored.
                    If ScreenLayout.IsNearLine(z.LineStartX(jj), z.LineStartY(jj), z.LineEndX(jj), z.LineEndY(jj), e.X, e.Y) Then
                        AppState.IsEditingLine = True
                        AppState.SelectedLine = jj
                        AppState.Canvas = z
                        LineStyleForm.StartPosition = FormStartPosition.Manual
                        LineStyleForm.Location = New Point(Me.Location.X + 700, Me.Location.Y + 20) '右にセット
                        Dim lineForm As New LineStyleForm
                        lineForm.ShowDialog(Me)
                        lineForm.Dispose()

                    End If
                End If
            Next

            ' Only the first stored ellipse whose bounding box holds the click is edited, and the
            ' right-click ends there without checking the signature.
            Dim index As Integer
            For index = 1 To AppState.MaxItems
                If z.EllipseVisible(index) Then

                    Dim rct2 As Rectangle
                    rct2 = New Rectangle(z.EllipseLeft(index), z.EllipseTop(index), z.EllipseRight(index) - z.EllipseLeft(index), z.EllipseBottom(index) - z.EllipseTop(index))
                    ' The test uses the bounding rectangle, so a click in a corner outside the
                    ' curve still selects the ellipse.
                    If rct2.Contains(clickPoint) Then '矩形内にいるか
                        Cursor.Current = Cursors.Arrow
                        AppState.EditEllipsePage = z
                        AppState.EditEllipseIndex = index
                        AppState.EllipseEditing = True
                        AppState.DragReady = False
                        Dim ellipseForm = New LineEditDialog
                        ellipseForm.ShowDialog(Me)
                        ellipseForm.Dispose()
                        Exit Sub
                    End If

                End If
            Next

            If z.SignatureVisible Then
                Dim rct As Rectangle
                ' SignatureWidth and SignatureHeight are the sizes DrawPage measured, so this test
                ' relies on the signature having been painted at least once.
                rct = New Rectangle(z.SignatureX, z.SignatureY, z.SignatureWidth, z.SignatureHeight)
                If rct.Contains(clickPoint) Then
                    Dim result As DialogResult = MessageBox.Show("署名の文字列を削除しますか？", "確認", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button2)
                    If result = DialogResult.Yes Then

                        z.SignatureVisible = False

                    End If
                End If
            End If

            ' Every right-click ends by repainting the page and clearing DragReady, so it never
            ' starts a pan.
            z.ViewBox.Invalidate()

            AppState.DragReady = False

            Exit Sub '----END  Rボタン押した時

        End If

        '---------線の端点の移動枠----------
        Dim iz As Integer
        ' Each endpoint grip of a shown line is a 10 x 10 square around it. An end at (100,50)
        ' takes clicks at x 95 to 104 and y 45 to 54. The start grip is tested first, and any grip
        ' hit wins over creating lines or ellipses.
        For iz = 1 To AppState.MaxItems

            ' Grips of hidden slots are skipped by the LineVisible check, even though the
            ' rectangle is built for every slot.
            Dim rect3 As New Rectangle(z.LineStartX(iz) - 5, z.LineStartY(iz) - 5, 10, 10)
            If z.LineVisible(iz) AndAlso rect3.Contains(clickPoint) Then
                Cursor.Current = Cursors.Arrow
                AppState.GripX = z.LineStartX(iz)
                AppState.GripY = z.LineStartY(iz)
                AppState.GripLineIndex = iz
                AppState.GripAtStart = True
                AppState.GripPage = z
                AppState.GripDragging = True

                Exit Sub

            End If

            Dim rect4 As New Rectangle(z.LineEndX(iz) - 5, z.LineEndY(iz) - 5, 10, 10)
            If z.LineVisible(iz) AndAlso rect4.Contains(clickPoint) Then
                Cursor.Current = Cursors.Arrow
                AppState.GripX = z.LineEndX(iz)
                AppState.GripY = z.LineEndY(iz)
                AppState.GripLineIndex = iz
                AppState.GripAtStart = False
                AppState.GripPage = z
                AppState.GripDragging = True

                Exit Sub

            End If

        Next

        ' Line mode needs a loaded image; without one the mode is switched off and the toolbar
        ' button gets its normal picture back.
        If AppState.LineMode Then
            If z.imgsrc Is Nothing Then
                MessageBox.Show("画像がロードされるまでは、線は作成できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                AppState.LineMode = False
                Button_MakeLine.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\line.bmp"))
                Exit Sub
            End If

            '----------------線作成ENTRY----------------

            ' The presses that finish a line (its double-click) keep the start it was drawn from.
            If Not AppState.LineDrawing Then
                AppState.LineDrawing = True
                z.LineStartX(0) = clickPoint.X
                z.LineStartY(0) = clickPoint.Y
            End If
            ' Slot 0 takes the current tool colour, width and type on each press, so the preview
            ' in DrawPage matches what FinishLineDrawing will store.
            z.LineColor(0) = AppState.LineColor
            z.LineWidth(0) = AppState.LineWidth
            z.LineTypes(0) = AppState.LineType
            z.LineVisible(0) = True '線描画開始

            ' The slope uses the end left by the last mouse move. Equal X values give an infinite
            ' slope, or NaN when both differences are zero, and NaN matches only Case Else.
            Dim slope As Double
            slope = (z.LineEndY(0) - z.LineStartY(0)) / (z.LineEndX(0) - z.LineStartX(0))

            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                ' Select Case takes the first matching case, so the bounds split the angle near 30
                ' and 60 degrees. From start (0,0) to end (100,120) the slope is 1.2, and the end
                ' becomes (100,100), a 45 degree line; -1.73 counts as vertical and 0.58 as
                ' horizontal.
                Select Case slope
                    Case Is <= -1.73
                        z.LineEndX(0) = z.LineStartX(0)

                    Case -1.73 To -0.58
                        z.LineEndY(0) = z.LineStartY(0) - (z.LineEndX(0) - z.LineStartX(0))

                    Case -0.58 To 0.58 '左右
                        z.LineEndY(0) = z.LineStartY(0)

                    Case 0.58 To 1.73
                        z.LineEndY(0) = z.LineStartY(0) + (z.LineEndX(0) - z.LineStartX(0))

                    Case Is >= 1.73
                        z.LineEndX(0) = z.LineStartX(0)

                    Case Else
                        z.LineEndX(0) = z.LineStartX(0)
                End Select

            End If

            Exit Sub '線ENTRY用

        End If

        ' Ellipse mode has the same image check as line mode and resets its own button when it
        ' fails.
        If AppState.EllipseMode Then
            If z.imgsrc Is Nothing Then
                MessageBox.Show("画像がロードされるまでは、楕円は作成できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                AppState.EllipseMode = False
                Button_ellipse.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\ellipse.bmp"))
                Exit Sub
            End If

            '----------------楕円作成ENTRY----------------
            AppState.EllipseDrawing = True

            z.EllipseLeft(0) = clickPoint.X
            z.EllipseTop(0) = clickPoint.Y
            ' The ellipse starts as a 10 x 10 box at the click, so it is visible before the first
            ' mouse move stretches its right and bottom edges.
            z.EllipseRight(0) = clickPoint.X + 10
            z.EllipseBottom(0) = clickPoint.Y + 10
            z.EllipseColor(0) = AppState.EllipseColor
            z.EllipseWidth(0) = AppState.EllipseWidth
            z.EllipseVisible(0) = True

            Exit Sub

        End If

        ' Only presses whose canvas point lies in the region built from OuterWidth and OuterHeight
        ' go on to text placement, dragging and frame resizing.
        ArrowRegion = New HitRegion(0, 0, OuterWidth, OuterHeight, 0, "")
        If ArrowRegion.Contains(FormPoint) Then
            'OK　画像内の座標
        Else
            Exit Sub
        End If

        '--------------------文字----------------
        If CharacterAShown Then

            If z.imgsrc Is Nothing Then
                CharacterAShown = False
                AppState.ReChrWrite = False
                Button_A.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\character.bmp"))
                MessageBox.Show("画像がロードされるまでは、文字は作成できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            '----------------文字作成ENTRY----------------
            AppState.ReChrWrite = True
            AppState.chr = z
            AppState.DragReady = False
            Button_A.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\characterA.bmp"))
            AppState.EditFlg = False
            ' The text is anchored at the click in client coordinates; DrawPage draws the dashed
            ' marker and the preview there.
            z.TextX(0) = AppState.ClickPoint.X
            z.TextY(0) = AppState.ClickPoint.Y
            z.ViewBox.Invalidate()

            OpenCharacterEditForm()

            Me.Focus()

            Exit Sub
        End If

        Dim dragTextIndex As Integer
        dragTextIndex = HitTestText(FormPoint)

        If dragTextIndex <> 0 Then
            ActiveTool = dragTextIndex
            OriginalCursor = Cursor.Current
            Cursor.Current = Cursors.Hand  '手のひら
        End If

        Dim ellipseIndex As Integer
        ellipseIndex = HitTestEllipse(FormPoint)

        ' TailHandle set here blocks panning in HandleMouseMove; this is the only one of these
        ' tests that ends the press early.
        If ellipseIndex <> 0 Then
            AppState.TailHandle = ellipseIndex
            OriginalCursor = Cursor.Current
            Cursor.Current = EllipseCursor
            Exit Sub
        End If

        If IsOverCopyright(FormPoint) Then
            AppState.CopyrightDragging = True
            OriginalCursor = Cursor.Current
            Cursor.Current = SignatureCursor
        End If

        ' FindTarget looks for a frame edge or grip under the canvas point; its CursorName selects
        ' the resize cursor shown during the drag.
        Dim target As HitRegion = ScreenLayout.FindTarget(FormPoint, AppState.CurrentFrameTag)

        If HitRegion.Differs(target, AppState.NoRegion) Then
            AppState.checkarea = target
            AppState.CurrentRegionId = target.Id
            OriginalCursor = Cursor.Current
            Select Case target.CursorName 'カーソルの種類
                Case "SizeWE"
                    Cursor.Current = Cursors.SizeWE  '左右
                Case "SizeNS"
                    Cursor.Current = Cursors.SizeNS  '上下
                Case "SizeNWSE"
                    Cursor.Current = Cursors.SizeNWSE    '\
                Case "SizeNESW"
                    Cursor.Current = Cursors.SizeNESW    '/
                Case "Arrow"
                    Cursor.Current = Cursors.Arrow
                Case "Hand"
                    Cursor.Current = Cursors.Hand
            End Select

        Else

            ' With no frame target the press becomes a pan, which HandleMouseMove allows only
            ' while checkarea is NoRegion.
            Cursor.Current = Cursors.Hand '手のひら
            AppState.checkarea = AppState.NoRegion

            ' DragReady was set at the top of this method; the message appears only if something
            ' between there and here cleared it.
            If AppState.DragReady = False Then
                MsgBox("mouseMoving Logic error")
            End If

            AppState.DragReady = True

        End If

    End Sub

    'PictureBox 1～4 共通 ドラッグ中の動作(HandleMouseDown で始めたドラッグを進める)
    Private Sub HandleMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        PictureBox1.MouseMove, PictureBox2.MouseMove, PictureBox3.MouseMove, PictureBox4.MouseMove

        ' Only left-button drags move anything; right presses are handled completely in
        ' HandleMouseDown.
        If e.Button <> MouseButtons.Left Then Exit Sub

        Dim z As AnnotationState = GetPage(sender.Tag)

        ' The branches are tried in a fixed order, so an endpoint drag beats line drawing, which
        ' beats ellipse drawing, text moving and panning.
        If AppState.GripDragging Then
            '線の端点を移動
            If AppState.GripAtStart Then
                ' The grip writes to GripPage, the page where it was picked, so the endpoint stays
                ' on that page.
                AppState.GripPage.LineStartX(AppState.GripLineIndex) = e.X
                AppState.GripPage.LineStartY(AppState.GripLineIndex) = e.Y
            Else
                AppState.GripPage.LineEndX(AppState.GripLineIndex) = e.X
                AppState.GripPage.LineEndY(AppState.GripLineIndex) = e.Y
            End If
            AppState.GripPage.ViewBox.Invalidate()

        ElseIf AppState.LineDrawing Then
            '作成中の線の終点がマウスに従う
            z.LineEndX(0) = e.X
            z.LineEndY(0) = e.Y
            z.ViewBox.Invalidate()

        ElseIf AppState.EllipseDrawing Then
            '作成中の楕円の大きさがマウスに従う
            z.EllipseRight(0) = e.X
            z.EllipseBottom(0) = e.Y
            z.ViewBox.Invalidate()

        ElseIf ActiveTool <> 0 Then
            '文字の移動
            MoveAnnotation(ActiveTool, e.X - AppState.ClickPoint.X, e.Y - AppState.ClickPoint.Y)
            AppState.ClickPoint = e.Location
            AppState.crr.ViewBox.Invalidate()

        ElseIf AppState.DragReady And AppState.TailHandle = 0 And Not HitRegion.Differs(AppState.checkarea, AppState.NoRegion) _
            And sender Is AppState.crr.ViewBox And AppState.crr.IsLoaded Then
            ' The picture follows the pointer: the source rectangle moves the other way, in picture
            ' pixels (source width over frame width per frame pixel).
            AppState.crr.top_x -= (e.X - AppState.ClickPoint.X) * AppState.crr.bottom_x / AppState.crr.ViewBox.Width
            AppState.crr.top_y -= (e.Y - AppState.ClickPoint.Y) * AppState.crr.bottom_y / AppState.crr.ViewBox.Height
            ' The left and top edges stop at 0, as the arrow keys do.
            If AppState.crr.top_x < 0 Then AppState.crr.top_x = 0
            If AppState.crr.top_y < 0 Then AppState.crr.top_y = 0
            ' ClampImagePosition applies its own limits after the zero clamp, and ClickPoint is
            ' moved so the next step is measured from this point.
            ClampImagePosition()
            AppState.ClickPoint = e.Location
            AppState.crr.ViewBox.Invalidate()
        End If

    End Sub

    'PictureBox 1～4 共通 ドラッグの終了
    Private Sub HandleMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        PictureBox1.MouseUp, PictureBox2.MouseUp, PictureBox3.MouseUp, PictureBox4.MouseUp

        If e.Button <> MouseButtons.Left Then Exit Sub

        ' An ellipse is stored only on the release of a left button, then the tool switches off,
        ' so each ellipse needs the tool chosen again.
        If AppState.EllipseDrawing Then
            '作成中の楕円を空いている番号に保存する
            Dim z As AnnotationState = GetPage(sender.Tag)
            Dim iz As Integer
            ' If no slot is free, the For loop leaves iz at MaxItems + 1, which the test below
            ' reads as full.
            For iz = 1 To AppState.MaxItems
                If z.EllipseVisible(iz) = False Then
                    Exit For '空いてますよ
                End If
            Next

            If iz > AppState.MaxItems Then
                MessageBox.Show("楕円の個数が制限値を超えたため、表示できません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                z.EllipseVisible(iz) = True
                ' Dragged up or to the left, the corners are swapped so that the size is positive.
                z.EllipseLeft(iz) = Math.Min(z.EllipseLeft(0), z.EllipseRight(0))
                z.EllipseTop(iz) = Math.Min(z.EllipseTop(0), z.EllipseBottom(0))
                z.EllipseRight(iz) = Math.Max(z.EllipseLeft(0), z.EllipseRight(0))
                z.EllipseBottom(iz) = Math.Max(z.EllipseTop(0), z.EllipseBottom(0))
                z.EllipseColor(iz) = z.EllipseColor(0)
                z.EllipseWidth(iz) = z.EllipseWidth(0)
                z.EllipseFilled(iz) = False
            End If

            ' Slot 0 is hidden whether or not the ellipse was stored, so a rejected ellipse simply
            ' disappears.
            z.EllipseVisible(0) = False
            AppState.EllipseDrawing = False
            AppState.EllipseMode = False
            Button_ellipse.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\ellipse.bmp"))
            z.ViewBox.Invalidate()
        End If

        ' A frame resize is applied once, on release, from the total movement since the press.
        If HitRegion.Differs(AppState.checkarea, AppState.NoRegion) Then
            '枠の境界・外枠のつまみを、離した位置まで動かす
            Dim dx As Integer = e.X - AppState.ClickPoint.X
            Dim dy As Integer = e.Y - AppState.ClickPoint.Y
            ' Region ids up to 4 are outer grips; larger ids are inner borders, which ResizeBoxes
            ' handles before all four boxes repaint.
            If AppState.CurrentRegionId <= 4 Then
                ' The outer grips change the output size the way the size button does.
                TextBox_OuterWidth.Text = OuterWidth + If(AppState.CurrentRegionId = BottomEdgeRegion.Id, 0, dx)
                TextBox_OUterHeight.Text = OuterHeight + If(AppState.CurrentRegionId = EastZone.Id, 0, dy)
                ' The new size is passed through the text boxes, so ApplyFormSize reads it as if
                ' typed.
                ApplyFormSize(sender, e)
            Else
                ResizeBoxes(dx, dy)
                PictureBox1.Invalidate()
                PictureBox2.Invalidate()
                PictureBox3.Invalidate()
                PictureBox4.Invalidate()
            End If
        End If

        ' Every drag state is cleared on each left release, whatever the press started, so a new
        ' press always starts clean.
        AppState.checkarea = AppState.NoRegion
        AppState.GripDragging = False
        ActiveTool = 0
        AppState.TailHandle = 0
        AppState.CopyrightDragging = False
        Cursor.Current = OriginalCursor

    End Sub

    ''' <summary>
    ''' Copies the line in slot 0 into the first free slot 1 to MaxItems, searched on
    ''' AppState.crr. When all slots are full, the line stays in slot 0 and LineMode stays
    ''' on.
    ''' </summary>
    Public Sub FinishLineDrawing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If AppState.LineMode Then

            Dim hasFreeSlot As Boolean = False
            Dim iz As Integer
            ' Stored lines fill the first hidden slot from 1 up.
            For iz = 1 To AppState.MaxItems

                If AppState.crr.LineVisible(iz) = False Then
                    hasFreeSlot = True
                    Exit For '空いてますよ
                End If
            Next

            ' When the array is full the method returns before clearing LineDrawing, so the line
            ' in slot 0 stays on screen.
            If hasFreeSlot = False Then
                MessageBox.Show("線の個数が制限値を超えたため、表示できません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim za As AnnotationState
            za = GetPage(sender.Tag)

            za.LineVisible(iz) = True '線描画中の物を配列保存
            za.LineVisible(0) = False

            za.LineStartX(iz) = za.LineStartX(0)
            za.LineStartY(iz) = za.LineStartY(0)
            za.LineEndX(iz) = za.LineEndX(0)
            za.LineEndY(iz) = za.LineEndY(0)
            ' Type, arrow size, width and colour come from the current tool settings, the values
            ' slot 0 was given on its last press.
            za.LineTypes(iz) = AppState.LineType
            za.LineArrowSize(iz) = AppState.ArrowSize
            za.LineWidth(iz) = AppState.LineWidth
            za.LineColor(iz) = AppState.LineColor
            ' Slot 0's end is reset to (0,0) and LineDrawing cleared, so the next press starts a
            ' new line instead of going on with this one.
            za.LineEndX(0) = 0
            za.LineEndY(0) = 0

            za.LineVisible(0) = False
            AppState.LineDrawing = False
            AppState.LineMode = False

        End If

    End Sub

    Public Function ComputeCanvasPoint(ByVal clientPoint As System.Drawing.Point, ByVal pictureBox As System.Windows.Forms.PictureBox) As System.Drawing.Point

        ' Adding the box location turns a client point into form coordinates; subtracting gixevent
        ' and giyevent gives the canvas point. A click at (10,20) in a box at (300,40), with both
        ' offsets 5, gives (305,55).
        Dim c As Point = pictureBox.Location

        Dim x As Single = c.X + clientPoint.X
        Dim y As Single = c.Y + clientPoint.Y

        c.X = x - gixevent
        c.Y = y - giyevent

        Return c

    End Function

    Public Function GetPage(ByVal tag As String) As AnnotationState

        ' Tags "1" to "3" pick the first three layouts; any other tag, including Nothing, picks
        ' Box4Layout, so this never returns a value for an unknown page.
        Select Case tag
            Case "1"
                Return Box1Layout
            Case "2"
                Return Box2Layout
            Case "3"
                Return Box3Layout
            Case Else
                Return Box4Layout
        End Select

    End Function

    ''' <summary>
    ''' Only the source size is scaled and top_x and top_y stay, so zooming keeps the source's
    ''' top-left corner fixed: 800 x 600 scaled by 2 gives 1600 x 1200, which shows more of the
    ''' picture.
    ''' </summary>
    Public Sub ScalePage(ByRef page As AnnotationState, ByVal scaleX As Single, ByVal scaleY As Single)

        page.bottom_x = page.bottom_x * scaleX
        page.bottom_y = page.bottom_y * scaleY

    End Sub

    Private Sub Button_rotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rotateRight.Click

        ' Rotation is refused while a sub-form is open and applies only to the current page,
        ' AppState.crr.
        If IsSubFormOpen() Then Exit Sub
        RotateImage(AppState.crr, "Right")

    End Sub

    Private Sub Button_rotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_rotateLeft.Click

        ' The left rotation has the same guard as the right one and passes "Left" to RotateImage.
        If IsSubFormOpen() Then Exit Sub
        RotateImage(AppState.crr, "Left")

    End Sub

End Class
End Namespace
