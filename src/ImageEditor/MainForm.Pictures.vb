' Handles the four picture frames of the main form: dropped image files are loaded and scaled into
' a frame's AnnotationState, the visible region of that picture is fitted, zoomed and rotated, and
' all frames are composed into one JPEG and saved. AppState.crr is the shared pointer to the
' active frame's state. LoadDroppedImage switches it to the target frame, and almost every later
' method reads or writes through it. A drop runs load, then the pb_height/pb_width update, then
' ClearSelection, then FitImageToView, because fitting needs the new picture's size. Saving draws
' each slot in the order its layout tag requires, then overlays, annotations and an optional
' watermark, then checks the folder and writes the file.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Namespace ImageEditor
    Partial Public Class MainForm

        ' 画面全体の大きさ

        ' 各画像枠の状態

        ' 「A」の画像を表示したかどうかのフラグ

        'ドラッグされている間実行される
        Private Sub AllowFileDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles PictureBox2.DragEnter, PictureBox3.DragEnter, PictureBox4.DragEnter, PictureBox1.DragEnter
            ' Windows Forms raises DragDrop only if DragEnter sets an effect other than None, so
            ' only file-list drags can ever reach DropImageOnSlot; any other data keeps the
            ' default effect and is refused.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'ドラッグされているデータがファイルならOKにする
                e.Effect = DragDropEffects.Copy
            End If
        End Sub

        ''' <summary>
        ''' Picks a load scale from whatPicSize, loads the first dropped file into the frame named
        ''' by the sender's Tag, then resizes the region model to the new bitmap and refits the
        ''' view.
        ''' </summary>
        Private Sub DropImageOnSlot(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles PictureBox2.DragDrop, PictureBox3.DragDrop, PictureBox4.DragDrop, PictureBox1.DragDrop
            ' 読み込み時の倍率を決める
            Dim revise As Single
            ' whatPicSize 0 is a marker for automatic scaling: revise 0 sends LoadScaledBitmap to the
            ' square-root branch. whatPicSize 3 and any unlisted value fall to 1.0.
            Select Case whatPicSize
                Case 0
                    revise = 0
                Case 1
                    revise = 1.0
                Case 2
                    revise = 0.717
                Case 4
                    revise = 0.5
                Case 5
                    revise = 0.25
                Case Else
                    revise = 1
            End Select

            ' どれに画像を入れるかで場合分けをする
            Try
                ' The Tag is late-bound and compared as a string, "1" to "4" mapping to Box1Layout
                ' to Box4Layout. Any other tag loads nothing, yet the lines after the Try still
                ' clear and refit whatever state crr already points at.
                Select Case sender.Tag
                    Case "1"
                        Call LoadDroppedImage(Box1Layout, revise, e)
                    Case "2"
                        Call LoadDroppedImage(Box2Layout, revise, e)
                    Case "3"
                        Call LoadDroppedImage(Box3Layout, revise, e)
                    Case "4"
                        Call LoadDroppedImage(Box4Layout, revise, e)
                End Select
            Catch exc As Exception
                ' A file that is no picture is reported, and the frame keeps what it held.
                MessageBox.Show(AppState.crr.pic_path & "の表示処理でエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Leaving here skips the size update and refit, so a failed load never rescales
                ' the view. The message reads crr.pic_path, which LoadDroppedImage set before the
                ' read failed.
                Exit Sub
            End Try

            'フォーム座標の設定
            AppState.crr.pb_height = AppState.crr.imgsrc.Height
            AppState.crr.pb_width = AppState.crr.imgsrc.Width
            ' Clearing the selection before the fit keeps a selection made on the old picture from
            ' being drawn over the new one.
            Call ClearSelection(AppState.crr)
            Call FitImageToView(AppState.crr, True)

        End Sub

        '
        ' サブ関数
        '
        Public Sub LoadDroppedImage(ByRef gp As AnnotationState, ByRef revise As Single, ByVal e As System.Windows.Forms.DragEventArgs)
            '' 調べた結果，ここで古いpbをすべて削除しておかないと
            '' メモリーが不足するらしく，一定量を超えると画像の描画が止まる。
            ' 現在操作を受けているcrrに画像を保存する
            AppState.crr = gp
            ' Only the first path of the dropped list is used. crr already points at gp here, so
            ' LoadScaledBitmap reads this same path.
            AppState.crr.pic_path = (e.Data.GetData(DataFormats.FileDrop))(0)
            ' The stored brightness and contrast go back to 5, the same value FitImageToView puts
            ' on both sliders.
            gp.a_brtns_BackUp = 5
            gp.a_cntrst_BackUp = 5

            ' Read before the old bitmap goes, so a file that is no picture throws here and the
            ' slot keeps its picture.
            Dim loaded As Bitmap = LoadScaledBitmap(revise)
            ' メモリリーク対策
            If gp.IsLoaded Then
                ' The old bitmap is released only after the new one loaded, and only if the frame
                ' held one, judged by IsLoaded.
                gp.imgsrc.Dispose()
            End If
            ' crr and gp refer to the same state here, so the new bitmap is the one gp holds for
            ' the adjustments below.
            AppState.crr.imgsrc = loaded

            ' 画像を格納されると，instance状態とする
            gp.IsLoaded = True

            ' 明るさの補正
            If My.Settings.BrightnessAdjust <> 0 Then
                ' The saved adjustment is applied to every newly loaded picture unless it is 0,
                ' which means no change.
                Call ApplyBrightness(gp, My.Settings.BrightnessAdjust)
            End If

            ' コントラストの補正
            If My.Settings.ContrastAdjust <> 0 Then
                Call ApplyContrast(gp, My.Settings.ContrastAdjust)
            End If
        End Sub

        'ドラッグされた画像ファイルを読み込む
        Public Function LoadScaledBitmap(revise As Single) As Bitmap
            ' Imageオブジェクトの作成
            Dim imageFile As String
            ' The path comes from shared state, so LoadDroppedImage must set crr.pic_path before
            ' calling this.
            imageFile = AppState.crr.pic_path
            ' Image.FromFile keeps the file open until the image is disposed, so both branches
            ' release it after copying. (A picture still tied to its file crashes libgdiplus when
            ' it is rotated after being drawn.)
            Dim readed As Image = System.Drawing.Bitmap.FromFile(IO.Path.GetFullPath(imageFile))

            ' 小さい画像はそのまま読みこんでしまう
            If readed.Width < 1000 Or readed.Height < 1000 Then
                ' The test uses Or, so a picture with either side under 1000 is copied at full
                ' size and revise is ignored; a 3000x800 file stays 3000x800. The copy is detached
                ' from the file, which is then released.
                Dim copied As New Bitmap(readed)
                readed.Dispose()
                Return copied
            End If

            ' 新しい幅と高さを計算する
            'どちらかの短い方の長さから縮小比を求める

            Dim ratio_w, ratio_h As Single
            Dim ratio As Double
            Dim new_w, new_h As Int32
            If revise <> 0 Then
                ' A fixed factor scales both sides alike. At 0.5 a 3000x2000 picture becomes
                ' 1500x1000, and assigning to Int32 rounds any fraction.
                new_w = readed.Width * revise
                new_h = readed.Height * revise

            Else
                ' The shorter side decides the scale. For 4000x2000, ratio_w is 4 and ratio_h is
                ' 2, so ratio is 2.
                ratio_w = readed.Width / 1000.0
                ratio_h = readed.Height / 1000.0

                If ratio_w > ratio_h Then
                    ratio = ratio_h
                Else
                    ratio = ratio_w
                End If

                ' The factor is the square root of 1/ratio, so the result keeps more than a linear
                ' cut would. For ratio 2, revise is about 0.707 and 4000x2000 becomes about
                ' 2828x1414. revise is passed ByVal here, so the caller's value stays unchanged.
                revise = System.Math.Sqrt((1 / ratio))

                '縮小後の大きさを求める
                new_w = CInt(readed.Width * revise)
                new_h = CInt(readed.Height * revise)

            End If

            Dim HyperImage As Bitmap
            ' The target is created at the rounded size, and DrawImage below scales the source
            ' into it.
            HyperImage = New Bitmap(new_w, new_h)

            'Graphicsオブジェクトの作成
            Dim g = Graphics.FromImage(HyperImage)

            ' The destination size is the source size times revise, so the whole picture fills the
            ' new bitmap.
            g.DrawImage(readed, 0, 0, readed.Width * revise, readed.Height * revise)

            ' The source is disposed only after drawing, which also frees the file it was read
            ' from.
            readed.Dispose()
            g.Dispose()

            ' 内部に設定した画像を返す
            Return HyperImage

        End Function

        ''' <summary>
        ''' Nine buttons share this handler, and ApplyLayoutPreset gets the clicked button to tell
        ''' the presets apart. Nothing changes while a sub form is open.
        ''' </summary>
        Private Sub LayoutButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
             Handles Button1.Click, Button2.Click, Button3.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button5.Click, Button4.Click

            If IsSubFormOpen() Then
                Exit Sub
            End If

            Call ApplyLayoutPreset(sender)
        End Sub

        ''' <summary>
        ''' Each frame paints through DrawPage with an index from 0 to 3, one below the number in
        ''' the control's name.
        ''' </summary>
        Private Sub PictureBox1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
            Call DrawPage(sender, e, 0)

        End Sub

        Private Sub PictureBox2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
            Call DrawPage(sender, e, 1)
        End Sub

        Private Sub PictureBox3_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox3.Paint
            Call DrawPage(sender, e, 2)
        End Sub

        Private Sub PictureBox4_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox4.Paint
            Call DrawPage(sender, e, 3)
        End Sub

        ''' <summary>
        ''' The box itself is passed along with the sender so HandleMouseDown knows which frame was
        ''' pressed.
        ''' </summary>
        Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
            Call HandleMouseDown(sender, e, Me.PictureBox1)
        End Sub

        Private Sub PictureBox2_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
            Call HandleMouseDown(sender, e, Me.PictureBox2)
        End Sub

        Private Sub PictureBox3_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown
            Call HandleMouseDown(sender, e, Me.PictureBox3)
        End Sub

        Private Sub PictureBox4_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown
            Call HandleMouseDown(sender, e, Me.PictureBox4)
        End Sub

        ''' <summary>
        ''' This handler has no Handles clause, so it runs only where it is attached to an event at
        ''' run time.
        ''' </summary>
        Private Sub FinishLineOnDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Call FinishLineDrawing(sender, e)
        End Sub

        ''' <summary>
        ''' Wheel events on the form zoom the active frame, crr, and not necessarily the frame under
        ''' the pointer.
        ''' </summary>
        Private Sub HandleMouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
            Call ZoomImage(e.Delta)
        End Sub

        '
        ' 関数
        '
        Private Sub ZoomImage(ByVal delta As Integer)
            'マウスホイールの回転量を取得し，数字に応じて写真を変更する
            Dim scale As Single

            ' One standard wheel notch (delta 120) at dScale3 5 gives 1.06, and the
            ' opposite notch gives 0.94. A larger dScale3 makes each notch stronger.
            scale = 1 + (delta / 2000.0F) * (dScale3 / 5.0F)

            ' Both branches grow or shrink the region by scale and move its top-left corner by
            ' half the change, so its centre stays put. With bottom_x 1000 and scale 1.06, top_x
            ' moves by -30 and bottom_x becomes 1060. A delta of 0 gives scale 1 and changes
            ' nothing.
            If scale > 1 Then

                ' 拡大を行う
                AppState.crr.top_x = AppState.crr.top_x + AppState.crr.bottom_x * (1 - scale) / 2
                AppState.crr.bottom_x = AppState.crr.bottom_x * scale
                AppState.crr.top_y = AppState.crr.top_y + AppState.crr.bottom_y * (1 - scale) / 2
                AppState.crr.bottom_y = AppState.crr.bottom_y * scale

            Else

                ' 縮小を行う
                AppState.crr.top_x = AppState.crr.top_x + AppState.crr.bottom_x * (1 - scale) / 2
                AppState.crr.bottom_x = AppState.crr.bottom_x * scale
                AppState.crr.top_y = AppState.crr.top_y + AppState.crr.bottom_y * (1 - scale) / 2
                AppState.crr.bottom_y = AppState.crr.bottom_y * scale

            End If

            ' Only the region numbers change, and the repaint redraws the frame from them.
            AppState.crr.ViewBox.Invalidate()

        End Sub

        ''' <summary>
        ''' Computes a source region in bitmap pixels (top_x, top_y as the corner, bottom_x,
        ''' bottom_y as width and height) with the view's aspect ratio. The full fit applies only
        ''' when needFit is True. The sliders are always reset and the view repainted.
        ''' </summary>
        Public Sub FitImageToView(ByVal s As AnnotationState, needFit As Boolean)
            'PictureBoxのサイズに合わせて画像の表示位置を直す

            '1: 枠と画像の高さと幅の比率(px/px)
            Dim ratio_height As Single
            Dim ratio_width As Single
            ' The view's ratio comes from s, but the picture's ratio comes from crr, so callers
            ' pass crr as s.
            ratio_height = s.ViewBox.Height / s.ViewBox.Width
            ratio_width = AppState.crr.pb_height / AppState.crr.pb_width

            ' When needFit is False, as after a layout change, the current region is kept and only
            ' the sliders and repaint are reset.
            If needFit Then

                ' The region takes the view's aspect and is centred on the longer axis. A 400x300
                ' view over a 2000x1000 bitmap gives the full height 1000, width 1333 and
                ' top_x 333.
                If ratio_height > ratio_width Then
                    AppState.crr.bottom_y = AppState.crr.pb_height
                    AppState.crr.bottom_x = AppState.crr.pb_height / ratio_height
                    AppState.crr.top_y = 0
                    AppState.crr.top_x = (AppState.crr.pb_width - AppState.crr.bottom_x) / 2
                Else
                    ' Else branch: a 400x300 view (ratio 0.75) over a 1000x2000 bitmap (ratio 2)
                    ' gives width 1000, height 750, top_y 625 and top_x 0.
                    AppState.crr.bottom_y = AppState.crr.pb_width * ratio_height
                    AppState.crr.bottom_x = AppState.crr.pb_width
                    AppState.crr.top_y = (AppState.crr.pb_height - AppState.crr.bottom_y) / 2
                    AppState.crr.top_x = 0
                End If

                ' 現在のズームインを計算して求める
                AppState.crr.zoomIn = AppState.crr.ViewBox.Width / AppState.crr.bottom_x

                ' 基準となる表示領域をおぼえておく
                AppState.crr.baseHeight = AppState.crr.bottom_y
                ' The fitted region is kept in the base fields, and zoomIn holds the view width
                ' per region pixel, 0.4 for a 400-wide view over a 1000-pixel region.
                AppState.crr.baseWidth = AppState.crr.bottom_x
                AppState.crr.baseRow = AppState.crr.top_y
                AppState.crr.baseColumn = AppState.crr.top_x
            End If

            '最後に，スライダーのデフォルトに戻しておく
            TrackBar_brightness.Value = 5
            TrackBar_contrast.Value = 5

            ' フォーム上の画像を制御
            s.ViewBox.Invalidate()

        End Sub


        ''ドラッグ時に画像が制御領域からはみ出したら，位置を補正する
        Public Sub ClampImagePosition()

            ' Only the right and bottom overhangs are pulled back here. The corner is moved so the
            ' region ends on the bitmap's edge.
            If AppState.crr.top_x + AppState.crr.bottom_x > AppState.crr.pb_width Then
                AppState.crr.top_x = AppState.crr.pb_width - AppState.crr.bottom_x
            End If

            If AppState.crr.top_y + AppState.crr.bottom_y > AppState.crr.pb_height Then
                AppState.crr.top_y = AppState.crr.pb_height - AppState.crr.bottom_y
            End If

        End Sub


        ''' <summary>
        ''' "Right" turns the bitmap clockwise in place; any other keyword turns it
        ''' counter-clockwise. The sides swap, so the size is reread and the region is refitted from
        ''' scratch.
        ''' </summary>
        Public Sub RotateImage(ByRef s As AnnotationState, keyword As String)
            ' 文字列に応じて回転する
            ' Rotate90で時計回り
            If keyword = "Right" Then
                s.imgsrc.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Else
                s.imgsrc.RotateFlip(RotateFlipType.Rotate270FlipNone)

            End If

            ' 次に，それに応じて画像の表示を適切なものに変更する
            s.pb_height = s.imgsrc.Height
            ' After a quarter turn, width and height trade places, and the old region would no
            ' longer match the bitmap.
            s.pb_width = s.imgsrc.Width
            Call FitImageToView(s, True)

        End Sub

        ''' <summary>
        ''' Draws crr.imgsrc turned by any angle into a new bitmap sized to hold it, replaces
        ''' crr.imgsrc with it and refits the view. The graph argument only supplies the size.
        ''' </summary>
        Private Sub RotateBitmap(ByRef graph As Bitmap, degree As Single)

            ' 角度の変換
            Dim d As Double
            ' Dividing by 180/pi turns degrees into radians for Math.Cos and Math.Sin.
            d = degree / (180 / Math.PI)

            ' 回転後の画像: large enough for the turned picture, e.g. 400x300 at 90 degrees gives
            ' 300x400.
            Dim rotated As New Bitmap(CInt(Math.Abs(graph.Width * Math.Cos(d)) + Math.Abs(graph.Height * Math.Sin(d))), CInt(Math.Abs(graph.Width * Math.Sin(d)) + Math.Abs(graph.Height * Math.Cos(d))))
            Dim g As System.Drawing.Graphics
            g = System.Drawing.Graphics.FromImage(rotated)

            ' 移動量など: the top-left corner goes where the turned picture touches the left and top
            ' edges.
            Dim X1 As Single = Math.Max(0, graph.Height * CSng(Math.Sin(d))) + Math.Max(0, -graph.Width * CSng(Math.Cos(d)))
            ' For 400x300 at 90 degrees, X1 is 300 and Y1 is 0, then (X2, Y2) is (300, 400) and
            ' (X3, Y3) is (0, 0).
            Dim Y1 As Single = Math.Max(0, -graph.Width * CSng(Math.Sin(d))) + Math.Max(0, -graph.Height * CSng(Math.Cos(d)))
            Dim X2 As Single = X1 + graph.Width * CSng(Math.Cos(d))
            Dim Y2 As Single = Y1 + graph.Width * CSng(Math.Sin(d))
            Dim X3 As Single = X1 - graph.Height * CSng(Math.Sin(d))
            Dim Y3 As Single = Y1 + graph.Height * CSng(Math.Cos(d))

            ' DrawImage maps the source's top-left, top-right and bottom-left corners to these
            ' three points. In the example, the picture turns clockwise into the 300x400 bitmap.
            Dim rec As PointF() = {New PointF(X1, Y1), New PointF(X2, Y2), New PointF(X3, Y3)}

            ' 元画像をコピー
            g.DrawImage(AppState.crr.imgsrc, rec)

            ' 既存の画像は消去する
            If Not AppState.crr.imgsrc Is Nothing Then
                ' The old bitmap is disposed only after it was drawn into the new one.
                AppState.crr.imgsrc.Dispose()
            End If

            ' 回転後の画像で上書き
            AppState.crr.imgsrc = rotated

            g.Dispose()

            ' As RotateImage does, the view is fitted to the turned picture's size.
            AppState.crr.pb_height = rotated.Height
            AppState.crr.pb_width = rotated.Width
            Call FitImageToView(AppState.crr, True)

            ' 実行
            PictureBox1.Invalidate()

        End Sub

        ''' <summary>
        ''' Takes a typed angle and turns the active picture by it. Text that is not a number, and
        ''' any value outside -180 to 180, gets an error message, and 0 does nothing.
        ''' </summary>
        Private Sub RotateFromInput(sender As Object, e As System.EventArgs) Handles button_lotate.Click

            ' サブフォームが開いていれば実行しない
            If IsSubFormOpen() Then
                Exit Sub
            End If


            ' 回転角を受理
            Dim degree As Single
            Dim str As String = TextBox_degree.Text

            ' TryParse follows the current culture's number format, so the decimal separator
            ' depends on the system settings.
            If Not Single.TryParse(str, degree) Then
                MessageBox.Show("回転角として数値を指定して下さい", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Both ends are allowed, so 180 and -180 pass.
            If degree > 180.0 Or degree < -180.0 Then
                ' そんな傾きはない
                MessageBox.Show("回転角として-180から+180度のみが指定できます。正しい数値を指定して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Zero is skipped so no new bitmap is made for an unchanged picture.
            If degree = 0 Then
                Exit Sub
            End If

            Call RotateBitmap(AppState.crr.imgsrc, degree)
            AppState.crr.ViewBox.Invalidate()

        End Sub

        Private Sub ShowCharacterA(sender As Object, e As System.EventArgs) Handles Button_A.Click

            ' CharacterAShown is never cleared here, so the image loads at most once and only
            ' while LineStyleForm is hidden.
            If Not LineStyleForm.Visible Then

                If Not CharacterAShown Then

                    CharacterAShown = True

                    ' マウスの範囲解除機能を無効にする
                    AppState.mouseEnter = False

                    ' The image is read from characterA.bmp in s_Imagedir and kept on the button.
                    Button_A.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\characterA.bmp"))

                Else
                    Exit Sub

                End If
            End If

        End Sub

        ''' <summary>
        ''' Composes all frames into one bitmap the size of OuterWidth by OuterHeight, following the
        ''' layout in AppState.CurrentFrameTag. It then saves the bitmap as JPEG under the chosen
        ''' folder, named after the selected thumbnail's Tag, and moves that selection to the next
        ''' thumbnail.
        ''' </summary>
        Private Sub SaveComposedImage(sender As Object, e As System.EventArgs) Handles Button11.Click
            ' サブフォームが開いていれば実行しない
            If IsSubFormOpen() Then
                Exit Sub
            End If

            Dim Box1Brush, Box3Brush, Box2Brush, Box4Brush As SolidBrush
            Dim index As Integer
            Dim framePen As Pen

            ' Every exit below disposes this bitmap itself, since it lives until the save is done.
            Dim imageFile As New Bitmap(OuterWidth, OuterHeight)

            Dim g As Graphics = System.Drawing.Graphics.FromImage(imageFile)

            ' Alpha 255 makes each frame's back color fully opaque on the saved picture.
            Box1Brush = New SolidBrush(Color.FromArgb(255, PictureBox1.BackColor))
            Box2Brush = New SolidBrush(Color.FromArgb(255, PictureBox2.BackColor))
            Box3Brush = New SolidBrush(Color.FromArgb(255, PictureBox3.BackColor))
            Box4Brush = New SolidBrush(Color.FromArgb(255, PictureBox4.BackColor))

            ' The tag decides how many slots are drawn and in what order. A later slot covers an
            ' earlier one where they overlap.
            Select Case AppState.CurrentFrameTag

                Case "01"
                    index = 1
                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)

                Case "02", "03"
                    index = 2
                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)
                    Call DrawPictureSlot(g, Box2Layout, PictureBox2, Box2Brush)

                Case "04", "05"
                    index = 3
                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)
                    Call DrawPictureSlot(g, Box2Layout, PictureBox2, Box2Brush)
                    Call DrawPictureSlot(g, Box3Layout, PictureBox3, Box3Brush)

                ' In "06", slots 2 to 4 each get their frame right away, and slot 4's overlays are
                ' drawn before slot 1, so slot 1 and its frame end up on top.
                Case "06"
                    index = 4
                    Call DrawPictureSlot(g, Box2Layout, PictureBox2, Box2Brush)
                    framePen = New Pen(Box2Layout.Pencolor, Box2Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    ' Control positions are moved by gixevent and giyevent into the saved bitmap's
                    ' coordinates. Inset keeps the frame line inside the box's rectangle.
                    g.DrawRectangle(framePen, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)

                    Call DrawPictureSlot(g, Box3Layout, PictureBox3, Box3Brush)
                    framePen = New Pen(Box3Layout.Pencolor, Box3Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)

                    Call DrawPictureSlot(g, Box4Layout, PictureBox4, Box4Brush)
                    framePen = New Pen(Box4Layout.Pencolor, Box4Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)

                    Call DrawOverlays(Box4Layout, g)

                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)
                    framePen = New Pen(Box1Layout.Pencolor, Box1Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)

                ' In "07", slot 3's overlays are drawn before slots 4 and 2, which then lie above
                ' them, with slot 2 drawn last.
                Case "07"
                    index = 4
                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)
                    framePen = New Pen(Box1Layout.Pencolor, Box1Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)

                    Call DrawPictureSlot(g, Box3Layout, PictureBox3, Box3Brush)
                    framePen = New Pen(Box3Layout.Pencolor, Box3Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)

                    Call DrawOverlays(Box3Layout, g)

                    Call DrawPictureSlot(g, Box4Layout, PictureBox4, Box4Brush)
                    framePen = New Pen(Box4Layout.Pencolor, Box4Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)

                    Call DrawPictureSlot(g, Box2Layout, PictureBox2, Box2Brush)
                    framePen = New Pen(Box2Layout.Pencolor, Box2Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)

                ' "08" and "09" draw all four slots with no frames here; the frames follow in the
                ' next step.
                Case "08", "09"
                    index = 4
                    Call DrawPictureSlot(g, Box1Layout, PictureBox1, Box1Brush)
                    Call DrawPictureSlot(g, Box2Layout, PictureBox2, Box2Brush)
                    Call DrawPictureSlot(g, Box3Layout, PictureBox3, Box3Brush)
                    Call DrawPictureSlot(g, Box4Layout, PictureBox4, Box4Brush)

            End Select

            ' 写真枠の描画
            Select Case AppState.CurrentFrameTag
                ' These two layouts already drew their frames between slots, so drawing them again
                ' would cover slots that were meant to lie above.
                Case "06", "07"
                    ' 枠は描画済み

                Case Else
                    framePen = New Pen(Box1Layout.Pencolor, Box1Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)

                    framePen = New Pen(Box2Layout.Pencolor, Box2Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)

                    framePen = New Pen(Box3Layout.Pencolor, Box3Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)

                    framePen = New Pen(Box4Layout.Pencolor, Box4Layout.PenWidth)
                    framePen.Alignment = PenAlignment.Inset
                    g.DrawRectangle(framePen, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
            End Select

            ' =============
            ' 文字列の挿入
            ' =============

            Call DrawOverlays(Box1Layout, g)
            Call DrawOverlays(Box2Layout, g)
            ' Slot 3's overlays in "07" and slot 4's in "06" were already drawn under a later
            ' slot, so they are skipped here to keep that order.
            If AppState.CurrentFrameTag <> "07" Then
                Call DrawOverlays(Box3Layout, g)
            End If
            If AppState.CurrentFrameTag <> "06" Then
                Call DrawOverlays(Box4Layout, g)
            End If

            ' フォームに文字列を描画する．
            Call DrawAnnotations(Box1Layout, g)
            ' Annotations come after every picture, frame and overlay, so they stay on top for all
            ' four frames.
            Call DrawAnnotations(Box2Layout, g)
            Call DrawAnnotations(Box3Layout, g)
            Call DrawAnnotations(Box4Layout, g)

            ' SAMPLEの文字を挿入
            If Not alreadyLi And Not FreeuseOK Then
                ' When both alreadyLi and FreeuseOK are False, a mostly opaque white "SAMPLE" is
                ' written across the picture. The 45 degree turn applies to everything drawn with
                ' g after it.
                Dim sampleText As String
                Dim sampleBmp As Bitmap
                Dim sampleFont As Font
                Dim sampleBrush As SolidBrush

                sampleText = "SAMPLE"
                sampleBmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
                g.RotateTransform(45)
                sampleFont = New Font("Arial", 60)
                sampleBrush = New SolidBrush(Color.FromArgb(220, Color.White))
                g.DrawString(sampleText, sampleFont, sampleBrush, 250, -50)
            End If

            ' Drawing is finished here. Each error exit below disposes only the bitmap.
            g.Dispose()

            Try
                Dim imagePath As String

                ' The root folder must exist already. Only the subfolder below it is created when
                ' missing.
                imagePath = TextBox_rootpath.Text


                '保存先が指定されていない場合の処理
                If imagePath = "" Then

                    MessageBox.Show("保存先のパスが指定されていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    imageFile.Dispose()
                    Exit Sub
                End If


                'ファイル名に使用できない文字がないかチェック
                Dim chars() As Char = Path.GetInvalidPathChars()
                ' GetInvalidPathChars covers path characters only, so the folder text is checked
                ' with the same set.
                If imagePath.IndexOfAny(chars) >= 0 Then
                    MessageBox.Show("ルートフォルダ名に使用できない文字が使われています。修正して下さい", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    imageFile.Dispose()
                    Exit Sub
                End If

                '対象folderがあるか?
                If Not System.IO.Directory.Exists(imagePath) Then
                    ' A missing root folder stops the save, and nothing is created.
                    MessageBox.Show("保存先のパスが存在しません。正しいパスを指定して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    imageFile.Dispose()
                    Exit Sub
                End If


                Dim Folder_CN As String
                Folder_CN = TextBox_foldername.Text

                'ファイル名に使用できない文字がないかチェック
                If Folder_CN.IndexOfAny(chars) >= 0 Then
                    ' An empty folder name passes this check and means saving straight into the
                    ' root.
                    MessageBox.Show("出品フォルダ名に使用できない文字が使われています。修正して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    imageFile.Dispose()
                    Exit Sub
                End If

                ' それぞれの画像に対して保存する先のパスを示しておく
                Dim fileName As String
                ' The selected thumbnail's Tag becomes part of the file name, so each thumbnail
                ' slot gets its own file.
                fileName = AppState.SelectedPictureBox.Tag


                ' フォルダ名が空白ならrootを，フォルダ名があればそれを作成して追加する
                If Folder_CN = "" Then
                    ' OutputFolder records where the file went, the root itself when no subfolder
                    ' is given.
                    AppState.OutputFolder = imagePath

                    imagePath = imagePath & "\" & My.Settings.defaultFilename & fileName & ".jpg"

                Else

                    ' 同名フォルダがあるか確認
                    If Not Directory.Exists(imagePath & "\" & Folder_CN) Then
                        'フォルダを作成する
                        System.IO.Directory.CreateDirectory(imagePath & "\" & Folder_CN)

                    End If

                    AppState.OutputFolder = imagePath & "\" & Folder_CN

                    ' With a subfolder the path becomes root\folder\ plus defaultFilename, the Tag
                    ' and ".jpg".
                    imagePath = imagePath & "\" & Folder_CN & "\" & My.Settings.defaultFilename & fileName & ".jpg"

                End If


                ' 上書きの警告を表示するかどうかの指定がある
                If System.IO.File.Exists(imagePath) Then

                    ' An existing file is overwritten silently unless OverrideWarning is on. The
                    ' dialog defaults to No, and No leaves the file unchanged.
                    If My.Settings.OverrideWarning = True Then

                        Dim resp As DialogResult
                        resp = MessageBox.Show("ファイルを上書きしますか？", "質問", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                        If resp = Windows.Forms.DialogResult.No Then
                            imageFile.Dispose()
                            Exit Sub
                        End If

                    End If
                End If

                ' Any failure in saving or in the steps above lands in the Catch below, which
                ' disposes the bitmap.
                imageFile.Save(IO.Path.GetFullPath(imagePath), ImageFormat.Jpeg)

                ' The thumbnail is loaded from the saved file path before the in-memory bitmap is
                ' freed.
                Call LoadThumbnail(imagePath, AppState.SelectedPictureBox)
                imageFile.Dispose()

                ' 現状の初期化
                Call SetPanelColor(AppState.SelectedPictureBox.Tag, Color.LightGray)

                ' 選択中の画像を次の状態にする
                Dim nextImage As PictureBox
                ' The finished thumbnail's panel turns light gray, and the next one turns lime and
                ' becomes the save target.
                nextImage = Me.GetNextViewPictureBox(AppState.SelectedPictureBox.Tag)
                AppState.SelectedPictureBox = nextImage

                Dim pb_tag_id As String
                pb_tag_id = nextImage.Tag

                Call SetPanelColor(pb_tag_id, Color.Lime)

            Catch ex As Exception
                ' エラー時はメモリを空にして終了する
                MessageBox.Show("画像の保存に失敗しました。格納先の指定が正しいか，格納先に充分なスペースがあるか確認して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Only the message goes to the application log, wrapped in a new exception.
                My.Application.Log.WriteException(New Exception(ex.Message))
                imageFile.Dispose()

            End Try

        End Sub

    End Class
End Namespace
