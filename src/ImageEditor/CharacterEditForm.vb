'-----------------------------------------------------------------------------------
'文字書き込み画面
'
'テキストボックスに文字を入力したら、入力した文字を表示します。
'同時に、画像が入力した文字に切り替わります。
'
'(AppState.ChrTextCount) 現在設定している文字列のカウント
'(AppState.EditFlg) 文字列の設定変更か、新規設定かを判定
'-----------------------------------------------------------------------------------

Namespace ImageEditor
''' <summary>
''' Editing window for one text item. Slot 0 of AppState.chr holds the live preview of new text, and
''' slots 1 to AppState.MaxItems hold confirmed items. AppState.ChrTextCount picks the slot being edited,
''' and 0 means new text.
''' </summary>
Public Class CharacterEditForm
    Inherits System.Windows.Forms.Form

    Public SavedCursor As Cursor

    '===============================================================================
    '文字書き込みウィンドウを閉じる処理
    '(etc) ×ボタンで閉じようとしている場合否定する
    '===============================================================================
    Private Sub CharacterEditForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each button handler sets ClosingOK to True just before Me.Close, and this handler sets
        ' it back to False after every closing attempt, so a close by the title-bar button or any
        ' other path that leaves the flag False is cancelled.
        If AppState.ClosingOK = False Then   '文字書き込み画面が閉じても良い状態にない場合
            MessageBox.Show("キャンセルボタンまたは終了ボタンでウィンドウを閉じて下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True '処理を中止する
        End If

        ' Cleared whether or not the close went through, so the next close again needs a fresh
        ' True from a button handler.
        AppState.ClosingOK = False
    End Sub
    '===============================================================================


    '===============================================================================
    '文字書き込みウィンドウの初期設定処理
    '(etc) 文字の編集で開いた場合は、編集前の設定を取り込む
    '===============================================================================
    Private Sub CharacterEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '文字書き込み画面をメイン画面の右上に配置する
        Me.Top = MainForm.Top + 20
        ' Fixed offsets from the main form's corner: 20 pixels down and 700 pixels to the right.
        Me.Left = MainForm.Left + 700

        '文字書き込み画面で文字を編集する場合
        If AppState.EditFlg Then
            Me.Text = "文字の編集"
            ' Edit mode copies the font, colour and text of the confirmed item in slot
            ' ChrTextCount into the boxes. Setting TextBox_sample.Text raises
            ' TextChanged_LoadCharacter when the text differs from the box's current text, and
            ' that handler writes the same values back to the slot and repaints.
            Dim i As Integer = AppState.ChrTextCount
            TextBox_sample.Font = AppState.chr.Fonts(i)    '文字のフォントをテキストボックスに反映
            TextBox_sample.ForeColor = AppState.chr.Colors(i)   'テキストボックスの文字の色を設定する
            TextBox_color.BackColor = AppState.chr.Colors(i)    'テキストボックスの背景の色を設定する
            TextBox_sample.Text = AppState.chr.Texts(i)         'TextBox_sampleに編集前の文字をコピー

            AppState.ClosingOK = False
        Else
            ' New mode starts from the font and colour kept in My.Settings; when fontinfo is
            ' Nothing the form's own defaults stay.
            Me.Text = "文字の書き込み"
            If My.Settings.fontinfo IsNot Nothing Then  '文字書き込み画面のフォント設定が初期値でない場合
                TextBox_sample.Font = My.Settings.fontinfo
                TextBox_sample.ForeColor = My.Settings.fontcolor
                TextBox_color.BackColor = My.Settings.fontcolor
            End If
        End If
    End Sub
    '===============================================================================


    '===============================================================================
    'フォントの設定処理
	'文字列に使用するフォントの設定を行う
    '===============================================================================
    Private Sub FontChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		'フォント設定のダイアログを作成する
        Dim dlgFont As FontDialog = New FontDialog()

        'フォント設定初期値
        dlgFont.Font = TextBox_sample.Font	'フォント
        ' The dialog's Color is not read back after it closes, so the text colour changes only
        ' through ColorChange.
        dlgFont.Color = TextBox_sample.ForeColor	'色
        dlgFont.MaxSize = 72	'最大サイズ
        dlgFont.MinSize = 10	'最小サイズ
        dlgFont.FontMustExist = True	'存在していないフォントが指定された時、警告を表示するか
        dlgFont.AllowVerticalFonts = True	'縦書きフォントの表示を許可するか
        dlgFont.ShowColor = False	'色を選択できるようにするか
        dlgFont.ShowEffects = True	'下線、取り消し線、文字色を指定できるようにするか
        dlgFont.FixedPitchOnly = False	'固定ピッチフォントのみ選択できるようにするか
        dlgFont.AllowVectorFonts = True	'ベクトルフォントを選択できるようにするか


		'ダイアログを表示する
        If dlgFont.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            'OKボタンがクリックされたとき、選択されたフォントを表示
            TextBox_sample.Font = dlgFont.Font
            ' Only the sample box's background changes here; the colour swatch TextBox_color keeps
            ' the text colour.
            TextBox_sample.BackColor = Color.LightGray
        End If

        ' These writes run whether or not the dialog was cancelled. The target is slot
        ' ChrTextCount, which is 0 for new text and the edited item otherwise, so the picture
        ' always repaints with the box's current contents.
        AppState.chr.Fonts(AppState.ChrTextCount) = TextBox_sample.Font    '文字のフォントをテキストボックスに反映
        AppState.chr.Texts(AppState.ChrTextCount) = TextBox_sample.Text        'チェックテキストにテキストボックスの内容をコピー
        AppState.chr.Colors(AppState.ChrTextCount) = TextBox_sample.ForeColor    'テキストボックスの文字の色を設定する
        AppState.chr.ViewBox.Invalidate()       '再描画する
    End Sub
    '===============================================================================


    '===============================================================================
    'キャンセルボタン処理
    '変更、新規書き込みをキャンセル
    '===============================================================================
    Private Sub Button_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_cancel.Click
        ' ResetState clears slot 0's Drawn flag and, in edit mode, only sets ChrTextCount back to
        ' 0; it does not touch the edited slot's font, text or colour.
        AppState.ClosingOK = False
        Call ResetState(False)          '変更をキャンセルする

        ' Set just before Me.Close so that CharacterEditForm_FormClosing lets this close through.
        AppState.ClosingOK = True    '文字書き込み画面を閉じても良いとする

        Me.Close()   '文字書き込み画面を閉じる
    End Sub
    '===============================================================================


    '===============================================================================
    '文字の設定を反映する処理
    '===============================================================================
    Private Sub ApplyText(ByVal sender As Object, ByVal e As EventArgs)
        ' For new text the value goes to slot 0 as a preview; it is moved to a confirmed slot only
        ' by Button_complete_Click.
        AppState.ClosingOK = False
        If AppState.EditFlg = False Then    '新規書き込みの場合
            Dim rtn As Boolean = False
            ' Looks for any slot from 1 to MaxItems whose Drawn is False. The loop only checks
            ' that there is room, and the slot it finds is not used here.
            For i As Integer = 1 To AppState.MaxItems   '文字カウントの最大数まで繰り返し
                If AppState.chr.Drawn(i) = False Then    '文字カウントのカウントに可能な番号があった場合
                    rtn = True
                    Exit For
                End If
            Next
            ' With every confirmed slot in use, the preview is not written: slot 0 loses its line
            ' and ellipse visibility and the main form's flags are reset.
            If rtn = False Then      '文字カウントのカウントに可能な番号が無かった場合
                MessageBox.Show("文字列の個数が制限値を超えたため、表示できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                AppState.chr.LineVisible(0) = False
                AppState.chr.EllipseVisible(0) = False
                MainForm.CharacterAShown = False
                AppState.ReChrWrite = False
                Exit Sub
            End If

			'描画する文字の設定を行う
            AppState.chr.Drawn(0) = True                               '文字を書く
            ' The preview is placed at the point saved on the main form.
            AppState.chr.TextX(0) = MainForm.SavedPointX                      '終点X座標を指定する
            AppState.chr.TextY(0) = MainForm.SavedPointY                      '終点Y座標を指定する
            AppState.chr.Fonts(0) = TextBox_sample.Font            '文字のフォントをテキストボックスに反映
            AppState.chr.Texts(0) = TextBox_sample.Text        '文字をテキストボックスから取得
            AppState.chr.Colors(0) = TextBox_sample.ForeColor
        Else    '文字の編集の場合
            ' Edit mode writes straight into the item being edited; its position and Drawn flag
            ' stay as they were.
            AppState.chr.Fonts(AppState.ChrTextCount) = TextBox_sample.Font        '文字のフォントをテキストボックスに反映
            AppState.chr.Texts(AppState.ChrTextCount) = TextBox_sample.Text        '文字をテキストボックスから取得
            AppState.chr.Colors(AppState.ChrTextCount) = TextBox_sample.ForeColor
        End If

        AppState.chr.ViewBox.Invalidate()   '再描画する
    End Sub
    '===============================================================================


    '===============================================================================
    '完了ボタン処理
    '文字書き込みを終了
    '===============================================================================
    Private Sub Button_complete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_complete.Click
        AppState.ClosingOK = False
        If AppState.EditFlg = False Then    '新規書き込みの場合
            '文字が入力されていない場合は、キャンセルとして扱う
            If TextBox_sample.Text = "" Then
                AppState.ClosingOK = False
                Call ResetState(False)
                AppState.ClosingOK = True
                Me.Close()
                Exit Sub
            End If

            Dim rtn As Boolean = False
            ' The first free slot wins. For example, with MaxItems 5 and slots 1 and 2 drawn, the
            ' preview moves to slot 3, slot 0 is cleared and the loop stops.
            For i As Integer = 1 To AppState.MaxItems   '文字カウントの最大数まで繰り返し
                If AppState.chr.Drawn(i) = False Then    '文字カウントのカウントに可能な番号があった場合
                    '新規の文字を空いている番号に移す
                    AppState.chr.Drawn(0) = False
                    AppState.chr.Drawn(i) = True
                    AppState.chr.TextX(i) = AppState.chr.TextX(0)
                    AppState.chr.TextY(i) = AppState.chr.TextY(0)
                    AppState.chr.Texts(i) = TextBox_sample.Text
                    AppState.chr.Fonts(i) = TextBox_sample.Font
                    AppState.chr.Colors(i) = TextBox_sample.ForeColor

                    '文字列の描画サイズを計測する
                    Dim fnt As Font = New Font("MS UI Gothic", 30)
                    ' The size is measured with the sample box's font, the same font that was just
                    ' stored in the slot.
                    fnt = TextBox_sample.Font
                    Dim sf As StringFormat = New StringFormat()
                    Dim bmp As Bitmap = New Bitmap(MainForm.PictureBox1.Width, MainForm.PictureBox1.Height)
                    Dim g As Graphics = Graphics.FromImage(bmp)
                    ' Passing 1000 as the layout width makes longer text wrap, so its measured
                    ' height grows instead of its width.
                    Dim stringSize As SizeF = g.MeasureString(TextBox_sample.Text, fnt, 1000, sf)
                    ' Width and height are stored per slot next to the position.
                    AppState.chr.TextWidth(i) = stringSize.Width
                    AppState.chr.TextHeight(i) = stringSize.Height
                    g.Dispose()
                    bmp.Dispose()

                    rtn = True
                    Exit For
                End If
            Next

            ' These two flags are reset before the capacity check, so they are also cleared on the
            ' error path below.
            MainForm.CharacterAShown = False
            AppState.ReChrWrite = False

            ' When every slot 1 to AppState.MaxItems is in use, the form stays open and slot 0 keeps the
            ' preview.
            If rtn = False Then      '文字カウントのカウントに可能な番号が無かった場合
                MessageBox.Show("文字列の個数が制限値を超えたため、表示できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                AppState.chr.LineVisible(0) = False
                AppState.chr.EllipseVisible(0) = False
                MainForm.CharacterAShown = False
                AppState.ReChrWrite = False
                Exit Sub
            End If
        Else    '文字の編集の場合
            ' Edit mode stores the final values and re-measures the text in the same way as a new
            ' item, because the text or font may have changed its size.
            AppState.chr.Fonts(AppState.ChrTextCount) = TextBox_sample.Font        '文字のフォントをテキストボックスに反映
            AppState.chr.Texts(AppState.ChrTextCount) = TextBox_sample.Text        '文字をテキストボックスから取得
            AppState.chr.Colors(AppState.ChrTextCount) = TextBox_sample.ForeColor

            '文字列の描画サイズを計測する
            Dim editFont As Font = New Font("MS UI Gothic", 30)
            editFont = TextBox_sample.Font
            Dim editFormat As StringFormat = New StringFormat()
            Dim editBmp As Bitmap = New Bitmap(MainForm.PictureBox1.Width, MainForm.PictureBox1.Height)
            Dim editGraphics As Graphics = Graphics.FromImage(editBmp)
            Dim editSize As SizeF = editGraphics.MeasureString(TextBox_sample.Text, editFont, 1000, editFormat)
            AppState.chr.TextWidth(AppState.ChrTextCount) = editSize.Width
            AppState.chr.TextHeight(AppState.ChrTextCount) = editSize.Height
            editGraphics.Dispose()
            editBmp.Dispose()

            ' Edit mode ends here. ChrTextCount is also set to 0 below, so the form next opens for
            ' new text unless EditFlg is set again.
            AppState.EditFlg = False
        End If

        ' Button_A gets its image back from character.bmp, as it does in Button_delete_Click and
        ' ResetState.
        MainForm.CharacterAShown = False
        ' character.bmp must exist in s_Imagedir, otherwise Image.FromFile throws and the steps below
        ' do not run.
        MainForm.Button_A.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\character.bmp"))
        ' Slot 0 becomes the working slot again for the next text.
        AppState.ChrTextCount = 0
        AppState.chr.ViewBox.Invalidate()   '再描画する
        ' From here on AppState.chr refers to MainForm.BaseSlot.
        AppState.chr = MainForm.BaseSlot
        ' Both flags are set only after the state above is reset, just before the form closes.
        AppState.ClosingOK = True
        AppState.CharFormShown = False
        Me.Close()   '文字書き込み画面を閉じる
    End Sub
    '===============================================================================


    '===============================================================================
    ' 文字を削除する処理 
    '===============================================================================
    Private Sub Button_delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_delete.Click
        ' Deletion clears only the Drawn flag of the current slot. Its text, font, colour and size
        ' stay in place, and the slot is free again, because the free-slot search tests only
        ' Drawn.
        AppState.ClosingOK = False

        '文字書き込みが新規である場合は、カウントを無いことにする
        If AppState.EditFlg = False Then
            ' New text has only the slot 0 preview to remove.
            AppState.chr.Drawn(0) = False
        Else    '文字書き込みを編集する場合は、カウントを無いことにする
            ' The edited item's slot becomes free for the next new text.
            AppState.chr.Drawn(AppState.ChrTextCount) = False
        End If

        '文字情報の初期設定
        AppState.ChrTextCount = 0
        MainForm.CharacterAShown = False
        AppState.ReChrWrite = False
        ' This needs character.bmp in s_Imagedir, as in Button_complete_Click.
        MainForm.Button_A.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\character.bmp"))

        '文字書き込みを削除する
        AppState.chr.ViewBox.Invalidate()       '再描画する

        AppState.CharFormShown = False
        ' After this, AppState.chr refers to MainForm.BaseSlot, as after completion and cancel.
        AppState.chr = MainForm.BaseSlot

        ' Set just before closing so that FormClosing does not cancel the close.
        AppState.ClosingOK = True
        Me.Close()   '文字書き込み画面を閉じる
    End Sub
    '===============================================================================


    '===============================================================================
    ' 文字書き込みを取り消す処理 
    '===============================================================================
    Public Sub ResetState(ByRef errFlg As Boolean)
        '文字書き込みが新規の場合
        If AppState.ChrTextCount = 0 Then
            ' When ChrTextCount is 0, slot 0 is cleared here and again below. In edit mode only
            ' the index returns to 0, and the edited slot stays drawn with whatever values were
            ' last written to it.
            AppState.chr.Drawn(0) = False
        Else
            '文字書き込みを最初からやり直すために文字の番号とカウントを無くす
            AppState.ChrTextCount = 0
        End If

        ' The main form's flags are reset the same way in every path that ends the editing
        ' session.
        MainForm.CharacterAShown = False
        AppState.ReChrWrite = False
        AppState.chr.Drawn(0) = False
        ' Button_A gets its image from character.bmp in s_Imagedir.
        MainForm.Button_A.Image = Image.FromFile(IO.Path.GetFullPath(s_Imagedir & "\character.bmp"))
        ' The repaint runs before the reassignment below, on the object that was in use while
        ' editing.
        AppState.chr.ViewBox.Invalidate()       '再描画する

        ' The errFlg parameter is not read or set in this method.
        AppState.chr = MainForm.BaseSlot
    End Sub
    '===============================================================================

    Private Sub MouseEnter_ToCharacter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
        ' The cursor in use on entry is saved so that MouseLeave_ToCharacter can restore it in
        ' place of the arrow shown over this form.
        SavedCursor = Windows.Forms.Cursor.Current
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub MouseLeave_ToCharacter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        ' Puts back the cursor saved on entry.
        Me.Cursor = SavedCursor
    End Sub

    Private Sub ColorChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ColorChange.Click
        Dim cdi As New System.Windows.Forms.ColorDialog()
        ' The dialog opens on the colour the swatch shows now, which matches the text colour set
        ' in Load or by an earlier pick.
        cdi.Color = TextBox_color.BackColor  'デフォルト値の指定
        cdi.AllowFullOpen = True    'カスタムカラーを作成できるようにする
        cdi.SolidColorOnly = False  '使用できる色を純色のみに制限しない
        'カスタムカラーの指定
        cdi.CustomColors = New Integer() _
            {51, 102, 153, 204, &H3300, &H3333, &H3366, &H3399, _
             &H33CC, &H6600, &H6633, &H6666, _
             &H6699, &H66CC, &H9900, &H9933}
        ' Only OK changes the colours. Either way, slot ChrTextCount is rewritten from the boxes
        ' and repainted below, as in FontChange.
        If cdi.ShowDialog() = Windows.Forms.DialogResult.OK Then

            TextBox_sample.ForeColor = cdi.Color
            TextBox_color.BackColor = cdi.Color
        End If

        AppState.chr.Fonts(AppState.ChrTextCount) = TextBox_sample.Font    '文字のフォントをテキストボックスに反映
        AppState.chr.Texts(AppState.ChrTextCount) = TextBox_sample.Text        'チェックテキストにテキストボックスの内容をコピー
        AppState.chr.Colors(AppState.ChrTextCount) = TextBox_sample.ForeColor    'テキストボックスの文字の色を設定する
        AppState.chr.ViewBox.Invalidate()       '再描画する
    End Sub

    Private Sub TextChanged_LoadCharacter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_sample.TextChanged
        ' Runs on every change to the text, including the one made in Load, so the slot always
        ' matches the box while typing.
        If AppState.EditFlg = True Then
            Dim i As Integer = AppState.ChrTextCount
            ' In edit mode the confirmed item in slot ChrTextCount changes as the user types,
            ' before Complete is pressed.
            AppState.chr.Fonts(i) = TextBox_sample.Font    '文字のフォントをテキストボックスに反映
            AppState.chr.Texts(i) = TextBox_sample.Text        'チェックテキストにテキストボックスの内容をコピー
            AppState.chr.Colors(i) = TextBox_sample.ForeColor   'テキストボックスの文字の色を設定する
        Else
            ' In new mode the preview is placed at MainForm.SavedPointX and SavedPointY on every change. It is
            ' marked drawn even when the text is empty.
            AppState.chr.Drawn(0) = True
            AppState.chr.TextX(0) = MainForm.SavedPointX      '終点X座標を指定する
            AppState.chr.TextY(0) = MainForm.SavedPointY      '終点Y座標を指定する
            AppState.chr.Fonts(0) = TextBox_sample.Font    '文字のフォントをテキストボックスに反映
            AppState.chr.Texts(0) = TextBox_sample.Text        'チェックテキストにテキストボックスの内容をコピー
            AppState.chr.Colors(0) = TextBox_sample.ForeColor   'テキストボックスの文字の色を設定する
        End If

        ' Repaints right away, so each keystroke shows on the picture.
        AppState.chr.ViewBox.Invalidate()       '再描画する
    End Sub

End Class
End Namespace
