' Draws a canvas's annotation overlays, hit-tests them, adjusts the working bitmap's brightness
' and contrast, and manages the ten numbered thumbnail slots. Overlay coordinates are kept in
' image space. Every drawing and hit-test method maps them to the control by adding
' ViewBox.Location minus gixevent/giyevent, so what is drawn and what is picked line up. The
' slider handlers remember the last slider value in AppState.crr and pass only the change to
' ApplyBrightness or ApplyContrast, which replace imgsrc before ViewBox is invalidated to repaint.
' Thumbnail slots are identified by Tag strings "01" to "10", which SetPanelColor,
' GetNextViewPictureBox and the click handlers use to pick a panel or build a file name.
Imports System.IO

Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Paints in three passes, so later ones appear on top: ellipses, then texts, then either the
    ''' settings caption or the signature. sender is typed Object, so DrawEllipse, FillEllipse and
    ''' DrawString are late bound and sender must be a Graphics at run time. Only slots 1 to
    ''' AppState.MaxItems are painted, so slot 0 never is.
    ''' </summary>
    Public Sub DrawOverlays(ByRef annotation As AnnotationState, ByRef sender As Object)
        Dim i As Integer

        '塗りつぶしと指定幅関係は、表示座標にオフセットをかけないと無意味なので注意

        '1)指定幅(対象パーツの範囲指定)グラフィック描画
        For i = 1 To AppState.MaxItems
            ' Outline and fill both use the box with corner Left/Top, width Right-Left and height
            ' Bottom-Top, the same box HitTestEllipse tests.
            If annotation.EllipseVisible(i) = True Then
                If annotation.EllipseFilled(i) = False Then
                    ' A new pen per ellipse, disposed right after its draw, so pens do not pile up
                    ' across the loop.
                    Dim myPen1 As Pen = New Pen(annotation.EllipseColor(i), annotation.EllipseWidth(i))
                    ' Example: ViewBox at X 100, gixevent 20 and EllipseLeft 50 give a control x
                    ' of 130.
                    sender.DrawEllipse(myPen1, _
                        annotation.ViewBox.Location.X - gixevent + annotation.EllipseLeft(i), _
                        annotation.ViewBox.Location.Y - giyevent + annotation.EllipseTop(i), _
                        annotation.EllipseRight(i) - annotation.EllipseLeft(i), _
                        annotation.EllipseBottom(i) - annotation.EllipseTop(i))
                    myPen1.Dispose()
                Else
                    ' Alpha is forced to 255, so filled shapes stay opaque whatever the alpha in
                    ' EllipseColor.
                    Dim myBrush As New SolidBrush(Color.FromArgb(255, annotation.EllipseColor(i)))
                    sender.FillEllipse(myBrush, _
                        annotation.ViewBox.Location.X - gixevent + annotation.EllipseLeft(i), _
                        annotation.ViewBox.Location.Y - giyevent + annotation.EllipseTop(i), _
                        annotation.EllipseRight(i) - annotation.EllipseLeft(i), _
                        annotation.EllipseBottom(i) - annotation.EllipseTop(i))
                    myBrush.Dispose()
                End If
            End If
        Next i

        '2)テキスト描画
        For i = 1 To AppState.MaxItems
            If (annotation.Drawn(i) = True) Then
                Dim v1 As String
                Dim myFont As Font
                Dim myBrush As SolidBrush

                ' The font belongs to annotation.Fonts and is not disposed here; only the brush
                ' made for this draw is.
                myFont = annotation.Fonts(i)
                myBrush = New SolidBrush(annotation.Colors(i))
                v1 = annotation.Texts(i)

                ' The text's top-left corner goes at TextX/TextY after the same offset used for
                ' ellipses.
                sender.DrawString( _
                    v1, myFont, myBrush, _
                    annotation.ViewBox.Location.X - gixevent + annotation.TextX(i), _
                    annotation.ViewBox.Location.Y - giyevent + annotation.TextY(i))
                myBrush.Dispose()
            End If
        Next i

        '3)署名またはキャプションを文字列で描画

        If annotation.sigison = True Then
            ' sigison is checked first, so when both it and SignatureVisible are set, only the
            ' settings-based caption is drawn.
            Dim myBrush As New SolidBrush(Color.FromArgb(annotation.CaptionAlpha, annotation.CaptionColor))
            Dim myFont As Font = annotation.CaptionFont
            Dim v1 As String
            v1 = annotation.CaptionText 'テキスト

            ' Text, font and colour from My.Settings replace the caption values read just above,
            ' so this branch's output depends on the settings alone.
            v1 = My.Settings.signature1Text
            myFont = My.Settings.signature1Font

            myBrush.Dispose()
            myBrush = New SolidBrush(Color.FromArgb(My.Settings.signature1A, My.Settings.signature1Color))
            sender.DrawString(v1, myFont, myBrush, _
                annotation.ViewBox.Location.X - gixevent + My.Settings.CopyrightLeftOffset, _
                annotation.ViewBox.Location.Y - giyevent + annotation.ViewBox.Height - My.Settings.CopyrightBottomOffset)
            myBrush.Dispose()

        ElseIf annotation.SignatureVisible = True Then
            Dim myBrush As New SolidBrush(Color.FromArgb(annotation.CaptionAlpha, annotation.CaptionColor))
            Dim myFont As Font = annotation.CaptionFont
            Dim v1 As String
            v1 = annotation.CaptionText 'テキスト
            ' Drawn at SignatureX/SignatureY, the corner of the box that IsOverCopyright tests.
            sender.DrawString(v1, myFont, myBrush, _
                annotation.ViewBox.Location.X - gixevent + annotation.SignatureX, _
                annotation.ViewBox.Location.Y - giyevent + annotation.SignatureY)
            myBrush.Dispose()
        End If

    End Sub
    Private Sub OnBrightnessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_brightness.Scroll
        '明るさ調整
        Dim cur As Single = TrackBar_brightness.Value
        ' Only the change since the last scroll is passed on, because ApplyBrightness rebakes
        ' imgsrc each time. Passing the full slider value would add the earlier steps again.
        Dim diff As Integer = CType(cur - AppState.crr.a_brtns_BackUp, Integer)

        ' The stored value has to match the level imgsrc already reflects. Updating it here makes
        ' the next scroll's delta relative to this one.
        AppState.crr.a_brtns_BackUp = TrackBar_brightness.Value
        ApplyBrightness(AppState.crr, diff)

        ' Repaint so the view picks up the replaced imgsrc.
        AppState.crr.ViewBox.Invalidate()
    End Sub
    ''' <summary>
    ''' Rebakes imgsrc, so effects stack: amount is a step relative to the previous call, not an
    ''' absolute level. Example: amount 3 gives db 30 and x = 30/255 ≈ 0.118, which adds about 11.8%
    ''' of full scale to R, G and B while alpha is untouched.
    ''' </summary>
    Public Sub ApplyBrightness(ByRef annotation As AnnotationState, ByRef amount As Single)
        ' amount is multiplied by 10 and later divided by 255, so one slider step moves each
        ' channel by about 3.9% of full scale. A negative amount darkens.
        Dim db As Single = amount * 10  '10倍
        ' Same size as imgsrc; the pixel format is the Bitmap default, not necessarily imgsrc's.
        Dim newBmp As New System.Drawing.Bitmap(annotation.imgsrc.Width, annotation.imgsrc.Height)

        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newBmp)
        Dim x As Single = db / 255
        ' The last row of a ColorMatrix is the translation added after scaling, so x is added to
        ' R, G and B and 0 to alpha. GDI+ clamps the results to the 0..1 range.
        Dim cm As System.Drawing.Imaging.ColorMatrix = _
            New System.Drawing.Imaging.ColorMatrix(New Single()() _
                {New Single() {1, 0, 0, 0, 0},
                New Single() {0, 1, 0, 0, 0},
                New Single() {0, 0, 1, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {x, x, x, 0, 1}})
        Dim ia As System.Drawing.Imaging.ImageAttributes = _
            New System.Drawing.Imaging.ImageAttributes()
        ia.SetColorMatrix(cm)

        ' The source must still be alive here, so it is disposed only after this draw. Anything
        ' else holding the old imgsrc reference ends up with a disposed bitmap.
        g.DrawImage(annotation.imgsrc, _
            New System.Drawing.Rectangle(0, 0, annotation.imgsrc.Width, annotation.imgsrc.Height), _
            0, 0, annotation.imgsrc.Width, annotation.imgsrc.Height, _
            System.Drawing.GraphicsUnit.Pixel, ia)
        ia.Dispose()
        g.Dispose()

        '元の画像を削除
        annotation.imgsrc.Dispose()


        ' From here on, callers must use annotation.imgsrc and not any reference taken before the
        ' call.
        annotation.imgsrc = newBmp

    End Sub
    Private Sub TrackBar_brightness_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_brightness.ValueChanged
    End Sub

    Private Sub OnContrastChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_contrast.Scroll
        'コントラスト加減
        Dim cur As Single = TrackBar_contrast.Value
        ' A delta, for the same reason as brightness: every call compounds on the already adjusted
        ' imgsrc.
        Dim diff As Single = cur - AppState.crr.a_cntrst_BackUp

        ' Stored as an Integer to match the slider's whole-number values, so the next delta starts
        ' from this position.
        AppState.crr.a_cntrst_BackUp = CType(cur, Integer)
        ApplyContrast(AppState.crr, diff)
        AppState.crr.ViewBox.Invalidate()
    End Sub
    ''' <summary>
    ''' Like ApplyBrightness, this rebakes imgsrc and disposes the old bitmap, so amount is a step
    ''' relative to the previous call and successive steps compound.
    ''' </summary>
    Public Sub ApplyContrast(ByRef annotation As AnnotationState, ByRef amount As Single)
        '画像コントラスト加減
        Dim newBmp As New System.Drawing.Bitmap(annotation.imgsrc.Width, annotation.imgsrc.Height)
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newBmp)
        ' Example: amount 5 gives (100+30)/100 = 1.3, which squares to v = 1.69, and t =
        ' 0.5*(1-1.69) = -0.345. A channel c becomes 1.69c - 0.345, so values spread away from
        ' grey. amount -5 gives v = 0.49 and t = 0.255, which pulls values toward grey.
        Dim v As Single = (100 + amount * 6) / 100
        v *= v
        ' t keeps mid grey fixed, since 0.5v + 0.5(1-v) = 0.5 for any v.
        Dim t As Single = 0.5F * (1.0F - v)
        Dim cm As System.Drawing.Imaging.ColorMatrix = _
                    New System.Drawing.Imaging.ColorMatrix(New Single()() _
                        {New Single() {v, 0, 0, 0, 0},
                        New Single() {0, v, 0, 0, 0},
                        New Single() {0, 0, v, 0, 0},
                        New Single() {0, 0, 0, 1, 0},
                        New Single() {t, t, t, 0, 1}})
        Dim ia As System.Drawing.Imaging.ImageAttributes = _
                    New System.Drawing.Imaging.ImageAttributes()
        ia.SetColorMatrix(cm)

        g.DrawImage(annotation.imgsrc, _
            New System.Drawing.Rectangle(0, 0, annotation.imgsrc.Width, annotation.imgsrc.Height), _
            0, 0, annotation.imgsrc.Width, annotation.imgsrc.Height, _
            System.Drawing.GraphicsUnit.Pixel, ia)
        ia.Dispose()
        g.Dispose()
        '元の画像を削除
        annotation.imgsrc.Dispose()

        annotation.imgsrc = newBmp

    End Sub
    Public Sub OpenCharacterEditForm()
        ' The click point is copied to SavedPointX/Y before the modal dialog opens.
        SavedPointX = AppState.ClickPoint.X
        SavedPointY = AppState.ClickPoint.Y
        My.Forms.CharacterEditForm.StartPosition = FormStartPosition.Manual
        ' Places the default CharacterEditForm instance 600 pixels right of and 50 pixels below
        ' PictureBox1's location.
        My.Forms.CharacterEditForm.Location = New Point(PictureBox1.Location.X + 600, PictureBox1.Location.Y + 50)
        AppState.CharFormShown = True

        Dim form As New CharacterEditForm
        ' ShowDialog blocks until the form closes. A modally shown form is not disposed on close,
        ' hence the explicit Dispose.
        form.ShowDialog(Me)
        form.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the 1-based index of the first text box under location. location's x and Y members
    ''' are read late bound.
    ''' </summary>
    Public Function HitTestText(ByVal location As Object) As Integer
        'テキスト指定矩形内のヒットテスト
        Dim localPoint As New Point(location.x - (AppState.crr.ViewBox.Location.X - gixevent), location.Y - (AppState.crr.ViewBox.Location.Y - giyevent))
        Dim j As Integer
        ' The first match in 1..AppState.MaxItems wins, and 0 means no hit, so index 0 can never be
        ' returned. Drawn is not checked here.
        For j = 1 To AppState.MaxItems
            ' The box comes from the stored TextWidth/TextHeight, not from measuring the string,
            ' so it is only as accurate as those values.
            Dim rect As New RectangleF(AppState.crr.TextX(j), AppState.crr.TextY(j), AppState.crr.TextWidth(j), AppState.crr.TextHeight(j))
            If rect.Contains(localPoint) = True Then
                Return j
            End If
        Next j
        Return 0
    End Function
    Public Function HitTestEllipse(ByVal location As Object) As Integer
        '選択範囲矩形内のヒットテスト
        Dim localPoint As New Point(location.x - (AppState.crr.ViewBox.Location.X - gixevent), location.Y - (AppState.crr.ViewBox.Location.Y - giyevent))
        Dim j As Integer
        For j = 1 To AppState.MaxItems
            ' Hidden ellipses are skipped, unlike in HitTestText. The test uses the bounding
            ' rectangle, so a click in a corner outside the curve still counts.
            If AppState.crr.EllipseVisible(j) = True Then
                Dim rect As New RectangleF(AppState.crr.EllipseLeft(j), AppState.crr.EllipseTop(j), AppState.crr.EllipseRight(j) - AppState.crr.EllipseLeft(j), AppState.crr.EllipseBottom(j) - AppState.crr.EllipseTop(j))
                If rect.Contains(localPoint) = True Then
                    Return j
                End If
            End If
        Next j
        Return 0
    End Function
    ''' <summary>
    ''' Uses the same local-point conversion as the other hit tests and checks only the
    ''' SignatureX/Y/Width/Height box, whether or not the signature is visible.
    ''' </summary>
    Public Function IsOverCopyright(ByVal location As Object) As Boolean
        'キャプション矩形内のヒットテスト
        Dim localPoint As New Point(location.x - (AppState.crr.ViewBox.Location.X - gixevent), location.Y - (AppState.crr.ViewBox.Location.Y - giyevent))
        Dim captionRect As New RectangleF(AppState.crr.SignatureX, AppState.crr.SignatureY, AppState.crr.SignatureWidth, AppState.crr.SignatureHeight)
        Return captionRect.Contains(localPoint)
    End Function
    ''' <summary>
    ''' Only TextX/TextY move; ellipses are untouched and i is not range-checked. dx and dy are in
    ''' image pixels, the same space as TextX.
    ''' </summary>
    Public Sub MoveAnnotation(ByVal i As Integer, ByVal dx As Single, ByVal dy As Single)
        '描画物体の移動
        AppState.crr.TextX(i) = AppState.crr.TextX(i) + dx
        AppState.crr.TextY(i) = AppState.crr.TextY(i) + dy
    End Sub
    Private Sub ShowTextCursor(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        ' The previous cursor is kept in OriginalCursor before the switch to the I-beam.
        OriginalCursor = Cursor.Current
        Cursor.Current = Cursors.IBeam
        PictureBox1.Invalidate()
    End Sub

    Private Sub OnBrowseFolderClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_FolderRef.Click
        '参照
        If IsSubFormOpen() = True Then Exit Sub

        Dim cd As FolderBrowserDialog = New FolderBrowserDialog()
        Dim currentDir As String
        cd.Description = "フォルダの選択"
        cd.RootFolder = Environment.SpecialFolder.Desktop
        currentDir = TextBox_rootpath.Text

        ' The dialog opens at the folder typed in TextBox_rootpath if it exists, otherwise at the
        ' user's Documents folder.
        If IO.Directory.Exists(currentDir) Then
            cd.SelectedPath = currentDir
        Else
            cd.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        cd.ShowNewFolderButton = True
        'ダイアログを表示する
        If cd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたディレクトリを取得
            TextBox_rootpath.Text = cd.SelectedPath
            ' The choice is saved to settings before LoadPictures runs.
            My.Settings.Rootpath = cd.SelectedPath
            LoadPictures()
            Dim str As String = My.Settings.Rootpath
            If My.Settings.Foldername <> "" Then
                ' Shows slot 01's file name for the new folder: root R, folder F and default name
                ' P give R\F\P01.jpg. With an empty folder name the folder part is left out.
                str = str + "\" + My.Settings.Foldername + "\" + My.Settings.defaultFilename + "01.jpg"
            Else
                str = str + "\" + My.Settings.defaultFilename + "01.jpg"
            End If
            Label_filename.Text = str
        End If
        cd.Dispose()
    End Sub

    Private Sub OnOptionsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        '設定
        If IsSubFormOpen() = True Then Exit Sub

        Dim form As New SetupForm
        form.ShowDialog(Me)
        form.Dispose()
    End Sub
    ''' <summary>
    ''' Draws each existing file from slot 01 to 10 in AppState.OutputFolder into the single bitmap
    ''' b1, at the origin and scaled to PictureBox_view1's size, so a later file paints over an
    ''' earlier one. b1 becomes AppState.SelectedPictureBox's image whenever a file is found.
    ''' Nothing happens when OutputFolder is empty.
    ''' </summary>
    Public Sub RenderThumbnails(ByVal channelNumber As Integer)
        'キャプチャフォルダ内の画像を取得して表示
        If AppState.OutputFolder <> "" Then
            Dim b1 As New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim g As Graphics = Graphics.FromImage(b1)

            For i As Integer = 1 To 10
                Dim dir As String = AppState.OutputFolder
                Dim num As String = i.ToString()
                ' PadLeft turns 1 into "01", matching the two-digit Tags and file names.
                num = num.PadLeft(2, "0"c)
                dir = dir + "\" + My.Settings.defaultFilename + num + ".jpg"

                If File.Exists(dir) = True Then
                    ' Disposed right after drawing, since an image loaded by FromFile keeps its
                    ' file locked until disposed.
                    Dim image1 As Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(dir))
                    g.DrawImage(image1, 0, 0, PictureBox_view1.Width, PictureBox_view1.Height)
                    AppState.SelectedPictureBox.Image = b1
                    image1.Dispose()
                End If


            Next
            g.Dispose()

        End If
    End Sub


    Private Sub OnThumbnailClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        PictureBox_view1.Click, PictureBox_view2.Click, PictureBox_view3.Click, PictureBox_view4.Click, PictureBox_view5.Click, _
        PictureBox_view6.Click, PictureBox_view7.Click, PictureBox_view8.Click, PictureBox_view9.Click, PictureBox_view10.Click

        ' The previous selection is kept in _activePictureBox so OnThumbnailDoubleClick can
        ' restore it.
        _activePictureBox = AppState.SelectedPictureBox
        SetPanelColor(AppState.SelectedPictureBox.Tag, Color.LightGray)
        AppState.SelectedPictureBox = sender
        ' Tag holds the slot's two-digit string, used both for SetPanelColor and as the file-name
        ' suffix.
        Dim num As String = sender.Tag
        SetPanelColor(num, Color.Lime)

        TextBox_rootpath.Text = My.Settings.Rootpath
        Dim str As String = TextBox_rootpath.Text
        If TextBox_foldername.Text <> "" Then
            ' Example: root R, folder F, default name P and Tag 03 give R\F\P03.jpg.
            str = str + "\" + TextBox_foldername.Text + "\" + My.Settings.defaultFilename + sender.Tag + ".jpg"
        Else
            str = str + "\" + My.Settings.defaultFilename + sender.Tag + ".jpg"
        End If
        Label_filename.Text = str

    End Sub
    Private Sub OnThumbnailDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        PictureBox_view1.MouseDoubleClick, PictureBox_view2.MouseDoubleClick, PictureBox_view3.MouseDoubleClick, PictureBox_view4.MouseDoubleClick, PictureBox_view5.MouseDoubleClick, _
        PictureBox_view6.MouseDoubleClick, PictureBox_view7.MouseDoubleClick, PictureBox_view8.MouseDoubleClick, PictureBox_view9.MouseDoubleClick, PictureBox_view10.DoubleClick
        'ダブルクリックしたらプロパティーをみる
        SetPanelColor(AppState.SelectedPictureBox.Tag, Color.LightGray)
        ' A WinForms double-click raises Click first, so this undoes the selection change
        ' OnThumbnailClick just made and reselects the slot saved in _activePictureBox.
        AppState.SelectedPictureBox = _activePictureBox
        SetPanelColor(AppState.SelectedPictureBox.Tag, Color.Lime)

        ' Unlike the click handler, the root comes from the text box as it stands, not from
        ' My.Settings.Rootpath.
        Dim str1 As String = TextBox_rootpath.Text
        If TextBox_foldername.Text <> "" Then
            str1 = str1 + "\" + TextBox_foldername.Text + "\" + My.Settings.defaultFilename + sender.Tag + ".jpg"
        Else
            str1 = str1 + "\" + My.Settings.defaultFilename + sender.Tag + ".jpg"
        End If
        Label_filename.Text = str1

        ' When the file does not exist, ImageViewerForm is left untouched.
        If File.Exists(str1) = False Then
            Exit Sub
        End If

        ' An already visible ImageViewerForm is updated as on opening (name, picture, size,
        ' buttons) and focused rather than shown again.
        If My.Forms.ImageViewerForm.Visible = True Then
            ' The path is set before ImageViewerForm_Load or Show runs, so the viewer reads the
            ' new file.
            AppState.SelectedFilePath = str1
            My.Forms.ImageViewerForm.ImageViewerForm_Load(sender, e)
            My.Forms.ImageViewerForm.Refresh()
            My.Forms.ImageViewerForm.Focus()
        Else
            AppState.SelectedFilePath = str1
            My.Forms.ImageViewerForm.Show()
        End If

    End Sub
    ''' <summary>
    ''' A text outside "01" to "10" matches no Case and changes no panel.
    ''' </summary>
    Public Sub SetPanelColor(ByVal text As String, ByVal [backColor] As Color)
        '選択中のパネルの背景色を変える
        Select Case (text)
            Case "01"
                Panel_view1.BackColor = [backColor]
            Case "02"
                Panel_view2.BackColor = [backColor]
            Case "03"
                Panel_view3.BackColor = [backColor]
            Case "04"
                Panel_view4.BackColor = [backColor]
            Case "05"
                Panel_view5.BackColor = [backColor]
            Case "06"
                Panel_view6.BackColor = [backColor]
            Case "07"
                Panel_view7.BackColor = [backColor]
            Case "08"
                Panel_view8.BackColor = [backColor]
            Case "09"
                Panel_view9.BackColor = [backColor]
            Case "10"
                Panel_view10.BackColor = [backColor]
        End Select
    End Sub
    ''' <summary>
    ''' The loop starts at index 0, so the arrays need at least MaxItems+1 elements. Texts and
    ''' ellipses keep their data but are hidden and deselected. Only SignatureVisible is cleared;
    ''' sigison keeps its value.
    ''' </summary>
    Public Sub ClearSelection(ByRef annotation As AnnotationState)
        For i As Integer = 0 To AppState.MaxItems

            annotation.Drawn(i) = False
            annotation.TextSelected(i) = False
            annotation.EllipseVisible(i) = False
        Next

        annotation.SignatureVisible = False
    End Sub
    ''' <summary>
    ''' Maps a slot Tag to the next slot's PictureBox. "09", "10" and any other text all give
    ''' PictureBox_view10, so the sequence stops at the last slot.
    ''' </summary>
    Public Function GetNextViewPictureBox(ByVal capNum As String) As Object
        Select Case (capNum)
            Case "01"
                Return PictureBox_view2
            Case "02"
                Return PictureBox_view3
            Case "03"
                Return PictureBox_view4
            Case "04"
                Return PictureBox_view5
            Case "05"
                Return PictureBox_view6
            Case "06"
                Return PictureBox_view7
            Case "07"
                Return PictureBox_view8
            Case "08"
                Return PictureBox_view9
            Case "09"
                Return PictureBox_view10
            Case Else
                Return PictureBox_view10
        End Select

    End Function
End Class
End Namespace
