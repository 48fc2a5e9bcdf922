' Builds what the main form shows: a composite of up to four editing boxes, and a row of ten
' thumbnails loaded from a folder. RenderPixelColor and DrawPictureSlot both map a slot's source
' region in its image onto the screen rectangle of a picture box, shifted by gixevent and
' giyevent. The shared state is AppState, the Box1Layout to Box4Layout slots and the form's
' controls. When the folder text changes, ApplyFolderSelection updates the output folder and
' label, then calls LoadPictures. LoadPictures runs LoadThumbnail once per slot and then moves the
' selection highlight to the first thumbnail.
Option Explicit On

Imports System.IO

Namespace ImageEditor
Partial Public Class MainForm

    ''' <summary>
    ''' Composes the current layout into an off-screen bitmap and returns the colour at (x,
    ''' y), so the answer matches what the layout shows, borders included. x must be 0 to
    ''' OuterWidth-1 and y 0 to OuterHeight-1, or GetPixel throws.
    ''' </summary>
    Public Function RenderPixelColor(ByVal x As Integer, ByVal y As Integer) As Color

        ' The composite covers the whole outer layout. A picture box's position maps into it after
        ' gixevent and giyevent are subtracted.
        Dim imagebit As New Bitmap(Me.OuterWidth, Me.OuterHeight)
        Dim imagegrph As Graphics = Graphics.FromImage(imagebit)

        ' rect1 is the source region in a slot's image: top_x and top_y give its corner, and
        ' bottom_x and bottom_y are taken as its width and height. RectangleF takes a size, not a
        ' far corner, so top_x 10 with bottom_x 200 spans x 10 to 210. rect2 is the destination on
        ' the composite.
        Dim rect1, rect2 As New RectangleF

        Dim iscount As Integer
        Dim penobject As Pen

        ' DrawImage reads the source rectangle in this unit, so rect1 counts image pixels and not
        ' DPI-scaled units.
        Dim gunit As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Pixel
        ' A new Bitmap starts as transparent black. The white fill makes points outside every box
        ' report white.
        imagegrph.FillRectangle(Brushes.White, 0, 0, Me.OuterWidth, Me.OuterHeight)
        '描画矩形対象の画像を指定
        Select Case AppState.CurrentFrameTag
            Case "01"
                iscount = 1
                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                ' Example: with PictureBox1 at (120, 50), gixevent 100 and giyevent 20, the
                ' destination starts at (20, 30) and the source region is scaled to the box's
                ' width and height.
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)
            Case "02", "03"
                iscount = 2
                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box2Layout.top_x, Me.Box2Layout.top_y, Me.Box2Layout.bottom_x, Me.Box2Layout.bottom_y)
                rect2 = New RectangleF(PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                imagegrph.DrawImage(Me.Box2Layout.imgsrc, rect2, rect1, gunit)
            Case "04", "05"
                iscount = 3
                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box2Layout.top_x, Me.Box2Layout.top_y, Me.Box2Layout.bottom_x, Me.Box2Layout.bottom_y)
                rect2 = New RectangleF(PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                imagegrph.DrawImage(Me.Box2Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box3Layout.top_x, Me.Box3Layout.top_y, Me.Box3Layout.bottom_x, Me.Box3Layout.bottom_y)
                rect2 = New RectangleF(PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                imagegrph.DrawImage(Me.Box3Layout.imgsrc, rect2, rect1, gunit)
            ' Here each border is drawn right after its own image, so a later box hides both the
            ' image and the border of an earlier one. Box1 comes last and sits fully on top.
            ' DrawOverlays runs after box4 and before box1, so box1 can cover what it draws.
            Case "06"
                iscount = 4
                rect1 = New RectangleF(Me.Box2Layout.top_x, Me.Box2Layout.top_y, Me.Box2Layout.bottom_x, Me.Box2Layout.bottom_y)
                rect2 = New RectangleF(PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                imagegrph.DrawImage(Me.Box2Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box2Layout.Pencolor, Me.Box2Layout.PenWidth)
                ' Inset keeps the whole stroke inside the rectangle, so a wide pen stays within
                ' the box's own area and doesn't spill past its edges.
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                penobject.Dispose()

                rect1 = New RectangleF(Me.Box3Layout.top_x, Me.Box3Layout.top_y, Me.Box3Layout.bottom_x, Me.Box3Layout.bottom_y)
                rect2 = New RectangleF(PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                imagegrph.DrawImage(Me.Box3Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box3Layout.Pencolor, Me.Box3Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                penobject.Dispose()

                rect1 = New RectangleF(Me.Box4Layout.top_x, Me.Box4Layout.top_y, Me.Box4Layout.bottom_x, Me.Box4Layout.bottom_y)
                rect2 = New RectangleF(PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                imagegrph.DrawImage(Me.Box4Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box4Layout.Pencolor, Me.Box4Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                penobject.Dispose()

                Call Me.DrawOverlays(Me.Box4Layout, imagegrph)    'PictureBox4 の上にちゃんとかく

                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box1Layout.Pencolor, Me.Box1Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                penobject.Dispose()
            ' Same pattern as "06", in the order 1, 3, 4, 2. The overlays follow box3, and box2
            ' ends up on top.
            Case "07"
                iscount = 4
                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box1Layout.Pencolor, Me.Box1Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                penobject.Dispose()

                rect1 = New RectangleF(Me.Box3Layout.top_x, Me.Box3Layout.top_y, Me.Box3Layout.bottom_x, Me.Box3Layout.bottom_y)
                rect2 = New RectangleF(PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                imagegrph.DrawImage(Me.Box3Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box3Layout.Pencolor, Me.Box3Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                penobject.Dispose()

                Call Me.DrawOverlays(Me.Box3Layout, imagegrph)    'PictureBox3 の上にちゃんとかく

                rect1 = New RectangleF(Me.Box4Layout.top_x, Me.Box4Layout.top_y, Me.Box4Layout.bottom_x, Me.Box4Layout.bottom_y)
                rect2 = New RectangleF(PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                imagegrph.DrawImage(Me.Box4Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box4Layout.Pencolor, Me.Box4Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                penobject.Dispose()

                rect1 = New RectangleF(Me.Box2Layout.top_x, Me.Box2Layout.top_y, Me.Box2Layout.bottom_x, Me.Box2Layout.bottom_y)
                rect2 = New RectangleF(PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                imagegrph.DrawImage(Me.Box2Layout.imgsrc, rect2, rect1, gunit)
                penobject = New Pen(Me.Box2Layout.Pencolor, Me.Box2Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                penobject.Dispose()
            ' These tags draw all four images without borders. The borders come from the second
            ' Select, over every image.
            Case "08", "09"
                iscount = 4
                rect1 = New RectangleF(Me.Box1Layout.top_x, Me.Box1Layout.top_y, Me.Box1Layout.bottom_x, Me.Box1Layout.bottom_y)
                rect2 = New RectangleF(PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                imagegrph.DrawImage(Me.Box1Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box2Layout.top_x, Me.Box2Layout.top_y, Me.Box2Layout.bottom_x, Me.Box2Layout.bottom_y)
                rect2 = New RectangleF(PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                imagegrph.DrawImage(Me.Box2Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box3Layout.top_x, Me.Box3Layout.top_y, Me.Box3Layout.bottom_x, Me.Box3Layout.bottom_y)
                rect2 = New RectangleF(PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                imagegrph.DrawImage(Me.Box3Layout.imgsrc, rect2, rect1, gunit)

                rect1 = New RectangleF(Me.Box4Layout.top_x, Me.Box4Layout.top_y, Me.Box4Layout.bottom_x, Me.Box4Layout.bottom_y)
                rect2 = New RectangleF(PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                imagegrph.DrawImage(Me.Box4Layout.imgsrc, rect2, rect1, gunit)
        End Select

        ' "06" and "07" already drew their borders between images, and the empty Cases keep them
        ' from being drawn again on top. Every other tag gets all four borders, each in its slot's
        ' pen colour and width, even when fewer than four images were drawn.
        Select Case AppState.CurrentFrameTag
            Case "06"
            Case "07"
            Case Else
                penobject = New Pen(Me.Box1Layout.Pencolor, Me.Box1Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox1.Location.X - gixevent, PictureBox1.Location.Y - giyevent, PictureBox1.Width, PictureBox1.Height)
                penobject.Dispose()
                penobject = New Pen(Me.Box2Layout.Pencolor, Me.Box2Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox2.Location.X - gixevent, PictureBox2.Location.Y - giyevent, PictureBox2.Width, PictureBox2.Height)
                penobject.Dispose()
                penobject = New Pen(Me.Box3Layout.Pencolor, Me.Box3Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox3.Location.X - gixevent, PictureBox3.Location.Y - giyevent, PictureBox3.Width, PictureBox3.Height)
                penobject.Dispose()
                penobject = New Pen(Me.Box4Layout.Pencolor, Me.Box4Layout.PenWidth)
                penobject.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
                imagegrph.DrawRectangle(penobject, PictureBox4.Location.X - gixevent, PictureBox4.Location.Y - giyevent, PictureBox4.Width, PictureBox4.Height)
                penobject.Dispose()
        End Select

        ' The Color is a value, so it outlives the Graphics and Bitmap disposed after it is read.
        RenderPixelColor = imagebit.GetPixel(x, y)
        imagegrph.Dispose()
        imagebit.Dispose()
    End Function


    ''' <summary>
    ''' Resets indices 0 through AppState.MaxItems inclusive, so each of the three arrays needs at least
    ''' AppState.MaxItems + 1 elements.
    ''' </summary>
    Public Sub ClearSlotFlags(ByVal slot As AnnotationState)
        Dim ivalue As Integer : ivalue = 0
        ' The flags live in the slot's arrays, which are reference objects, so the caller sees
        ' them cleared even though slot is passed ByVal.
        For ivalue = 0 To AppState.MaxItems
            slot.bgchange(ivalue) = False
            slot.v_seled_color(ivalue) = False
            slot.v_seled_nonbrush(ivalue) = False
        Next
    End Sub

    Private Sub OnExitClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim msgbuff As String
        Dim timenow As Date : timenow = DateTime.Now
        msgbuff = "Application Normal End."
        ' Close raises the form's closing events, and logging first puts this entry before
        ' anything those events trigger.
        Call LicenseCheck.WriteLog(msgbuff, "")
        Me.Close()
    End Sub

    ''' <summary>
    ''' usecontrol is typed Object, so FillRectangle and DrawImage are bound at run time. Whatever
    ''' is passed, such as a Graphics, must expose them with these argument types. Neither ByRef
    ''' parameter is reassigned here.
    ''' </summary>
    Public Sub DrawPictureSlot(ByRef usecontrol As Object, ByRef slot As AnnotationState, ByVal picbox As System.Windows.Forms.PictureBox, ByVal drawtool As Brush)

        Dim rect2, rect3 As New RectangleF
        Dim gunit As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Pixel
        rect2 = New RectangleF(slot.top_x, slot.top_y, slot.bottom_x, slot.bottom_y)
        rect3 = New RectangleF(picbox.Location.X - gixevent, picbox.Location.Y - giyevent, picbox.Width, picbox.Height)
        ' The fill goes down before the image. A slot with nothing loaded shows as a solid block,
        ' and transparent parts of a loaded image show the fill behind them.
        usecontrol.FillRectangle(drawtool, rect3)
        If slot.IsLoaded = True Then
            usecontrol.DrawImage(slot.imgsrc, rect3, rect2, gunit)
        End If
    End Sub

    Private Sub OnOpenSiteClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_web.Click
        Dim openinternet As String
        ' The configured string goes to Process.Start unchanged, so whatever the setting holds is
        ' what gets launched.
        openinternet = My.Settings.aucimageSite
        Process.Start(openinternet)
    End Sub

    Public Sub LoadPictures()
        Dim strgfolder, strgfullpath As String
        Dim i As Integer
        For i = 1 To 10
            ' The folder is the root text box value, plus a backslash and the folder name when
            ' that name is not empty. Root R with folder F gives R\F; an empty name reads from R
            ' itself.
            strgfullpath = Me.TextBox_rootpath.Text
            If Me.TextBox_foldername.Text <> "" Then
                strgfullpath = strgfullpath & "\" & Me.TextBox_foldername.Text
            End If
            strgfolder = strgfullpath

            ' Slot n loads defaultFilename followed by the two-digit n and ".jpg". A missing file
            ' blanks only that slot, inside LoadThumbnail, while a missing folder blanks all ten
            ' below.
            If Directory.Exists(strgfolder) Then
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "01.jpg", Me.PictureBox_view1)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "02.jpg", Me.PictureBox_view2)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "03.jpg", Me.PictureBox_view3)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "04.jpg", Me.PictureBox_view4)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "05.jpg", Me.PictureBox_view5)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "06.jpg", Me.PictureBox_view6)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "07.jpg", Me.PictureBox_view7)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "08.jpg", Me.PictureBox_view8)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "09.jpg", Me.PictureBox_view9)
                Call LoadThumbnail(strgfolder + "\" + My.Settings.defaultFilename + "10.jpg", Me.PictureBox_view10)
            Else
                Me.PictureBox_view1.Image = Nothing
                Me.PictureBox_view2.Image = Nothing
                Me.PictureBox_view3.Image = Nothing
                Me.PictureBox_view4.Image = Nothing
                Me.PictureBox_view5.Image = Nothing
                Me.PictureBox_view6.Image = Nothing
                Me.PictureBox_view7.Image = Nothing
                Me.PictureBox_view8.Image = Nothing
                Me.PictureBox_view9.Image = Nothing
                Me.PictureBox_view10.Image = Nothing
            End If
        Next i
        ' The old highlight must be reset to LightGray before AppState.SelectedPictureBox is reassigned, or it
        ' stays lit. AppState.SelectedPictureBox must already refer to a control when this runs.
        Call SetPanelColor(AppState.SelectedPictureBox.Tag, Color.LightGray)
        AppState.SelectedPictureBox = Me.PictureBox_view1
        ' "01" in Lime marks the new selection, after the previous one was greyed above.
        Call SetPanelColor("01", Color.Lime)

    End Sub

    Public Sub LoadThumbnail(ByRef strgpath As String, ByRef picboxfile As System.Windows.Forms.PictureBox)
        Dim tscale As Single

        ' A missing file clears the box, so no thumbnail from an earlier folder stays in that
        ' slot.
        If File.Exists(strgpath) = True Then
            ' The canvas is fixed at 600 by 600. Only its top-left area, at most 90 pixels a side,
            ' is drawn into, and the rest stays transparent.
            Dim bmp As New Bitmap(600, 600)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim img As Image
            Try
                ' GetFullPath resolves a relative path against the current directory at this
                ' moment. Image.FromFile keeps the file locked until img is disposed after
                ' drawing.
                img = Image.FromFile(IO.Path.GetFullPath(strgpath))
            Catch exc As Exception
                ' A file that is no picture gets no thumbnail.
                g.Dispose()
                bmp.Dispose()
                picboxfile.Image = Nothing
                Exit Sub
            End Try
            ' tscale is height over width, so 1 means a square image, above 1 a tall one and below
            ' 1 a wide one.
            tscale = img.Height / img.Width
            picboxfile.Width = 90
            picboxfile.Height = 90
            ' Tall or square images get height 90 and a narrower width. For 400 wide by 800 high,
            ' tscale is 2, so the image is drawn 45 by 90 and the box shrinks to 45 wide.
            If tscale >= 1.0 Then
                g.DrawImage(img, 0, 0, picboxfile.Width / tscale, picboxfile.Height)
                picboxfile.Width = picboxfile.Width / tscale
            Else
                ' For a wide image, 800 by 600 gives tscale 0.75. It is drawn 90 by 67.5, and the
                ' box height 67.5 is converted to an Integer by VB's round-half-to-even, giving
                ' 68.
                g.DrawImage(img, 0, 0, picboxfile.Width, picboxfile.Height * tscale)
                picboxfile.Height = picboxfile.Height * tscale
            End If
            ' The thumbnail it replaces is released.
            If picboxfile.Image IsNot Nothing Then picboxfile.Image.Dispose()
            ' The box now owns bmp, and the next load into this box disposes it through the line
            ' above. g is disposed only after all drawing into bmp is done.
            picboxfile.Image = bmp
            img.Dispose()
            g.Dispose()
        Else
            picboxfile.Image = Nothing
        End If
    End Sub

    Private Sub ApplyFolderSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_foldername.TextChanged
        ' The root comes from My.Settings.Rootpath, while LoadPictures reads TextBox_rootpath. If
        ' the two differ, the label and output folder point elsewhere than the loaded thumbnails.
        Dim folderName, strgfullpath As String : folderName = Me.TextBox_foldername.Text : strgfullpath = My.Settings.Rootpath

        If folderName <> "" Then

            ' With root R, folder F and defaultFilename P, OutputFolder becomes R\F and the label
            ' shows R\F\P01.jpg. With an empty folder name they are R and R\P01.jpg.
            AppState.OutputFolder = strgfullpath + "\" + folderName
            strgfullpath = strgfullpath + "\" + folderName + "\" + My.Settings.defaultFilename + "01.jpg"
        Else
            AppState.OutputFolder = strgfullpath
            strgfullpath = strgfullpath + "\" + My.Settings.defaultFilename + "01.jpg"
        End If

        ' This runs on every TextChanged, so each keystroke stores the partial name in
        ' My.Settings.Foldername and reloads all ten thumbnails.
        My.Settings.Foldername = folderName
        Me.Label_filename.Text = strgfullpath

        '描画更新
        Call LoadPictures()
    End Sub

    Private Sub TextBox_degree_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_degree.TextChanged

    End Sub

    Private Sub TextBox_rootpath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_rootpath.TextChanged

    End Sub

    ''' <summary>
    ''' The cast needs e to be a MouseEventArgs, which WinForms supplies when the double-click comes
    ''' from the mouse. The other three boxes pass their events the same way.
    ''' </summary>
    Private Sub PictureBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick
        FinishLineOnDoubleClick(sender, CType(e, MouseEventArgs))
    End Sub

    Private Sub PictureBox3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.DoubleClick
        FinishLineOnDoubleClick(sender, CType(e, MouseEventArgs))
    End Sub

    Private Sub PictureBox4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.DoubleClick
        FinishLineOnDoubleClick(sender, CType(e, MouseEventArgs))
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        FinishLineOnDoubleClick(sender, CType(e, MouseEventArgs))
    End Sub
End Class
End Namespace
