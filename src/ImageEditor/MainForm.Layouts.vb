' Switches the image editor among nine numbered frame layouts, each splitting a 600 by 600 area
' into up to four picture boxes. ApplyLayoutPreset reads the layout code from the clicked button's
' tag and asks before discarding current work. It then swaps the button highlight, releases every
' box's image and canvas and rebuilds the boxes' geometry and the divider hit regions for the new
' layout. AppState.CurrentFrameTag holds the active code; it must still hold the old code while
' the previous layout is torn down. ApplyImageFromFile is a separate helper that shows a file as a
' control's background.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Works late bound on any object with BackgroundImage, Width and Height; the target is resized
    ''' to the image's pixel size.
    ''' </summary>
    Public Sub ApplyImageFromFile(ByRef target As Object, ByVal imagePath As String)
        Dim img As Image = Image.FromFile(IO.Path.GetFullPath(imagePath))
        target.BackgroundImage = img
        target.Width = img.Width
        target.Height = img.Height
    End Sub
    ''' <summary>
    ''' Expects sender to be one of the layout buttons, whose Tag is a two-digit code from "01" to
    ''' "09".
    ''' </summary>
    Public Sub ApplyLayoutPreset(sender As Object)
        '編集タグの処理
        Dim tag As String
        tag = sender.tag
        ' Clicking the active layout again returns at once, so the current edit is not reset.
        If AppState.CurrentFrameTag = tag Then
            '同じ枠タグであれば何もしない
            Exit Sub
        End If

        ' An empty CurrentFrameTag means no layout is active yet, so nothing would be lost and no
        ' confirmation is shown.
        If AppState.CurrentFrameTag <> "" And My.Settings.FramechangeWarning Then
            ' The default button is No, so pressing Enter keeps the current edit.
            Dim result As DialogResult = MessageBox.Show("現在、編集している画面はリセットされますが、いいですか？",
                                                         "注意",
                                                         MessageBoxButtons.YesNo,
                                                         MessageBoxIcon.Exclamation,
                                                         MessageBoxDefaultButton.Button2)

            '何がクリックされたか調べる
            If result = DialogResult.No Then
                '「いいえ」が選択された時
                Exit Sub
            End If
        End If
        ' Takes both the outgoing and incoming codes, so it runs before CurrentFrameTag is
        ' overwritten.
        HideLinesAndEllipses(AppState.CurrentFrameTag, tag)

        Dim rb As Button
        ' The previous layout's button is restored to img<tag>.jpg, and the sender gets the
        ' selected variant img<tag>s.jpg from s_Imagedir.
        rb = ScreenLayout.GetButtonByCode(AppState.CurrentFrameTag)
        '前の選択があればはずす
        rb.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir + "\img" + rb.Tag + ".jpg"))

        '今回の選択を行う
        sender.image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir + "\img" + sender.tag + "s.jpg"))

        ' Both sliders go back to 5, so a new layout starts with no brightness or contrast change
        ' carried over.
        TrackBar_brightness.Value = 5
        TrackBar_contrast.Value = 5

        ' Each box's image and its layout canvas are released together, but only when the box
        ' holds an image.
        If Not IsNothing(PictureBox1.Image) Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
            Box1Layout.Canvas.Dispose()
        End If

        If Not IsNothing(PictureBox2.Image) Then
            PictureBox2.Image.Dispose()
            PictureBox2.Image = Nothing
            Box2Layout.Canvas.Dispose()
        End If
        If Not IsNothing(PictureBox3.Image) Then
            PictureBox3.Image.Dispose()
            PictureBox3.Image = Nothing
            Box3Layout.Canvas.Dispose()
        End If
        If Not IsNothing(PictureBox4.Image) Then
            PictureBox4.Image.Dispose()
            PictureBox4.Image = Nothing
            Box4Layout.Canvas.Dispose()
        End If

        ' Loaded flags are cleared for all four boxes whatever the new layout uses.
        ClearSlotFlags(Box1Layout)
        ClearSlotFlags(Box2Layout)
        ClearSlotFlags(Box3Layout)
        ClearSlotFlags(Box4Layout)

        Box1Layout.IsLoaded = False

        Box2Layout.IsLoaded = False

        Box3Layout.IsLoaded = False
        Box4Layout.IsLoaded = False

        ' Each array holds {x, y, width, height} for one box: l for PictureBox1, t for 2, w for 3,
        ' h for 4. Dim fills them with zeros, so a box a case leaves unset gets width 0 and is
        ' hidden below.
        Dim l(3) As Integer
        Dim t(3) As Integer
        Dim w(3) As Integer
        Dim h(3) As Integer

        ' The outer frame regions cover the full 600 square, a 30-pixel corner grip at the bottom
        ' right and 30-pixel strips on the right and bottom edges. The number given to each
        ' HitRegion is unique across this method (1 to 22).
        ArrowRegion = New HitRegion(0, 0, 600, 600, 1, "Arrow")
        CornerGrip = New HitRegion(570, 570, 30, 30, 2, "SizeNWSE")
        EastZone = New HitRegion(570, 0, 30, 570, 3, "SizeWE")
        BottomEdgeRegion = New HitRegion(0, 570, 570, 30, 4, "SizeNS")

        OuterHeight = 600
        OuterWidth = 600
        TextBox_OUterHeight.Text = OuterHeight
        TextBox_OuterWidth.Text = OuterWidth

        ' Each divider region is 20 pixels wide and centred on a shared edge. For "02", boxes meet
        ' at x 300, so the region spans x 290 to 310.
        Select Case tag
            Case "01"
                l = {0, 0, 600, 600}
                t = {0, 0, 0, 0}
                w = {0, 0, 0, 0}
                h = {0, 0, 0, 0}
            Case "02"
                l = {0, 0, 300, 600}
                t = {300, 0, 300, 600}
                w = {0, 0, 0, 0}
                h = {0, 0, 0, 0}
                AppState.Shape02 = New HitRegion(290, 0, 20, 600, 5, "SizeWE")
            Case "03"
                l = {0, 0, 600, 300}
                t = {0, 300, 600, 300}
                w = {0, 0, 0, 0}
                h = {0, 0, 0, 0}
                AppState.Shape03 = New HitRegion(0, 290, 600, 20, 6, "SizeNS")
            ' h is not assigned here or in "05", so PictureBox4 stays 0 by 0 and these layouts
            ' show three boxes.
            Case "04"
                l = {0, 0, 600, 300}
                t = {0, 300, 300, 300}
                w = {300, 300, 300, 300}
                AppState.Shape04 = New HitRegion(0, 290, 600, 20, 7, "SizeNS")
                AppState.Shape05 = New HitRegion(290, 300, 20, 300, 8, "SizeWE")
            Case "05"
                l = {0, 0, 300, 300}
                t = {300, 0, 300, 300}
                w = {0, 300, 600, 300}
                AppState.Shape06 = New HitRegion(0, 290, 600, 20, 9, "SizeNS")
                AppState.Shape07 = New HitRegion(290, 0, 20, 300, 10, "SizeWE")
            ' Box 1 is 350 square at the origin and box 4 is 350 square at (250, 250). Boxes 2 and
            ' 3 are 250 square in the remaining corners.
            Case "06"
                l = {0, 0, 350, 350}
                t = {350, 0, 250, 250}
                w = {0, 350, 250, 250}
                h = {250, 250, 350, 350}
                AppState.Shape08 = New HitRegion(330, 330, 20, 20, 11, "SizeNWSE")
                AppState.Shape10 = New HitRegion(240, 350, 20, 250, 13, "SizeWE")
                AppState.Shape09 = New HitRegion(350, 240, 250, 20, 12, "SizeNS")
            Case "07"
                t = {250, 0, 350, 350}
                w = {0, 250, 350, 350}
                h = {350, 350, 250, 250}
                l = {0, 0, 250, 250}
                AppState.Shape11 = New HitRegion(250, 330, 20, 20, 14, "SizeNESW") 'こっちは逆斜めに
                AppState.Shape12 = New HitRegion(0, 240, 250, 20, 15, "SizeNS")
                AppState.Shape13 = New HitRegion(340, 350, 20, 250, 16, "SizeWE")
            Case "08"
                l = {0, 0, 350, 300}
                t = {350, 0, 250, 300}
                w = {0, 300, 250, 300}
                h = {250, 300, 350, 300}
                AppState.Shape14 = New HitRegion(340, 0, 20, 300, 17, "SizeWE")
                AppState.Shape15 = New HitRegion(240, 300, 20, 300, 18, "SizeWE")
                AppState.Shape16 = New HitRegion(0, 290, 600, 20, 19, "SizeNS")
            Case "09"
                l = {0, 0, 300, 250}
                t = {300, 0, 300, 350}
                w = {0, 250, 300, 350}
                h = {300, 350, 300, 250}
                AppState.Shape17 = New HitRegion(290, 0, 20, 600, 20, "SizeWE")
                AppState.Shape18 = New HitRegion(0, 240, 300, 20, 21, "SizeNS")
                AppState.Shape19 = New HitRegion(300, 340, 300, 20, 22, "SizeNS")
        End Select
        ' gixevent and giyevent offset every box, so layout coordinates stay relative to the
        ' 600-pixel frame.
        PictureBox1.Location = New Point(gixevent + l(0), giyevent + l(1))
        PictureBox1.Width = l(2)
        PictureBox1.Height = l(3)
        ' PictureBox1 is always shown, because every layout gives it a size.
        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        PictureBox2.Location = New Point(gixevent + t(0), giyevent + t(1))
        PictureBox2.Width = t(2)
        PictureBox2.Height = t(3)
        ' A frame the layout gives no size is hidden (Mono shows it again at its last size once
        ' its border changes).
        PictureBox2.Visible = t(2) > 0
        PictureBox3.Location = New Point(gixevent + w(0), giyevent + w(1))
        PictureBox3.Width = w(2)
        PictureBox3.Height = w(3)
        PictureBox3.Visible = w(2) > 0
        PictureBox4.Location = New Point(gixevent + h(0), giyevent + h(1))
        PictureBox4.Width = h(2)
        PictureBox4.Height = h(3)
        PictureBox4.Visible = h(2) > 0
        ' Set only after the old tag has served HideLinesAndEllipses and the button reset.
        AppState.CurrentFrameTag = tag
        ' This pass runs after the new geometry is applied and disposes any canvas still flagged,
        ' clearing the flag so it is not disposed again.
        If Box1Layout.HasCanvas Then
            Box1Layout.Canvas.Dispose()
            Box1Layout.HasCanvas = False
        End If
        If Box2Layout.HasCanvas Then
            Box2Layout.Canvas.Dispose()
            Box2Layout.HasCanvas = False
        End If
        If Box3Layout.HasCanvas Then
            Box3Layout.Canvas.Dispose()
            Box3Layout.HasCanvas = False
        End If
        If Box4Layout.HasCanvas Then
            Box4Layout.Canvas.Dispose()
            Box4Layout.HasCanvas = False
        End If
    End Sub
End Class
End Namespace
