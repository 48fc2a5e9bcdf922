Imports System.IO

Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Runs the whole startup in one Try, so if any step throws, the remaining steps are skipped
    ''' and the exception text is shown and logged with error code 82.
    ''' </summary>
    Public Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim sss As String
        Dim ii As Integer
        Dim i2 As Integer
        Dim LOGc As String
        Dim LOGdetail As String

        Try
            Label_Ver.Text = "V01-L01"

            '-----------------------------------------------
            '   LOG 初期設定
            '-----------------------------------------------
            LOGc = "Application Start" : LOGdetail = "" : Call LicenseCheck.WriteLog(LOGc, LOGdetail)

            Call LicenseCheck.CheckLogFileSize()

            ' Records the full path of the log file written by My.Application.Log's default file
            ' writer.
            g_Logfile = My.Application.Log.DefaultFileLogWriter.FullLogFileName

            ' The work area origin and the event coordinates below both start at PictureBox1's
            ' top-left corner within the form.
            WorkAreaX = PictureBox1.Location.X   '20140521
            WorkAreaY = PictureBox1.Location.Y   '20140521

            OuterWidth = 600
            OuterHeight = 600

            '20170210
            TextBox_OUterHeight.Text = OuterHeight.ToString
            TextBox_OuterWidth.Text = OuterWidth.ToString


            gixevent = PictureBox1.Location.X     '20140521
            giyevent = PictureBox1.Location.Y     '20140521
            'ver2.0　変数作成

            Box1Layout.ViewBox = PictureBox1
            Box2Layout.ViewBox = PictureBox2
            Box3Layout.ViewBox = PictureBox3
            Box4Layout.ViewBox = PictureBox4
            ' Slots holds the four layouts in box order, so indexes 0 to 3 match boxes 1 to 4;
            ' InitializeSettings later picks a slot by a 1-based frame number taken from the
            ' settings.
            Slots(0) = Box1Layout
            Slots(1) = Box2Layout
            Slots(2) = Box3Layout
            Slots(3) = Box4Layout

            ' Tag "01", the view boxes and the filled slots are all in place before the layout
            ' preset for Button1 is applied just below.
            AppState.CurrentFrameTag = "01"

            'Frame_Pictbox Position
            Call ApplyLayoutPreset(Button1)

            'ver2.0　初期値設定
            AppState.crr = Box1Layout
            AppState.chr = BaseSlot


            ' Images load from the executable's folder, so starting the tool from another
            ' directory finds them too.
            sCurrentDirectory = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)

            ' BaseDirectory usually ends with a separator, and trimming it above keeps this join
            ' from producing a doubled backslash. Button, line and character images are all read
            ' from this folder.
            s_Imagedir = sCurrentDirectory & "\image"


            ' Each of the nine buttons gets its image from a fixed file name; the first uses
            ' img01s.jpg rather than img01.jpg.
            Call ApplyImageFromFile(Button1, s_Imagedir & "\img01s.jpg")

            Call ApplyImageFromFile(Button2, s_Imagedir & "\img02.jpg")

            Call ApplyImageFromFile(Button3, s_Imagedir & "\img03.jpg")

            Call ApplyImageFromFile(Button4, s_Imagedir & "\img04.jpg")

            Call ApplyImageFromFile(Button5, s_Imagedir & "\img05.jpg")

            Call ApplyImageFromFile(Button6, s_Imagedir & "\img06.jpg")

            Call ApplyImageFromFile(Button7, s_Imagedir & "\img07.jpg")

            Call ApplyImageFromFile(Button8, s_Imagedir & "\img08.jpg")

            Call ApplyImageFromFile(Button9, s_Imagedir & "\img09.jpg")

            Call UpdateImageLabels()

            ' Each step setting is stored as a string: text that parses as an integer becomes the
            ' step, otherwise the text box and the setting are reset to "5". For example "7" gives
            ' dScale 7, while "abc" or "" gives 5. dScale drives left/right moves and dScale2
            ' up/down moves.
            SetupForm.TextBox_LRrate.Text = My.Settings.LRscale
            sss = My.Settings.LRscale
            If Int32.TryParse(sss, ii) = False Then
                SetupForm.TextBox_LRrate.Text = "5"
                My.Settings.LRscale = "5"
                dScale = 5.0
            Else
                dScale = ii
            End If
            SetupForm.TextBox_UpDownrate.Text = My.Settings.UpDownscale
            sss = My.Settings.UpDownscale
            If Int32.TryParse(sss, ii) = False Then
                SetupForm.TextBox_UpDownrate.Text = "5"
                My.Settings.UpDownscale = "5"
                dScale2 = 5.0
            Else
                dScale2 = ii
            End If
            ' dScale3 follows the same parse-or-5 rule for the wheelscale setting.
            SetupForm.TextBox_wheel.Text = My.Settings.wheelscale
            sss = My.Settings.wheelscale
            If Int32.TryParse(sss, ii) = False Then
                SetupForm.TextBox_wheel.Text = "5"
                My.Settings.wheelscale = "5"
                dScale3 = 5.0
            Else
                dScale3 = ii
            End If
            whatPicSize = My.Settings.originalPicRatio

            AppState.LineType = My.Settings.LineType
            AppState.LineWidth = My.Settings.LineWidth
            AppState.LineColor = My.Settings.Linecolor
            AppState.ArrowSize = My.Settings.ArrowSize

            ' Ellipses start with the line colour and line width; no separate ellipse settings are
            ' read.
            AppState.EllipseColor = My.Settings.Linecolor
            AppState.EllipseWidth = My.Settings.LineWidth

            ' With KeyPreview off the form does not see keys first, so arrow keys go straight to
            ' the picture boxes' PreviewKeyDown handler.
            KeyPreview = False

            ' An empty ContextMenu replaces the default text box menu, so right-clicking these
            ' boxes shows no cut, copy or paste items.
            TextBox_degree.ContextMenu = New ContextMenu
            TextBox_rootpath.ContextMenu = New ContextMenu
            TextBox_foldername.ContextMenu = New ContextMenu

            ' Settings F1 to F4 map to boxes 1 to 4: the background colour goes on the box, the
            ' pen width and colour on its layout.
            PictureBox1.BackColor = My.Settings.F1backcolor
            PictureBox2.BackColor = My.Settings.F2backcolor
            PictureBox3.BackColor = My.Settings.F3backcolor
            PictureBox4.BackColor = My.Settings.F4backcolor
            Box1Layout.PenWidth = My.Settings.F1width
            Box2Layout.PenWidth = My.Settings.F2width
            Box3Layout.PenWidth = My.Settings.F3width
            Box4Layout.PenWidth = My.Settings.F4width
            Box1Layout.Pencolor = My.Settings.F1color
            Box2Layout.Pencolor = My.Settings.F2color
            Box3Layout.Pencolor = My.Settings.F3color
            Box4Layout.Pencolor = My.Settings.F4color

            ' A PictureBox raises drag and drop events only once AllowDrop is true.
            PictureBox1.AllowDrop = True
            PictureBox2.AllowDrop = True
            PictureBox3.AllowDrop = True
            PictureBox4.AllowDrop = True

            ' The first view starts as the selected one, marked by its lime panel.
            AppState.SelectedPictureBox = PictureBox_view1
            Panel_view1.BackColor = Color.Lime

            ' Giving PictureBox1 focus lets arrow keys act on it without a first click.
            Me.ActiveControl = PictureBox1

            bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            g = Graphics.FromImage(bmp)
            g.Dispose()
            bmp.Dispose()

            ' WorkingSet is in bytes and is divided twice by 1024 to give megabytes, so 52,428,800
            ' bytes shows as "50MB".
            i2 = CInt(My.Application.Info.WorkingSet / 1024 / 1024)
            TextBox_wssize.Text = i2.ToString & "MB"

            ' From here on Timer1 fires every 300 ms.
            Timer1.Interval = 300
            Timer1.Enabled = True


        Catch ex As Exception

            MsgBox("予期せぬエラーが発生しました。Error code =82" & vbNewLine & ex.ToString)
            LOGc = "Error code =82 " : Call LicenseCheck.WriteLog(LOGc, ex.ToString)

        End Try

    End Sub

    Private Sub InitializeSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ss, sf As String
        Dim strFolder, strDoc As String
        Dim chInvalidChar() As Char

        Try
            ' A valid license sets alreadyLi; otherwise a passing trial check sets FreeuseOK,
            ' which is never cleared here. The product label further down reads these two flags in
            ' that order.
            If LicenseCheck.IsLicenseValid() Then
                alreadyLi = True
            Else
                alreadyLi = False
                If LicenseCheck.RunTrialCheck() Then
                    FreeuseOK = True
                End If
            End If

            Call LicenseCheck.CheckLastAccess()
            TextBox_rootpath.Text = My.Settings.Rootpath
            ss = My.Settings.Rootpath

            ' An empty root path falls back to the user's Documents folder, and that choice is
            ' saved back to the settings.
            If ss = "" Then
                ss = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                TextBox_rootpath.Text = ss
                My.Settings.Rootpath = ss
            End If

            TextBox_foldername.Text = My.Settings.Foldername
            ' The preview file name is built only when the root exists. A folder name with invalid
            ' characters raises a warning but is still used. Root "D:\Out", folder "A" and default
            ' name "img" give "D:\Out\A\img01.jpg".
            If System.IO.Directory.Exists(ss) Then
                sf = TextBox_foldername.Text
                If sf <> "" Then
                    ss = ss & "\" & sf
                    chInvalidChar = System.IO.Path.GetInvalidFileNameChars()
                    If -1 <> (sf.IndexOfAny(chInvalidChar)) Then
                        MessageBox.Show("出品フォルダ名に使用できない文字が使われています。正しいフォルダを指定して下さい。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ss = ss & "\" & My.Settings.defaultFilename & "01.jpg"
                Label_filename.Text = ss
            Else
                MessageBox.Show("画像の格納フォルダが存在しません。正しいフォルダを指定して下さい。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            '出力ファイルのパス
            strFolder = TextBox_foldername.Text
            ' The output folder comes from the text boxes whether or not the root exists: the root
            ' alone when the folder name is empty, otherwise the root and the folder joined by a
            ' backslash.
            strDoc = TextBox_rootpath.Text
            If strFolder = "" Then
                AppState.OutputFolder = strDoc
            Else
                AppState.OutputFolder = strDoc & "\" & strFolder
            End If

            If My.Settings.CopyrightOn Then
                Try
                    Dim i As Integer
                    i = My.Settings.CopyrightFrameNo
                    Dim copyrightSlot = Slots(i - 1)
                    copyrightSlot.sigison = True
                    copyrightSlot.sigFromBottom = My.Settings.CopyrightBottomOffset
                    copyrightSlot.sigFromLeft = My.Settings.CopyrightLeftOffset

                Catch ex As Exception
                    MessageBox.Show("CopyRight表示設定に誤りがあります。修正しておいて下さい", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    My.Application.Log.WriteException(New Exception(ex.Message))
                End Try
            End If

            ' The signature text, font and signature1A setting go to box 1's layout only.
            Box1Layout.Text = My.Settings.signature1Text
            Box1Layout.sigfont = My.Settings.signature1Font
            Box1Layout.sigA = My.Settings.signature1A

            ' The label starts as unlicensed and is overwritten for the licensed or trial state.
            Label_ProVer.Text = "未ライセンス"
            If alreadyLi Then
                Label_ProVer.Text = "ライセンス版"
            Else
                If FreeuseOK Then
                    Label_ProVer.Text = "   試用版"
                End If
            End If
            ' Pictures load only after the output folder and the per-layout settings are in place.
            Call LoadPictures()

            ss = "Application Intialize completed." : sf = ""
            Call LicenseCheck.WriteLog(ss, sf)

        Catch ex As Exception

            MsgBox("予期せぬエラーが発生しました。Error code =83" & vbNewLine & ex.ToString)
            sf = "Error code =83 " : ss = ex.ToString
            Call LicenseCheck.WriteLog(sf, ss)

        End Try


    End Sub

    Private Sub UpdateCursorCoordinates(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseHover, PictureBox3.MouseHover, PictureBox4.MouseHover, PictureBox1.MouseHover
        Dim WinPos As New Point(sender.Cursor.HotSpot.X, sender.Cursor.HotSpot.Y)
        Dim PosX, PosY As Integer
        Dim Framenum As HitRegion = ScreenLayout.FindTarget(WinPos, AppState.CurrentFrameTag)

        PosX = sender.Cursor.Position.X
        PosY = sender.Cursor.Position.Y
    End Sub

    ''' <summary>
    ''' Runs for whichever picture box has focus, but moves the layout held in AppState.crr, which
    ''' the click handlers set, and then repaints the sender.
    ''' </summary>
    Private Sub HandlePreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _
                            PictureBox2.PreviewKeyDown, PictureBox3.PreviewKeyDown, PictureBox4.PreviewKeyDown, PictureBox1.PreviewKeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Left
                ' IsInputKey makes the arrow key reach the box as input instead of moving focus to
                ' another control. Left adds dScale to top_x and Right subtracts it.
                e.IsInputKey = True
                dX = dScale
            Case System.Windows.Forms.Keys.Right
                e.IsInputKey = True
                dX = dScale * (-1.0F)
            Case System.Windows.Forms.Keys.Up
                e.IsInputKey = True
                ' Ctrl+Up and Ctrl+Down zoom by -80 and 80 instead of moving. dY is set to 0 so
                ' the vertical block below adds nothing but still applies its clamp.
                If (e.Modifiers And Keys.Control) = Keys.Control Then
                    Call ZoomImage(-80)
                    dY = 0
                Else
                    dY = dScale2
                End If
            Case System.Windows.Forms.Keys.Down
                e.IsInputKey = True
                If (e.Modifiers And Keys.Control) = Keys.Control Then
                    Call ZoomImage(80)
                    dY = 0
                Else
                    dY = dScale2 * (-1.0F)
                End If
            ' Escape always leaves line mode and text mode and reloads their button icons from the
            ' image folder. Each editing form that is open is closed and the first click flag of
            ' all four layouts is cleared; ellipse mode is cleared only when LineEditDialog is
            ' open.
            Case Keys.Escape
                AppState.LineMode = False
                AppState.LineDrawing = False
                Button_MakeLine.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\line.bmp"))

                'フォーム表示の場合
                If LineStyleForm.Visible = True Then         '線加工用
                    LineStyleForm.Close()
                    AppState.LineDrawing = False : AppState.LineMode = False

                    Box1Layout.a_lineClickOn(0) = False
                    Box2Layout.a_lineClickOn(0) = False
                    Box3Layout.a_lineClickOn(0) = False
                    Box4Layout.a_lineClickOn(0) = False
                End If

                CharacterAShown = False
                Button_A.Image = System.Drawing.Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\character.bmp"))

                'フォーム表示の場合
                If CharacterEditForm.Visible = True Then         '文字加工用フォーム
                    CharacterEditForm.Close()
                    CharacterAShown = False
                    Box1Layout.a_txtClickOn(0) = False
                    Box2Layout.a_txtClickOn(0) = False
                    Box3Layout.a_txtClickOn(0) = False
                    Box4Layout.a_txtClickOn(0) = False
                End If

                If LineEditDialog.Visible = True Then
                    LineEditDialog.Close()

                    AppState.EllipseMode = False
                    AppState.EllipseDrawing = False
                    Box1Layout.a_trimClickOn(0) = False
                    Box2Layout.a_trimClickOn(0) = False
                    Box3Layout.a_trimClickOn(0) = False
                    Box4Layout.a_trimClickOn(0) = False
                End If
        End Select

        '***************************************************************************************************************************************20141223
        If e.KeyCode = Keys.Left = True Or e.KeyCode = Keys.Right = True Then
            ' dX keeps its last value between key presses, but this block runs only for Left or
            ' Right, which have just set it. The clamp keeps top_x between 0 and pb_width -
            ' bottom_x. With pb_width 110, bottom_x 100, top_x 8 and dScale 5, Left gives 13,
            ' which is then pulled back to 10.
            AppState.crr.top_x += dX
            If AppState.crr.top_x < 0 Then
                AppState.crr.top_x = 0
            End If
            If AppState.crr.top_x + AppState.crr.bottom_x > AppState.crr.pb_width Then
                AppState.crr.top_x = AppState.crr.pb_width - AppState.crr.bottom_x
            End If
        End If
        '***************************************************************************************************************************************20141223
        If e.KeyCode = Keys.Up = True Or e.KeyCode = Keys.Down = True Then
            ' Up adds dScale2 to top_y and Down subtracts it.
            AppState.crr.top_y += dY
            If AppState.crr.top_y < 0 Then
                AppState.crr.top_y = 0
            End If
            ' Same clamp vertically: the offset stays within 0 to pb_height - bottom_y.
            If AppState.crr.top_y + AppState.crr.bottom_y > AppState.crr.pb_height Then
                AppState.crr.top_y = AppState.crr.pb_height - AppState.crr.bottom_y
            End If
        End If

        '***************************************************************************************************************************************20141223

        sender.Invalidate()

    End Sub

    ''' <summary>
    ''' bMenueClickOn acts as a one-shot flag: when it is set, the click only clears it and skips
    ''' the focus call; otherwise the box takes focus so arrow keys reach it. The clicked box gets a
    ''' 3D border and the other three get none.
    ''' </summary>
    Private Sub SelectPicture1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If bMenueClickOn = False Then
            PictureBox1.Focus()
        Else
            bMenueClickOn = False
        End If
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.None
        PictureBox3.BorderStyle = BorderStyle.None
        PictureBox4.BorderStyle = BorderStyle.None
        ' The current frame is tested before AppState.crr is reassigned. Clicking the already-selected
        ' frame leaves the track bars as they are. Switching restores that box's saved brightness
        ' and contrast. A saved value outside the track bar's range throws.
        If AppState.crr.afx_Catename = "ID1" Then
        Else
            TrackBar_brightness.Value = Box1Layout.a_brtns_BackUp
            TrackBar_contrast.Value = Box1Layout.a_cntrst_BackUp
        End If
        ' AppState.crr is set last so the test above still sees the previous frame.
        AppState.crr = Box1Layout
    End Sub
    ''' <summary>
    ''' Same selection steps as SelectPicture1, keyed on "ID2" and Box2Layout.
    ''' </summary>
    Private Sub SelectPicture2(sender As Object, e As EventArgs) Handles PictureBox2.Click
        If bMenueClickOn = False Then
            PictureBox2.Focus()
        Else
            bMenueClickOn = False
        End If
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox1.BorderStyle = BorderStyle.None
        PictureBox3.BorderStyle = BorderStyle.None
        PictureBox4.BorderStyle = BorderStyle.None
        If AppState.crr.afx_Catename = "ID2" Then
        Else
            TrackBar_brightness.Value = Box2Layout.a_brtns_BackUp
            TrackBar_contrast.Value = Box2Layout.a_cntrst_BackUp
        End If
        AppState.crr = Box2Layout
    End Sub
    ''' <summary>
    ''' Same selection steps, keyed on "ID3" and Box3Layout.
    ''' </summary>
    Private Sub SelectPicture3(sender As Object, e As EventArgs) Handles PictureBox3.Click
        If bMenueClickOn = False Then
            PictureBox3.Focus()
        Else
            bMenueClickOn = False
        End If
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox1.BorderStyle = BorderStyle.None
        PictureBox2.BorderStyle = BorderStyle.None
        PictureBox4.BorderStyle = BorderStyle.None
        If AppState.crr.afx_Catename = "ID3" Then
        Else
            TrackBar_brightness.Value = Box3Layout.a_brtns_BackUp
            TrackBar_contrast.Value = Box3Layout.a_cntrst_BackUp
        End If
        AppState.crr = Box3Layout
    End Sub
    ''' <summary>
    ''' Same selection steps, keyed on "ID4" and Box4Layout.
    ''' </summary>
    Private Sub SelectPicture4(sender As Object, e As EventArgs) Handles PictureBox4.Click
        If bMenueClickOn = False Then
            PictureBox4.Focus()
        Else
            bMenueClickOn = False
        End If
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        PictureBox1.BorderStyle = BorderStyle.None
        PictureBox2.BorderStyle = BorderStyle.None
        PictureBox3.BorderStyle = BorderStyle.None
        If AppState.crr.afx_Catename = "ID4" Then
        Else
            TrackBar_brightness.Value = Box4Layout.a_brtns_BackUp
            TrackBar_contrast.Value = Box4Layout.a_cntrst_BackUp
        End If
        AppState.crr = Box4Layout
    End Sub

End Class
End Namespace
