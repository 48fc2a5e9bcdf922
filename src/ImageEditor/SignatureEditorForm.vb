' Edits five stored signatures and lets the user drop one onto an image frame in MainForm.
' Choosing a combo box entry copies that slot's text, font, color and alpha from My.Settings into
' the form's fields. Each edit control updates one field and redraws the preview through
' DrawPreview. Button_setup writes the fields back to the chosen slot and repaints MainForm's
' loaded frames. Pressing on the preview and releasing over MainForm's picture area copies the
' fields into the frame under the pointer, at that spot. The shared flags
' AppState.signatureBackfill and AppState.SignaturePressed steer the preview background and the
' drag.
Namespace ImageEditor
Public Class SignatureEditorForm
    '同じプロジェクトのMainFormに、このフォームで編集した値を連絡する。

    Public _signatureText As String
    ''' <summary>
    ''' Together with _signatureText above, these fields are the working copy of the selected
    ''' signature: DrawPreview paints it, SaveSignature writes it to My.Settings, and a drop copies
    ''' it into a frame.
    ''' </summary>
    Public _signatureFont As Font
    Public _signatureAlpha As Integer
    Public _signatureColor As Color
    ''' <summary>
    ''' One-based slot number from 1 to 5, matching the Case labels of LoadSignature and
    ''' SaveSignature; it is the combo box index plus one.
    ''' </summary>
    Public _selectedIndex As Integer = 1

    Public Sub New()

        ' このメソッド呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Private Sub SignatureEditorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places this form 20 pixels below and 300 pixels right of MainForm's top-left corner.
        Me.Top = MainForm.Top + 20
        Me.Left = MainForm.Left + 300

        'ユーザー設定の内容をコンボボックスに表示
        Dim item As New NamedItem(My.Settings.signature1Text, "Copyright表示")
        ' Items are added in slot order, so combo index 0 to 4 maps to slots 1 to 5 when one is
        ' added to the index.
        ComboBox_signature.Items.Add(item)
        item = New NamedItem(My.Settings.signature2Text, "署名1")
        ComboBox_signature.Items.Add(item)
        item = New NamedItem(My.Settings.signature3Text, "署名2")
        ComboBox_signature.Items.Add(item)
        item = New NamedItem(My.Settings.signature4Text, "署名3")
        ComboBox_signature.Items.Add(item)
        item = New NamedItem(My.Settings.signature5Text, "署名4")
        ComboBox_signature.Items.Add(item)
        ' Moving the selection from none to 0 raises SelectedValueChanged, whose handler loads
        ' slot 1 into the fields before the preview below is drawn.
        ComboBox_signature.SelectedIndex = 0

        ' Set before the radio button so the first preview uses the hatched background.
        AppState.signatureBackfill = True

        RadioButton_Hatch.Checked = True

        ' Draws the preview with the fields that the selection above loaded.
        Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)

    End Sub

#Region " PictureBoxにサンプルを書く "
    'PictureBox_sampleに、署名のサンプルを描く
    Sub DrawPreview(ByRef siText As String, ByRef siColor As Color, ByRef siFont As Font, ByRef siA As Integer)

        ' A new bitmap the size of the picture box is built on each call and replaces the previous
        ' image at the end.
        Dim bmap As New Bitmap(PictureBox_sample.Width, PictureBox_sample.Height)
        Dim g As Graphics = Graphics.FromImage(bmap)
        Dim sampleBackColor As Color

        sampleBackColor = TextBox_backcolor.BackColor
        If AppState.signatureBackfill Then
            ' The cross hatch in white over the chosen back color shows how transparent parts of
            ' the text look against a pattern.
            Dim hbg As New System.Drawing.Drawing2D.HatchBrush( _
            System.Drawing.Drawing2D.HatchStyle.Cross, Color.White, sampleBackColor)
            g.FillRectangle(hbg, 0, 0, PictureBox_sample.Width, PictureBox_sample.Height)
            hbg.Dispose()
        Else
            ' FromArgb(255, …) forces the background fully opaque, whatever alpha the chosen color
            ' has.
            Dim hbg As New SolidBrush(Color.FromArgb(255, sampleBackColor))
            g.FillRectangle(hbg, 0, 0, PictureBox_sample.Width, PictureBox_sample.Height)
            hbg.Dispose()
        End If

        ' siA is the alpha from 0 to 255, so 128 draws the text about half transparent over the
        ' background.
        Dim b1 As New SolidBrush(Color.FromArgb(siA, siColor))
        g.DrawString(siText, siFont, b1, 5, 5)
        b1.Dispose()

        g.Dispose()

        ' The preview it replaces is released.
        If PictureBox_sample.Image IsNot Nothing Then PictureBox_sample.Image.Dispose()
        PictureBox_sample.Image = bmap

    End Sub

#End Region

    'コンボボックスで選択された項目に見合った設定をフォームの変数に代入
    Sub LoadSignature(ByVal ComboBoxNum As Integer)
        ' A number outside 1 to 5 matches no Case, so the fields keep their values and the text
        ' boxes below are refreshed from them.
        Select Case ComboBoxNum
            Case 1
                Me._signatureText = My.Settings.signature1Text
                Me._signatureFont = My.Settings.signature1Font
                Me._signatureColor = My.Settings.signature1Color
                Me._signatureAlpha = My.Settings.signature1A
            Case 2
                Me._signatureText = My.Settings.signature2Text
                Me._signatureFont = My.Settings.signature2Font
                Me._signatureColor = My.Settings.signature2Color
                Me._signatureAlpha = My.Settings.signature2A
            Case 3
                Me._signatureText = My.Settings.signature3Text
                Me._signatureFont = My.Settings.signature3Font
                Me._signatureColor = My.Settings.signature3Color
                Me._signatureAlpha = My.Settings.signature3A
            Case 4
                Me._signatureText = My.Settings.signature4Text
                Me._signatureFont = My.Settings.signature4Font
                Me._signatureColor = My.Settings.signature4Color
                Me._signatureAlpha = My.Settings.signature4A
            Case 5
                Me._signatureText = My.Settings.signature5Text
                Me._signatureFont = My.Settings.signature5Font
                Me._signatureColor = My.Settings.signature5Color
                Me._signatureAlpha = My.Settings.signature5A
        End Select

        ' Setting these boxes raises their TextChanged handlers, which store the text and alpha
        ' again and redraw the preview.
        TextBox_signature.Text = Me._signatureText
        TextBox_A.Text = Me._signatureAlpha.ToString
        TextBox_color.BackColor = Me._signatureColor
    End Sub

    ''' <summary>
    ''' Writes the working fields into the slot numbered 1 to 5; other numbers write nothing.
    ''' </summary>
    Sub SaveSignature(ByVal ComboBoxNum As Integer)
        Select Case ComboBoxNum
            Case 1
                My.Settings.signature1Text = Me._signatureText
                My.Settings.signature1Font = Me._signatureFont
                My.Settings.signature1Color = Me._signatureColor
                My.Settings.signature1A = Me._signatureAlpha
            Case 2
                My.Settings.signature2Text = Me._signatureText
                My.Settings.signature2Font = Me._signatureFont
                My.Settings.signature2Color = Me._signatureColor
                My.Settings.signature2A = Me._signatureAlpha
            Case 3
                My.Settings.signature3Text = Me._signatureText
                My.Settings.signature3Font = Me._signatureFont
                My.Settings.signature3Color = Me._signatureColor
                My.Settings.signature3A = Me._signatureAlpha
            Case 4
                My.Settings.signature4Text = Me._signatureText
                My.Settings.signature4Font = Me._signatureFont
                My.Settings.signature4Color = Me._signatureColor
                My.Settings.signature4A = Me._signatureAlpha
            Case 5
                My.Settings.signature5Text = Me._signatureText
                My.Settings.signature5Font = Me._signatureFont
                My.Settings.signature5Color = Me._signatureColor
                My.Settings.signature5A = Me._signatureAlpha
        End Select

    End Sub

    Private Sub ComboBox_signature_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_signature.SelectedValueChanged
        ' The late-bound selectedIndex is 0 to 4, so the slot number becomes 1 to 5.
        Me._selectedIndex = CInt(sender.selectedIndex + 1)

        Call LoadSignature(Me._selectedIndex)
        Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)
    End Sub

    Private Sub TextBox_signature_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_signature.TextChanged
        Me._signatureText = TextBox_signature.Text
        Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)
    End Sub

    Private Sub Button_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_setup.Click
        ' Saves the fields to the current slot, then repaints frames so they show the change.
        Call SaveSignature(Me._selectedIndex)
        Dim j As Integer = 0
        ' Visits MainForm.Slots 0 to 3 and invalidates only frames that have an image loaded.
        Do Until j = 4
            With MainForm.Slots(j)
                If Not .imgsrc Is Nothing Then
                    .ViewBox.Invalidate()
                End If
            End With
            j += 1
        Loop

    End Sub

    Private Sub Button_fontset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_fontset.Click

        Dim fot As New FontDialog
        fot.Font = Me._signatureFont
        fot.Color = Me._signatureColor
        ' Font sizes are limited to 10 through 72 points.
        fot.MaxSize = 72
        fot.MinSize = 10
        fot.FontMustExist = True
        fot.AllowVerticalFonts = True
        fot.ShowColor = False
        fot.ShowEffects = True
        fot.FixedPitchOnly = False
        fot.AllowVectorFonts = True
        ' Any result other than Cancel keeps the chosen font. The color is not shown in the dialog
        ' and is not taken from it, so _signatureColor changes only through the color box.
        If fot.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            Me._signatureFont = fot.Font
        End If

        Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)

    End Sub

    Private Sub TextBox_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_color.Click
        Dim cog As New ColorDialog
        cog.Color = TextBox_color.BackColor
        cog.AllowFullOpen = True
        cog.SolidColorOnly = False
        ' The same sixteen custom colors are offered in the background color dialog.
        cog.CustomColors = New Integer(15) {51, 102, 153, 204, 13056, 13107, &H3366, &H3399, &H33CC, &H6600, &H6633, &H6666, &H6699, &H66CC, &H9900, &H9933}

        If cog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _signatureColor = cog.Color
            TextBox_color.BackColor = _signatureColor
            Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)
        End If
    End Sub

    Private Sub TextBox_A_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_A.KeyPress
        ' Only digits and Backspace reach the box; every other key is swallowed.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            ' 数字ではない場合、イベントを取り消し、入力文字が表示されないようにする
            e.Handled = True
        End If
    End Sub


    Private Sub TextBox_A_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_A.TextChanged
        Dim str As String = TextBox_A.Text
        Dim str2 As Integer
        ' An empty box, as after deleting every digit, fails TryParse too, so the message appears
        ' and the last valid alpha stays in force.
        If Not (Integer.TryParse(str, str2)) Then
            ' 数字のみでない場合メッセージを表示し、例外処理を行う
            MessageBox.Show("透過率は、0～255の数値のみが許されます。", "エラー", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Else
            ' Values above 255 or below 0 would make Color.FromArgb throw in DrawPreview, so they
            ' are rejected and the field is left unchanged.
            If str2 > 255 Or str2 < 0 Then
                MessageBox.Show("透過率は、0～255の数値のみが許されます。", "エラー", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Else
                Me._signatureAlpha = str2
                Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Swallowing every key in both color boxes leaves their click dialogs as the only way to
    ''' change a color.
    ''' </summary>
    Private Sub TextBox_color_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_color.KeyPress, TextBox_backcolor.KeyPress
        e.Handled = True
    End Sub

    Private Sub TextBox_backcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_backcolor.Click
        Dim cog As New ColorDialog
        cog.Color = TextBox_backcolor.BackColor
        cog.AllowFullOpen = True
        cog.SolidColorOnly = False
        cog.CustomColors = New Integer(15) {51, 102, 153, 204, 13056, 13107, &H3366, &H3399, &H33CC, &H6600, &H6633, &H6666, &H6699, &H66CC, &H9900, &H9933}

        If cog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The background color is kept only in this box's BackColor and affects the preview
            ' alone; it is not saved with the signature.
            TextBox_backcolor.BackColor = cog.Color
            Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)
        End If

    End Sub

    Private Sub PictureBox_sample_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_sample.MouseDown
        ' The flag lets MouseUp know the drag started on the preview.
        AppState.SignaturePressed = True
        ' Stores the current cursor in MainForm before switching to MainForm.SignatureCursor for the drag.
        MainForm.OriginalCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = MainForm.SignatureCursor
    End Sub

    Private Sub PictureBox_sample_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_sample.MouseUp
        ' A release without a matching press on the preview does nothing.
        If AppState.SignaturePressed = True Then
            ' e.X and e.Y are relative to PictureBox_sample. The picture box keeps the mouse
            ' captured from MouseDown, so MouseUp arrives here even when the button is released
            ' over MainForm.
            Dim loX As Integer = Me.Location.X + e.X
            Dim loY As Integer = Me.Location.Y + e.Y

            ' For example, with Me.Location.X 600, PictureBox_sample.Location.X 10 and e.X -110
            ' from a release to the left of the box, point1.X is 500.
            Dim point1 As New Point(loX + Me.PictureBox_sample.Location.X, loY + Me.PictureBox_sample.Location.Y)

            ' Covers MainForm's picture area, OuterWidth by OuterHeight, with the same origin as
            ' point1.
            Dim Rectangle1 As New Rectangle(MainForm.Location.X + MainForm.PictureBox1.Location.X, MainForm.Location.Y + MainForm.PictureBox1.Location.Y, MainForm.OuterWidth, MainForm.OuterHeight)

            If Rectangle1.Contains(point1) Then
                ' Makes the drop point relative to MainForm's Location, the same origin as f1.ViewBox and
                ' PictureBox1 locations.
                Dim point2 As New Point(point1.X - MainForm.Location.X, point1.Y - MainForm.Location.Y)
                Dim f1 As AnnotationState
                f1 = ScreenLayout.FindContainingPanel(point2)

                ' A drop on no frame finds no page and does nothing.
                If f1 Is Nothing OrElse Not f1.imgsrc Is Nothing Then
                    If Not f1 Is Nothing Then
                        ' The signature is shown in the frame and carries its own copy of the
                        ' text, font, color and alpha from this form.
                        f1.SignatureVisible = True
                        f1.CaptionText = Me._signatureText
                        f1.CaptionFont = Me._signatureFont
                        f1.CaptionColor = Me._signatureColor
                        f1.CaptionAlpha = Me._signatureAlpha

                        ' The PictureBox1 terms cancel, leaving point2.X minus f1.ViewBox.Location.X.
                        ' For example, 350 - 200 gives an x of 150 inside that frame.
                        f1.SignatureX = point2.X - MainForm.PictureBox1.Location.X - (f1.ViewBox.Location.X - MainForm.PictureBox1.Location.X)
                        f1.SignatureY = point2.Y - MainForm.PictureBox1.Location.Y - (f1.ViewBox.Location.Y - MainForm.PictureBox1.Location.Y)

                        ' Repaints only the frame that received the signature.
                        f1.ViewBox.Invalidate()
                    End If
                Else
                    MessageBox.Show("画像がロードされていないフレームには署名は書けません。", "エラー", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
            End If
            ' Cleared whether or not the drop landed in MainForm's picture area, so the next drag
            ' starts fresh.
            AppState.SignaturePressed = False
        End If

    End Sub

    Private Sub RadioButton_Hatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Hatch.CheckedChanged
        ' The hatch choice goes into the shared flag that DrawPreview reads, then the preview is
        ' redrawn with it.
        If RadioButton_Hatch.Checked Then
            AppState.signatureBackfill = True
        Else
            AppState.signatureBackfill = False
        End If
        Call DrawPreview(Me._signatureText, Me._signatureColor, Me._signatureFont, Me._signatureAlpha)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clears the shared popup flag before closing the form.
        AppState.siSetumei_popup = False
        Me.Close()
    End Sub


End Class
End Namespace
