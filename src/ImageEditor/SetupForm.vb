Imports Microsoft.Win32
Imports System.IO      'ファイル出力のため必要
Imports System.Text    'エンコードの指定のため必要

Namespace ImageEditor
''' <summary>
''' Most handlers write My.Settings and the MainForm frame objects as soon as a value changes. Closing
''' with Button2 therefore keeps those changes; only the checks in Button_setup_Click are skipped.
''' </summary>
Public Class SetupForm
    'イベントは、ロード後に初期設定されるため、ロード中の発生は抑止する
    Dim loadOrganaize As Boolean = False
    Dim FormloadFirerun As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' このフォームは親ウィンドウの左上隅から
        ' (450, 40)ずらした位置に表示するようにする
        Me.Top = MainForm.Top + 40
        Me.Left = MainForm.Left + 450
        loadOrganaize = True
        ' Stored numbers go into Text by implicit conversion, e.g. an LRscale of 5 shows as "5";
        ' Button_setup_Click parses them back and range-checks them.
        Me.TextBox_LRrate.Text = My.Settings.LRscale
        Me.TextBox_UpDownrate.Text = My.Settings.UpDownscale
        Me.TextBox_wheel.Text = My.Settings.wheelscale

        ' asfolderChanged is cleared after the assignment because setting Text raises
        ' TextBox_LogFilepath_TextChanged, which sets it True.
        Me.TextBox_LogFilepath.Text = g_Logfile
        asfolderChanged = False

        'Foldernameはprogramdata側で設定するので、ここには記載しない
        Me.TextBox_defaultFilename.Text = My.Settings.defaultFilename

        ' With no stored font the sample uses a 12-point fallback, and the style, name and size
        ' boxes are then read from whichever font the sample ends up with.
        If Not My.Settings.fontinfo Is Nothing Then
            RichTextBox_sample.Font = My.Settings.fontinfo
        Else
            Dim ini_sample As System.Drawing.Font = New System.Drawing.Font("MS P明朝", 12)
            RichTextBox_sample.Font = ini_sample
        End If
        RichTextBox_sample.ForeColor = My.Settings.fontcolor
        ' Style is an enum assigned to Text by implicit conversion, so this box shows its number
        ' (0 for regular), while Button_characterSet_Click shows the name through ToString.
        Me.TextBox_fontstyle.Text = RichTextBox_sample.Font.Style
        Me.TextBox_fontname.Text = RichTextBox_sample.Font.Name
        Me.TextBox_fontsize.Text = RichTextBox_sample.Font.Size
        Me.TextBox_fontcolor.BackColor = My.Settings.fontcolor

        Me.CheckBox_override.Checked = My.Settings.OverrideWarning
        Me.CheckBox_Framechange.Checked = My.Settings.FramechangeWarning

        ' Each assignment raises TextBox_F1width_TextChanged, which parses the text and sets the
        ' same width on the frame and in My.Settings.
        Me.TextBox_F1width.Text = My.Settings.F1width.ToString()
        Me.TextBox_F2width.Text = My.Settings.F2width.ToString()
        Me.TextBox_F3width.Text = My.Settings.F3width.ToString()
        Me.TextBox_F4width.Text = My.Settings.F4width.ToString()
        ' The stored widths and colours are pushed into MainForm's frames on open, so they match the
        ' settings before any edit.
        MainForm.Box1Layout.PenWidth = My.Settings.F1width
        MainForm.Box2Layout.PenWidth = My.Settings.F2width
        MainForm.Box3Layout.PenWidth = My.Settings.F3width
        MainForm.Box4Layout.PenWidth = My.Settings.F4width
        MainForm.Box1Layout.Pencolor = My.Settings.F1color
        MainForm.Box2Layout.Pencolor = My.Settings.F2color
        MainForm.Box3Layout.Pencolor = My.Settings.F3color
        MainForm.Box4Layout.Pencolor = My.Settings.F4color

        Me.TextBox_F1color.BackColor = My.Settings.F1color
        Me.TextBox_F2color.BackColor = My.Settings.F2color
        Me.TextBox_F3color.BackColor = My.Settings.F3color
        Me.TextBox_F4color.BackColor = My.Settings.F4color
        Me.TextBox_F1backcolor.BackColor = My.Settings.F1backcolor
        Me.TextBox_F2backcolor.BackColor = My.Settings.F2backcolor
        Me.TextBox_F3backcolor.BackColor = My.Settings.F3backcolor
        Me.TextBox_F4backcolor.BackColor = My.Settings.F4backcolor

        ' Checking a radio button also raises its CheckedChanged handler, which stores the same
        ' ratio and whatPicSize again. A stored value other than 0, 1, 2 or 4, e.g. 3, is shown as
        ' full size and replaced by 1 in My.Settings.
        Select Case My.Settings.originalPicRatio
            Case 0
                Me.RadioButton_auto.Checked = True  '0:オートマジック
                whatPicSize = 0
            Case 1
                Me.RadioButton_Fullsize.Checked = True  '1:原寸
                whatPicSize = 1
            Case 2
                Me.RadioButton_half.Checked = True   '2:1/2
                whatPicSize = 2
            Case 4
                Me.RadioButton_quater.Checked = True  '4:1/4
                whatPicSize = 4
            Case Else
                '上記のいずれでもない場合、フルサイズにしておく
                Me.RadioButton_Fullsize.Checked = True
                My.Settings.originalPicRatio = 1
                whatPicSize = 1
        End Select

        ' ibuf is a String, so each stored correction value becomes text on assignment. Filling
        ' the boxes raises their TextChanged handlers, which parse the text and store it back.
        Dim ibuf As String
        ibuf = My.Settings.BrightnessAdjust
        Me.TextBox_BrightnessAdjust.Text = ibuf.ToString()
        ibuf = My.Settings.ContrastAdjust
        Me.TextBox_ContrastAdjust.Text = ibuf.ToString()

        ' Item order defines the mapping used throughout: index plus one is the frame number, so
        ' "F3" sits at index 2 and maps to Slots(2).
        ComboBox_copyrightFrame.Items.Add("F1")
        ComboBox_copyrightFrame.Items.Add("F2")
        ComboBox_copyrightFrame.Items.Add("F3")
        ComboBox_copyrightFrame.Items.Add("F4")

        Me.CheckBox_Framechange.Checked = My.Settings.FramechangeWarning
        Me.CheckBox_override.Checked = My.Settings.OverrideWarning

        ' The offsets go into text boxes whose Leave handlers check them against the selected
        ' frame's ViewBox; loading does not trigger those checks.
        Me.TextBox_FromBottom.Text = My.Settings.CopyrightBottomOffset
        Me.TextBox_FromLeft.Text = My.Settings.CopyrightLeftOffset

        loadOrganaize = True
        ComboBox_copyrightFrame.SelectedIndex = My.Settings.CopyrightFrameNo - 1
        ' If this changes the check, CheckBox_copyright_CheckedChanged only records
        ' FormloadFirerun now, and the full frame and offset check runs from SetupForm_Shown.
        CheckBox_copyright.Checked = My.Settings.CopyrightOn

        'ライセンス認証をチェック
        If alreadyLi = True Then
            Button_Resister.Text = "登録済"
            TextBox_LicensePath.Text = My.Settings.Licensefilepath
            ' The key under the current user is opened read-only (the False argument), since the
            ' value is only displayed here.
            Dim regkey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\EvreTra\aucimage", False)
            Dim kenki As String = regkey.GetValue("Licensekey")
            TextBox_LIcenseKey.Text = kenki
            TextBox_LIcenseKey.Enabled = False
        End If

        Me.Show()

    End Sub

    ''' <summary>
    ''' Lets the user pick a log folder, browsing from the desktop root with C:\Windows preselected.
    ''' On OK the folder replaces the path text.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Logファイルのパス
        Dim fbd As New FolderBrowserDialog()

        'フォルダを選択するダイアログタイトル
        fbd.Description = "フォルダを指定してください。"
        'ルートフォルダ
        fbd.RootFolder = Environment.SpecialFolder.Desktop
        '初期選択するフォルダ
        fbd.SelectedPath = "C:\Windows"
        'フォルダ作成ボタン
        fbd.ShowNewFolderButton = True

        'ダイアログを表示する
        If fbd.ShowDialog(Me) = DialogResult.OK Then
            Me.TextBox_LogFilepath.Text = fbd.SelectedPath
            ' The path text was set just above, which raised TextChanged and set asfolderChanged;
            ' clearing it afterwards marks the dialog choice as accepted.
            asfolderChanged = False
        End If
    End Sub

    Private Sub Button_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_setup.Click
        '   LRrate: Left/Right キーの微動感度調整 
        Dim LRrateText As String = Me.TextBox_LRrate.Text
        Dim intLRrate As Integer
        ' TryParse rejects empty text and non-integers such as "2.5". The range test follows as a
        ' separate step and shows the same message.
        If Not Integer.TryParse(LRrateText, intLRrate) Then
            MessageBox.Show("左右カーソル設定には、±20以内の数字を記入して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' The range is inclusive: -20 and 20 pass, 21 and -21 fail.
        If (intLRrate > 20 Or intLRrate < -20) Then
            MessageBox.Show("左右カーソル設定には、±20以内の数字を記入して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' dScale takes the value in use now, and LRscale keeps it in My.Settings, which Load reads
        ' the next time the form opens.
        dScale = intLRrate
        My.Settings.LRscale = intLRrate   '可変変数に値をセットする

        '  UpDownrate: Up/Downキーの微動感度の設定
        Dim UpDownrateText As String = Me.TextBox_UpDownrate.Text
        Dim intUpDownrate As Integer
        If Not Integer.TryParse(UpDownrateText, intUpDownrate) Then
            MessageBox.Show("上下カーソル設定には、±20以内の数字を記入して下さい",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If (intUpDownrate > 20 Or intUpDownrate < -20) Then
            MessageBox.Show("上下カーソル設定には、±20以内の数字を記入して下さい",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Same pattern as the left/right step: dScale2 is used now and UpDownscale is stored, both
        ' limited to -20..20.
        dScale2 = intUpDownrate
        My.Settings.UpDownscale = intUpDownrate    '可変変数に値をセットする     

        '   dScale3: Wheelキーの微動感度の設定
        Dim wheelrateText As String = Me.TextBox_wheel.Text
        Dim intwheelrate As Integer
        If Not Integer.TryParse(wheelrateText, intwheelrate) Then
            MessageBox.Show("ホィール設定には、±10以内の数字を記入して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' The wheel step has a narrower inclusive range, -10..10.
        If (intwheelrate > 10 Or intwheelrate < -10) Then
            MessageBox.Show("ホィール設定には、±10以内の数字を記入して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        dScale3 = intwheelrate
        My.Settings.wheelscale = intwheelrate    '可変変数に値をセットする     

        '各フレームの線の太さ
        '----------------------------------------------------
        ZeroIfEmpty(Me.TextBox_F1width)
        ZeroIfEmpty(Me.TextBox_F2width)
        ZeroIfEmpty(Me.TextBox_F3width)
        ZeroIfEmpty(Me.TextBox_F4width)
        My.Settings.F1width = CInt(TextBox_F1width.Text)
        My.Settings.F2width = CInt(TextBox_F2width.Text)
        My.Settings.F3width = CInt(TextBox_F3width.Text)
        My.Settings.F4width = CInt(TextBox_F4width.Text)

        '------------------------------------標準出力ファイル設定---------------------------------
        'ファイル名の確認　出来なければエラー、設定時MainFormのファイル表示を変更する
        Dim provideName As String = Me.TextBox_defaultFilename.Text

        'ファイル名のチェック　禁止文字を使っていないか？
        If provideName = "" Then
            MessageBox.Show("ファイル名に空白は許されません。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Else
            Dim invalidChars As Char() = IO.Path.GetInvalidFileNameChars() '禁止文字を配列に代入 
            If provideName.IndexOfAny(invalidChars) >= 0 Then
                MessageBox.Show("ファイル名に使用できない文字が使われています。" +
                          "正しいフォルダ名を指定して下さい。",
                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If

        '値が前と変わっていなければファイル設定処理をしない
        If My.Settings.defaultFilename = provideName Then GoTo NEXT_CHECK

        'ファイル名が変わっていたら、ファイル設定処理をする
        '  1.Formのカレントファイル表示を書き換える

        My.Settings.defaultFilename = provideName
        ' UpdateImageLabels runs after the new name is stored, so it reads the new value.
        Call MainForm.UpdateImageLabels()   '標準出力ファイル名をFormに表示

        ' Builds the full path of the first output file, e.g. Rootpath C:\work, Foldername shop
        ' and name item give C:\work\shop\item01.jpg; with an empty Foldername it is
        ' C:\work\item01.jpg.
        Dim rootPath As String = My.Settings.Rootpath '作業フォルダの設定
        If My.Settings.Foldername <> "" Then
            rootPath = rootPath + "\" + My.Settings.Foldername +
                       "\" + My.Settings.defaultFilename + "01.jpg"
        Else
            rootPath = rootPath + "\" + My.Settings.defaultFilename + "01.jpg"
        End If
        MainForm.Label_filename.Text = rootPath

' Both branches meet here, so MainForm.RefreshAfterSettings always runs after the step sizes,
' widths and name are stored.
NEXT_CHECK:
        'ファイル設定終了***************************************************************
        MainForm.RefreshAfterSettings()

        'copyright設定     
        If (CheckBox_copyright.Checked) Then
            Dim targetsignature As String = ComboBox_copyrightFrame.SelectedItem
            If targetsignature Is Nothing Then
                MessageBox.Show("Copyrightのフレーム番号に空白は許されません。",
                 "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim intFromBottom, intFromLeft As Integer
            ' An empty or non-numeric offset box fails TryParse and keeps the form open; Or
            ' evaluates both parses either way.
            If Not Integer.TryParse(Me.TextBox_FromBottom.Text, intFromBottom) Or Not Integer.TryParse(Me.TextBox_FromLeft.Text, intFromLeft) Then
                MessageBox.Show("正の数字のみが入力可能です。修正して下さい。",
                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            targetsignature = targetsignature.Replace("F", "")
            Dim targetsig As AnnotationState = MainForm.Slots(Integer.Parse(targetsignature) - 1)  '（番号 = 添字 + 1）
            My.Settings.CopyrightBottomOffset = intFromBottom
            My.Settings.CopyrightLeftOffset = intFromLeft
            My.Settings.CopyrightFrameNo = CInt(targetsignature)
            ' Only the chosen slot is set here. The other frames keep what the selection handler
            ' left, and that handler clears all four on every selection.
            targetsig.sigison = True
        Else
            MainForm.Box1Layout.sigison = False
            MainForm.Box2Layout.sigison = False
            MainForm.Box3Layout.sigison = False
            MainForm.Box4Layout.sigison = False
        End If

        ' The on/off state is stored in both branches, so Load restores the checkbox as it was at
        ' close.
        My.Settings.CopyrightOn = CheckBox_copyright.Checked

        My.Settings.OverrideWarning = CheckBox_override.Checked
        My.Settings.FramechangeWarning = CheckBox_Framechange.Checked
        Me.Close()
    End Sub
    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox1.Enter
        '   表示のみ
    End Sub
    ''' <summary>
    ''' Copies the common width into the four boxes, each of which raises
    ''' TextBox_F1width_TextChanged. The lines below then set all four pen widths and settings
    ''' directly from one parse. Unparsable text, including "", gives 0 because TryParse leaves 0 on
    ''' failure.
    ''' </summary>
    Private Sub TextBox_Fwidthall_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Fwidthall.TextChanged
        Me.TextBox_F1width.Text = Me.TextBox_Fwidthall.Text
        Me.TextBox_F2width.Text = Me.TextBox_Fwidthall.Text
        Me.TextBox_F3width.Text = Me.TextBox_Fwidthall.Text
        Me.TextBox_F4width.Text = Me.TextBox_Fwidthall.Text
        Dim int_width As Integer
        Dim widthText As String = TextBox_Fwidthall.Text
        Integer.TryParse(widthText, int_width)   'intWidth=0 bad data in string
        MainForm.Box1Layout.PenWidth = int_width
        MainForm.Box2Layout.PenWidth = int_width
        MainForm.Box3Layout.PenWidth = int_width
        MainForm.Box4Layout.PenWidth = int_width
        My.Settings.F1width = int_width
        My.Settings.F2width = int_width
        My.Settings.F3width = int_width
        My.Settings.F4width = int_width
    End Sub


    ''' <summary>
    ''' Shared by the four width boxes, with Tag "01" to "04" choosing the frame. Each keystroke
    ''' applies at once, e.g. typing "12" applies 1, then 12. Empty or overflowing text applies 0,
    ''' and a Tag outside the four cases changes nothing.
    ''' </summary>
    Private Sub TextBox_F1width_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_F1width.TextChanged, TextBox_F2width.TextChanged, TextBox_F3width.TextChanged, TextBox_F4width.TextChanged
        Dim str_width As String
        Dim int_width As Integer

        ' sender is Object and is read late-bound, so Text and Tag are looked up at run time on
        ' the box that raised the event.
        str_width = sender.Text
        Integer.TryParse(str_width, int_width)

        Dim signame As Object = sender.Tag
        Select Case signame
            Case "01"
                MainForm.Box1Layout.PenWidth = int_width
                My.Settings.F1width = int_width
            Case "02"
                MainForm.Box2Layout.PenWidth = int_width
                My.Settings.F2width = int_width
            Case "03"
                MainForm.Box3Layout.PenWidth = int_width
                My.Settings.F3width = int_width
            Case "04"
                MainForm.Box4Layout.PenWidth = int_width
                My.Settings.F4width = int_width
        End Select
    End Sub

    Private Sub TextBox_F1width_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_F1width.KeyPress, TextBox_F2width.KeyPress, TextBox_F3width.KeyPress, TextBox_Fwidthall.KeyPress, TextBox_F4width.KeyPress
        ' Only digits and backspace get through; Handled = True drops every other key, so signs
        ' and decimal points cannot be typed into the width boxes.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets one line colour for all four frames, updating the swatches, MainForm's pen colours and
    ''' the four colour settings together; Cancel changes nothing.
    ''' </summary>
    Private Sub TextBox_FcolorAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FcolorAll.Click
        '線の色を全て変更
        Dim dlg As New ColorDialog()

        ' The dialog opens on the common swatch's current colour.
        dlg.Color = TextBox_FcolorAll.BackColor

        '最初からユーザー設定色を開いておく
        dlg.AllowFullOpen = True
        'ソリッドのみ（それ以外不可）で開く
        dlg.SolidColorOnly = False

        'はじめから作成されているカスタムカラーを設定する
        With dlg
            ' Sixteen preset entries fill the dialog's custom colour slots; the other colour
            ' dialogs in this form set the same list.
            .CustomColors = New Integer() {51, 102, 153, 204,
                13056, 13107, 13158, 13209, 13260,
                26112, 26163, 26214, 26265, 26316,
                39168, 39219}
        End With

        If dlg.ShowDialog() = DialogResult.OK Then
            TextBox_FcolorAll.BackColor = dlg.Color
            TextBox_F1color.BackColor = dlg.Color
            TextBox_F2color.BackColor = dlg.Color
            TextBox_F3color.BackColor = dlg.Color
            TextBox_F4color.BackColor = dlg.Color

            MainForm.Box1Layout.Pencolor = dlg.Color
            MainForm.Box2Layout.Pencolor = dlg.Color
            MainForm.Box3Layout.Pencolor = dlg.Color
            MainForm.Box4Layout.Pencolor = dlg.Color

            My.Settings.F1color = dlg.Color
            My.Settings.F2color = dlg.Color
            My.Settings.F3color = dlg.Color
            My.Settings.F4color = dlg.Color
        End If
    End Sub

    ''' <summary>
    ''' Per-frame line colour. The dialog opens on the common swatch's colour, not the clicked one.
    ''' On OK the clicked swatch and the frame chosen by its Tag ("01" to "04") get the colour.
    ''' </summary>
    Private Sub TextBox_F1color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_F1color.Click, TextBox_F2color.Click, TextBox_F3color.Click, TextBox_F4color.Click
        '線の色を変更
        Dim dlg As New ColorDialog()

        dlg.Color = TextBox_FcolorAll.BackColor

        '最初からユーザー設定色を開いておく
        dlg.AllowFullOpen = True
        'ソリッドのみ（それ以外不可）で開く
        dlg.SolidColorOnly = False

        'はじめから作成されているカスタムカラーを設定する
        With dlg
            .CustomColors = New Integer() {51, 102, 153, 204,
                13056, 13107, 13158, 13209, 13260,
                26112, 26163, 26214, 26265, 26316,
                39168, 39219}
        End With

        If dlg.ShowDialog() = DialogResult.OK Then
            sender.BackColor = dlg.Color
            'Form色の指定
            Dim FrameNumber As Object = sender.Tag  '01,02,03,04
            Select Case FrameNumber
                Case "01"
                    MainForm.Box1Layout.Pencolor = dlg.Color
                    My.Settings.F1color = dlg.Color
                Case "02"
                    MainForm.Box2Layout.Pencolor = dlg.Color
                    My.Settings.F2color = dlg.Color
                Case "03"
                    MainForm.Box3Layout.Pencolor = dlg.Color
                    My.Settings.F3color = dlg.Color
                Case "04"
                    MainForm.Box4Layout.Pencolor = dlg.Color
                    My.Settings.F4color = dlg.Color
            End Select
        End If
    End Sub

    'GroupBox作業画像サイズ
    Private Sub RadioButton_Fullsize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Fullsize.CheckedChanged
        '原寸
        My.Settings.originalPicRatio = 1
        ' Stores 1, the value Load maps back to this button, in My.Settings and in the shared
        ' whatPicSize.
        whatPicSize = 1
    End Sub
    Private Sub RadioButton_half_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_half.CheckedChanged
        '1/2
        My.Settings.originalPicRatio = 2
        ' 2 is the half-size setting in the mapping Load uses.
        whatPicSize = 2
    End Sub

    Private Sub RadioButton_quater_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_quater.CheckedChanged
        '1/4
        My.Settings.originalPicRatio = 4
        ' 4 is the quarter-size setting in the mapping Load uses.
        whatPicSize = 4
    End Sub
    Private Sub RadioButton_auto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_auto.CheckedChanged
        'auto magic mode
        My.Settings.originalPicRatio = 0
        ' 0 is the automatic setting in the mapping Load uses.
        whatPicSize = 0
    End Sub

    '文字の設定
    '   文字サンプル、フォント、サイズ、スタイル、カラー
    Private Sub Button_characterSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_characterSet.Click

        Dim FontDialog1 As New FontDialog()

        '現在のサンプルのフォント情報を持たせる
        FontDialog1.Font = RichTextBox_sample.Font
        FontDialog1.Color = RichTextBox_sample.ForeColor

        '最大限サイズを72に限定
        FontDialog1.MaxSize = 72
        '最小限サイズを10に限定
        FontDialog1.MinSize = 10
        '存在しないフォントやスタイルを選択した場合にエラーメッセージを表示する
        FontDialog1.FontMustExist = True
        '縦書きにはT@を表示する
        FontDialog1.AllowVerticalFonts = True
        'フォントの色を指定できるようにする
        FontDialog1.ShowColor = True
        '打ち消し線や下線、テキストの色などの指定ボックスを表示する
        FontDialog1.ShowEffects = True
        '選択できるフォントを固定ピッチフォントだけでなくシンボルフォントも表示する
        FontDialog1.FixedPitchOnly = False
        'ベクタフォントの選択を許可する
        FontDialog1.AllowVectorFonts = True

        ' The boxes are reloaded from the stored colour and the sample's font (the stored one, or
        ' the form's initial font when none is stored) first, so after a cancel they show those.
        RichTextBox_sample.ForeColor = My.Settings.fontcolor
        TextBox_fontstyle.Text = RichTextBox_sample.Font.Style
        TextBox_fontname.Text = RichTextBox_sample.Font.Name
        TextBox_fontsize.Text = RichTextBox_sample.Font.Size
        ' Any result other than Cancel counts as accepted.
        If (FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
            RichTextBox_sample.Font = FontDialog1.Font
            RichTextBox_sample.ForeColor = FontDialog1.Color
            ' ToString gives the style names, e.g. "Bold, Italic", rather than the number shown by
            ' Load.
            TextBox_fontstyle.Text = FontDialog1.Font.Style.ToString()  'System.FontStyleを直接代入できない strで代入しておく
            TextBox_fontname.Text = FontDialog1.Font.Name
            TextBox_fontsize.Text = FontDialog1.Font.Size.ToString
            TextBox_fontcolor.BackColor = FontDialog1.Color
            My.Settings.fontinfo = FontDialog1.Font
            My.Settings.fontcolor = FontDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Checks only that the folder part of the typed path exists, e.g. C:\logs\app.log needs
    ''' C:\logs. On success asfolderChanged is cleared. On failure the text is kept, asfolderChanged
    ''' stays True, and a message is shown.
    ''' </summary>
    Private Sub TextBox_LogFilepath_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_LogFilepath.Leave
        Dim dirpath As String

        Dim logPath As String = TextBox_LogFilepath.Text
        dirpath = IO.Path.GetDirectoryName(logPath)

        If IO.Directory.Exists(dirpath) = False Then
            MessageBox.Show("指定されたフォルダは存在しません。" +
              "正しいフォルダ名を指定して下さい。",
              "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            asfolderChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Any edit marks the log path as changed; the Leave check and the folder dialog clear the
    ''' mark.
    ''' </summary>
    Private Sub TextBox_LogFilepath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_LogFilepath.TextChanged
        asfolderChanged = True
    End Sub


    ''' <summary>
    ''' Replaces empty text with "0" so a later CInt on the box succeeds; any other text is left as
    ''' it is.
    ''' </summary>
    Public Sub ZeroIfEmpty(ByRef targettextbox As TextBox)

        If targettextbox.Text = "" Then
            targettextbox.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' During Load it only records that it fired. When unchecked it clears all four frames. When
    ''' checked it warns if the selected frame is beyond the current frame type, checks both offsets
    ''' against that slot's ViewBox, then marks the slot and copies the offsets and the signature1
    ''' font, colour and A value into it.
    ''' </summary>
    Private Sub CheckBox_copyright_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_copyright.CheckedChanged
        'copyright設定
        Dim fralimit As Integer
        Dim intFromBottom As Integer
        Dim intFromLeft As Integer
        If loadOrganaize = True Then
            FormloadFirerun = True
            Return
        End If

        If (Not CheckBox_copyright.Checked) Then
            'copyrigthが無効にされた場合
            MainForm.Box1Layout.sigison = False
            MainForm.Box2Layout.sigison = False
            MainForm.Box3Layout.sigison = False
            MainForm.Box4Layout.sigison = False

            Return
        End If

        ' No selection gives Nothing, and the check stops here before any frame is marked.
        Dim targetsignature As String = ComboBox_copyrightFrame.SelectedItem   'comboboxを選択しているので、value値は変わらない 
        If targetsignature Is Nothing Then
            MessageBox.Show("Copyrightのフレーム番号に空白は許されません。",
             "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        targetsignature = targetsignature.Replace("F", "")
        Dim targetsig As AnnotationState = MainForm.Slots(Integer.Parse(targetsignature) - 1)
        Dim int_targetfra As Integer = Integer.Parse(targetsignature)       '01,02,03,04 の数字部分 

        'copyrightされた時、各種設定を行う
        '            intFromBottom 下端からの予定値
        '            intFromLeft 左端からの予定値
        Try
            '現在のフレームタイプで使えるフレーム数
            Select Case AppState.CurrentFrameTag
                Case "01"
                    fralimit = 1
                Case "02", "03"
                    fralimit = 2
                Case "04", "05", "06"
                    fralimit = 3
                Case "07", "08", "09"
                    fralimit = 4
            End Select

            If int_targetfra > fralimit Then
                MessageBox.Show("現在のタイプには、指定されたフレームがないため、このCopyrightは表示されません。",
                  "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Integer.Parse throws on empty or non-numeric text, and the Catch then unchecks the
            ' box. The bottom offset must lie from 5 to the slot's ViewBox height, e.g. 5..300 for
            ' height 300. A range failure returns with the box still checked and the slot
            ' unchanged.
            intFromBottom = Integer.Parse(TextBox_FromBottom.Text)
            If (intFromBottom < 5 Or intFromBottom > targetsig.ViewBox.Height) Then
                MessageBox.Show("下からの位置の指定に間違いがあります。" +
              "修正して下さい。",
              "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            targetsig.sigFromBottom = intFromBottom
            intFromLeft = Integer.Parse(TextBox_FromLeft.Text)
            ' The left offset may be 0 up to the ViewBox width, inclusive.
            If (intFromLeft < 0 Or intFromLeft > targetsig.ViewBox.Width) Then
                MessageBox.Show("左からの位置の指定に間違いがあります。" +
              "修正して下さい。",
              "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            targetsig.sigFromLeft = intFromLeft
            targetsig.sigison = True
            targetsig.sigfont = My.Settings.signature1Font
            targetsig.sigcolor = My.Settings.signature1Color
            targetsig.sigA = My.Settings.signature1A

        Catch ex As Exception
            MessageBox.Show("Copyright表示の設定に何らかの間違いがあります。" +
              "修正して下さい。",
              "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Unchecking re-enters this handler with loadOrganaize False, and that call clears all
            ' four frames.
            CheckBox_copyright.Checked = False
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Every selection clears all four frames first, so at most one frame has sigison set
    ''' afterwards, and only while the copyright is on (CheckBox_copyright, on load the setting).
    ''' </summary>
    Private Sub ComboBox_copyrightFrame_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_copyrightFrame.SelectedIndexChanged
        MainForm.Box1Layout.sigison = False
        MainForm.Box2Layout.sigison = False
        MainForm.Box3Layout.sigison = False
        MainForm.Box4Layout.sigison = False

        '"F"の部分を取り除く
        Dim targetsignature As String = ComboBox_copyrightFrame.SelectedItem()

        targetsignature = targetsignature.Replace("F", "")

        ' Item "F2" becomes index 1; Slots is indexed by frame number minus one.
        Dim targetsig As AnnotationState = MainForm.Slots(Integer.Parse(targetsignature) - 1)

        Dim intFromBottom As Integer
        Dim intFromLeft As Integer

        '
        'フレームの位置に制限がある場合、追加変更必要
        '
        Try
            ' During Load, the chosen frame is marked (when the copyright is on) without checking
            ' the offsets, because the text boxes may not hold their stored values yet.
            If (loadOrganaize = True) Then
                targetsig.sigison = My.Settings.CopyrightOn
                Return
            Else
                ' Same limits as the checkbox handler: bottom 5..height, left 0..width. Parse
                ' errors reach the Catch, which only shows a message.
                intFromBottom = Integer.Parse(Me.TextBox_FromBottom.Text)
                If (intFromBottom < 5 Or intFromBottom > targetsig.ViewBox.Height) Then
                    MessageBox.Show("下からの位置の指定に間違いがあります。" +
                     "修正して下さい。",
                     "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                targetsig.sigFromBottom = intFromBottom
                intFromLeft = Integer.Parse(Me.TextBox_FromLeft.Text)
                If (intFromLeft < 0 Or intFromLeft > targetsig.ViewBox.Width) Then
                    MessageBox.Show("左からの位置の指定に間違いがあります。" +
                     "修正して下さい。",
                     "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                targetsig.sigFromLeft = intFromLeft
                targetsig.sigison = CheckBox_copyright.Checked
                targetsig.sigfont = My.Settings.signature1Font
                targetsig.sigcolor = My.Settings.signature1Color
                targetsig.sigA = My.Settings.signature1A
            End If

        Catch ex As Exception
            MessageBox.Show("正の数字のみが入力可能です。修正して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the bottom offset to the selected slot when focus leaves the box, within 5..ViewBox
    ''' height. An exception from a missing selection or bad text shows the number message and
    ''' changes nothing.
    ''' </summary>
    Private Sub TextBox_FromBottom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_FromBottom.Leave
        Dim intFromBottom As Integer
        Try
            Dim targetsignature As String = ComboBox_copyrightFrame.SelectedItem

            targetsignature = targetsignature.Replace("F", "")
            Dim targetsig As AnnotationState = MainForm.Slots(Integer.Parse(targetsignature) - 1)
            intFromBottom = Integer.Parse(Me.TextBox_FromBottom.Text)
            If (intFromBottom < 5 Or intFromBottom > targetsig.ViewBox.Height) Then
                MessageBox.Show("下からの位置の指定に間違いがあります。" +
                 "修正して下さい。",
                 "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            targetsig.sigFromBottom = intFromBottom
        Catch ex As Exception
            MessageBox.Show("正の数字のみが入力可能です。修正して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the left offset to the selected slot when focus leaves the box, within 0..ViewBox
    ''' width. Errors are handled as in the bottom-offset check.
    ''' </summary>
    Private Sub TextBox_FromLeft_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_FromLeft.Leave
        Dim intFromLeft As Integer
        Try
            Dim targetsignature As String = ComboBox_copyrightFrame.SelectedItem
            targetsignature = targetsignature.Replace("F", "")
            Dim targetsig As AnnotationState = MainForm.Slots(Integer.Parse(targetsignature) - 1)

            intFromLeft = Integer.Parse(Me.TextBox_FromLeft.Text)
            If (intFromLeft < 0 Or intFromLeft > targetsig.ViewBox.Width) Then
                MessageBox.Show("左からの位置の指定に間違いがあります。" +
                 "修正して下さい。",
                 "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            targetsig.sigFromLeft = intFromLeft
        Catch ex As Exception
            MessageBox.Show("正の数字のみが入力可能です。修正して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Digits and backspace only, so offsets can be typed only as non-negative whole numbers.
    ''' </summary>
    Private Sub TextBox_FromBottom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_FromBottom.KeyPress, TextBox_FromLeft.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Frame 1 takes signature1Font and frames 2 to 4 all take signature5Font. Any other number
    ''' leaves selectedFont as Nothing, and that is what gets assigned.
    ''' </summary>
    Public Sub ApplyFrameFont(ByVal targetsig As AnnotationState, ByVal selectedNumber As Integer)
        Dim selectedFont As Font
        Select Case selectedNumber
            Case 1
                selectedFont = My.Settings.signature1Font
            Case 2
                selectedFont = My.Settings.signature5Font
            Case 3
                selectedFont = My.Settings.signature5Font
            Case 4
                selectedFont = My.Settings.signature5Font
        End Select
        targetsig.sigfont = selectedFont
    End Sub

    Private Sub CheckBox_Framechange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Framechange.CheckedChanged
    End Sub

    Private Sub SetupForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        loadOrganaize = False
        If FormloadFirerun = True Then
            FormloadFirerun = False
            CheckBox_copyright_CheckedChanged(sender, e)
        End If
    End Sub

    'ダイアログによる色設定 (この関数はダイアログを用いる)
    Public Function ShowColorPicker() As Color
        ' Returns the colour picked, or Color.Empty, the default of the Color structure, when the
        ' dialog is cancelled.
        Dim dlg As New ColorDialog()
        Dim rgbcolor As Color
        dlg.Color = TextBox_FcolorAll.BackColor

        '最初からユーザー設定色を開いておく
        dlg.AllowFullOpen = True
        'ソリッドのみ（それ以外不可）で開く
        dlg.SolidColorOnly = False

        'はじめから作成されているカスタムカラーを設定する
        With dlg
            .CustomColors = New Integer() {51, 102, 153, 204,
                13056, 13107, 13158, 13209, 13260,
                26112, 26163, 26214, 26265, 26316,
                39168, 39219}
        End With

        If dlg.ShowDialog() = DialogResult.OK Then
            rgbcolor = dlg.Color
        End If

        Return rgbcolor
    End Function

    ''' <summary>
    ''' Background colour per frame. The dialog opens on the common line-colour swatch, not on the
    ''' clicked background swatch.
    ''' </summary>
    Private Sub TextBox_F1backcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_F1backcolor.Click, TextBox_F2backcolor.Click, TextBox_F3backcolor.Click, TextBox_F4backcolor.Click
        '背景色を変更
        Dim dlg As New ColorDialog()

        dlg.Color = TextBox_FcolorAll.BackColor

        '最初からユーザー設定色を開いておく
        dlg.AllowFullOpen = True
        'ソリッドのみ（それ以外不可）で開く
        dlg.SolidColorOnly = False

        'はじめから作成されているカスタムカラーを設定する
        With dlg
            .CustomColors = New Integer() {51, 102, 153, 204,
                13056, 13107, 13158, 13209, 13260,
                26112, 26163, 26214, 26265, 26316,
                39168, 39219}
        End With

        ' Tag "01" to "04" selects which MainForm picture box and background setting change.
        If dlg.ShowDialog() = DialogResult.OK Then
            sender.BackColor = dlg.Color
            'Form色の指定
            Dim FrameNumber As Object = sender.Tag  '01,02,03,04
            Select Case FrameNumber
                Case "01"
                    MainForm.PictureBox1.BackColor = dlg.Color
                    My.Settings.F1backcolor = dlg.Color
                Case "02"
                    MainForm.PictureBox2.BackColor = dlg.Color
                    My.Settings.F2backcolor = dlg.Color
                Case "03"
                    MainForm.PictureBox3.BackColor = dlg.Color
                    My.Settings.F3backcolor = dlg.Color
                Case "04"
                    MainForm.PictureBox4.BackColor = dlg.Color
                    My.Settings.F4backcolor = dlg.Color
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When already registered, re-registration needs Ctrl+Alt held during the click and a Yes; it
    ''' then sets gesaru and goes on, and otherwise it stops. The key text is passed to
    ''' LicenseCheck.RegisterLicenseKey. On success the button, key box, path, alreadyLi and
    ''' MainForm's edition label are updated.
    ''' </summary>
    Private Sub Button_Resister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Resister.Click
        Dim bufmachine_id As String
        Dim resisterok As Boolean

        bufmachine_id = TextBox_LIcenseKey.Text
        If (alreadyLi = True) Then
            ' ModifierKeys is read at click time. Each mask must match, and extra keys such as
            ' Shift do not block the check.
            If ((Control.ModifierKeys And Keys.Control) = Keys.Control And (Control.ModifierKeys And Keys.Alt) = Keys.Alt) Then
                Dim result As DialogResult =
    MessageBox.Show("このまま認証処理を続行すると、再認証の処理が行われますが、場合によっては認証が取り消されることもあります、" +
    vbNewLine + "このまま処理を続行しますか？",
    "確認",
    MessageBoxButtons.YesNo,
    MessageBoxIcon.Exclamation,
    MessageBoxDefaultButton.Button2)

                If (result = DialogResult.No) Then
                    Return
                End If
                gesaru = True
            Else
                MsgBox("ライセンスキーは、既に登録済です")
                Return
            End If
        End If

        'メッセージエリアをクリア
        Label_msg.Text = "ライセンスキー登録処理中。暫くお待ちください。"
        ' Update repaints the label before the registration call, so the message shows while that
        ' call runs.
        Label_msg.Update()
        resisterok = LicenseCheck.RegisterLicenseKey(bufmachine_id)

        If resisterok = True Then
            Button_Resister.Text = "登録済"
            Button_Resister.Update()
            TextBox_LIcenseKey.Enabled = False
            TextBox_LIcenseKey.Update()
            TextBox_LicensePath.Text = My.Settings.Licensefilepath
            TextBox_LicensePath.Update()
            alreadyLi = True
            MainForm.Label_ProVer.Text = "ライセンス版"

            Label_msg.Text = "ライセンスキー登録処理終了"
            MessageBox.Show("aucImageLicense.txt ファイルをUSBメモリなど外部ファイルに保存しておいて下さい。" + vbNewLine +
                "aucImageを再認証する場合に必要となります。" +
                vbNewLine + vbNewLine +
                "PCの故障などで保存しておいたファイルがなくなってしまうと、再認証ができなくなります。" +
                vbNewLine +
                "必ず外部ファイルにコピーして保存しておいて下さい。",
                "注意",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)

        Else
            Label_msg.Text = "ライセンスキー登録処理が失敗しました。"
        End If
        Label_msg.Update()
    End Sub
    ''' <summary>
    ''' Digits, plus, minus and backspace are allowed in any position, so text such as "--" can
    ''' reach the TextChanged check and fail parsing there.
    ''' </summary>
    Private Sub BrightnessKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_BrightnessAdjust.KeyPress, TextBox_ContrastAdjust.KeyPress
        '数字以外入力制限
        If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
            If e.KeyChar <> "+"c And e.KeyChar <> "-"c And e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks every edit. Empty text is ignored, a lone sign stores 0 as a step toward a signed
    ''' number, and other text must parse as a number from -3 to 3. Single.TryParse writes into the
    ''' Integer variable through conversion, so "1.6" is stored as 2.
    ''' </summary>
    Private Sub BrightnessAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_BrightnessAdjust.TextChanged
        Dim valStr As String = Me.TextBox_BrightnessAdjust.Text
        Dim bright As Integer
        Dim converted As Boolean
        If valStr = "" Then
            Return
        End If
        If (valStr = "+") Or (valStr = "-") Then
            My.Settings.BrightnessAdjust = 0
            Return
        End If
        converted = Single.TryParse(valStr, bright)
        If converted = False Then
            MessageBox.Show("補正値として1桁の数値を指定して下さい",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The test uses the converted whole number, so "3.4" becomes 3 and passes while "3.6"
        ' becomes 4 and fails.
        If bright > 3 Or bright < -3 Then
            MessageBox.Show("補正値として-3から+3のみが指定できます。正しい数値を指定して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        My.Settings.BrightnessAdjust = bright
    End Sub

    ''' <summary>
    ''' Same rules as the brightness box: empty is ignored, a lone sign stores 0, and a parsed value
    ''' rounded to a whole number must lie in -3..3.
    ''' </summary>
    Private Sub ContrastAdjust_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_ContrastAdjust.TextChanged
        Dim valStr As String = Me.TextBox_ContrastAdjust.Text
        Dim contrast As Integer
        Dim converted As Boolean

        If valStr = "" Then
            Return
        End If
        If (valStr = "+") Or (valStr = "-") Then
            My.Settings.ContrastAdjust = 0
            Return
        End If

        converted = Single.TryParse(valStr, contrast)
        If converted = False Then
            MessageBox.Show("補正値として1桁の数値を指定して下さい",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If contrast > 3 Or contrast < -3 Then
            MessageBox.Show("補正値として-3から+3のみが指定できます。正しい数値を指定して下さい。",
            "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        My.Settings.ContrastAdjust = contrast
    End Sub


    ''' <summary>
    ''' This writes the settings and the swatches only; MainForm's picture boxes keep their current
    ''' colours here.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        'frame枠の背景色を初期化する
        TextBox_F1backcolor.BackColor = Color.BlanchedAlmond
        My.Settings.F1backcolor = Color.BlanchedAlmond
        TextBox_F2backcolor.BackColor = Color.LightYellow
        My.Settings.F2backcolor = Color.LightYellow
        TextBox_F3backcolor.BackColor = Color.Pink
        My.Settings.F3backcolor = Color.Pink
        TextBox_F4backcolor.BackColor = Color.Thistle
        My.Settings.F4backcolor = Color.Thistle
    End Sub


    ''' <summary>
    ''' Without Ctrl+Alt held it needs a registered license; with both held it goes on regardless.
    ''' deleteLicence is cleared before the modal EighthForm opens, so only a True set while it is
    ''' open counts as a reset.
    ''' </summary>
    Private Sub Button_deleteLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_deleteLicense.Click
        '注意が必要なため、Ctrl+Altキー同時押しで未認証でも処理を実行できるようにする
        If ((Control.ModifierKeys And Keys.Control) = Keys.Control And (Control.ModifierKeys And Keys.Alt) = Keys.Alt) Then
        Else
            If alreadyLi = False Then
                MsgBox("現在、ライセンス認証されていません。")
                Return
            End If
        End If

        deleteLicence = False
        Dim dialog As New EighthForm
        dialog.ShowDialog()

        ' On reset the key box is emptied and re-enabled and the button caption returns to its
        ' unregistered text.
        If deleteLicence = True Then
            Label_msg.Text = "ライセンスキーがリセットされました。"
            Label_msg.Update()
            TextBox_LIcenseKey.Text = ""
            TextBox_LIcenseKey.Enabled = True
            TextBox_LIcenseKey.Update()
            Button_Resister.Text = "認証"
            Button_Resister.Update()
            TextBox_LicensePath.Text = ""
            TextBox_LicensePath.Update()
            MsgBox("ライセンスキーがリセットされました。")
        Else
            Label_msg.Text = "ライセンスキーのリセット操作はキャンセルされました。"
            Label_msg.Update()
        End If
    End Sub

    ''' <summary>
    ''' On OK the chosen file becomes both the shown path and Licensefilepath at once, independent
    ''' of Button_setup_Click.
    ''' </summary>
    Private Sub buttonLicenseRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLicenseRef.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Title = "ライセンスファイルの指定"
        ofd.InitialDirectory = "C:\"
        ofd.FilterIndex = 2
        If ofd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            TextBox_LicensePath.Text = ofd.FileName
            My.Settings.Licensefilepath = ofd.FileName
        End If
    End Sub

    ''' <summary>
    ''' Builds a diagnostic text from every value under the program's current-user registry key, the
    ''' blue part of two colour settings, the OS version, the Windows product id, a fixed version
    ''' tag, the per-user settings file and the program's exe.config. The text is encrypted through
    ''' LicenseCheck.EncryptAes, and the result is written to a fixed file in Documents.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim configText As String
        Dim cF5Color As Color
        Dim cF6Color As Color
        Dim SamplePath As String
        Dim wf5 As IO.StreamWriter
        Dim OSInfo As OperatingSystem
        Dim iOStype As String
        Dim diagusePath As String = ""
        Dim systemInfo As String = ""

        'レジストリ情報を読み込む
        Dim regkey As RegistryKey
        Dim machine_id As String

        ' CreateSubKey opens the key, or creates it if absent, so the loop sees an empty name list
        ' rather than a missing key.
        regkey = Registry.CurrentUser.CreateSubKey("Software\EvreTra\aucimage")
        Dim sampleName As String() = regkey.GetValueNames
        Dim diagnosisformat As String = ""
        Dim subKeyname As String

        For Each subKeyname In sampleName
            ' Each value becomes one line "name= KIND : value", with DWORD and string values
            ' labelled by kind and all others by a fixed label.
            Select Case regkey.GetValueKind(subKeyname)
                Case RegistryValueKind.DWord
                    diagnosisformat += subKeyname + "="
                    diagnosisformat += " REG_DWORD : "
                    diagnosisformat += regkey.GetValue(subKeyname).ToString + vbNewLine
                Case RegistryValueKind.String
                    diagnosisformat += subKeyname + "="
                    diagnosisformat += " REG_SZ : "
                    diagnosisformat += regkey.GetValue(subKeyname) + vbNewLine
                Case Else
                    diagnosisformat += subKeyname + "="
                    diagnosisformat += " FUMEI : "
                    diagnosisformat += regkey.GetValue(subKeyname).ToString + vbNewLine
            End Select
        Next
        regkey.Close()

        cF5Color = My.Settings.F5forecolor
        cF6Color = My.Settings.F6forecolor

        ' Only the B component of each colour is written, e.g. a colour with blue 255 gives
        ' "F5fore= 255".
        diagusePath += "F5fore= "
        diagusePath += cF5Color.B.ToString + vbNewLine
        diagusePath += "F6fore= "
        diagusePath += cF6Color.B.ToString + vbNewLine
        OSInfo = Environment.OSVersion
        ' Major and minor only, e.g. "10.0".
        iOStype = OSInfo.Version.Major.ToString + "." + OSInfo.Version.Minor.ToString
        systemInfo += "OS_Ver= " + iOStype + vbNewLine
        machine_id = LicenseCheck.GetWindowsProductId()
        systemInfo += "Machine_id= " + machine_id + vbNewLine
        systemInfo += "AppliVer= V01-L01" + vbNewLine

        'ユーザー設定ファイルを読み込む
        'プロジェクトのプロパティの設定タブから画面で設定している値の場合

        Dim UserConfigPath As String
        ' PerUserRoamingAndLocal yields the path of the local per-user settings file that
        ' My.Settings saves to.
        Dim config As System.Configuration.Configuration =
    System.Configuration.ConfigurationManager.OpenExeConfiguration(
        System.Configuration.ConfigurationUserLevel.PerUserRoamingAndLocal)
        UserConfigPath = config.FilePath
        'フォルダパス
        Dim fn As String = UserConfigPath
        ' Before the first close there is no per-user settings file: the settings part stays empty.
        Try
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(fn, System.Text.Encoding.GetEncoding("utf-8"))
            configText = sr.ReadToEnd
            sr.Close()
        Catch ex As IO.IOException
        End Try

        'exe.configを読んで出力する
        Dim programPath As String
        Dim ProgramFilesFolder As String
        ' The exe.config is read from a fixed folder under Program Files (x86), not from the
        ' folder of the running program.
        ProgramFilesFolder = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)
        programPath = ProgramFilesFolder + "\aucImage" + "\aucImage.exe.config"
        Dim configEXE As IO.StreamReader
        Dim configExeText As String
        configEXE = New IO.StreamReader(programPath, Encoding.GetEncoding("utf-8"))
        configExeText = configEXE.ReadToEnd
        configEXE.Close()
        ' Sections are joined in a fixed order with blank lines between them: registry values,
        ' colours, system info, user settings and exe.config.
        Dim diagnosticFile As String = diagnosisformat + vbNewLine + diagusePath + vbNewLine + systemInfo + vbNewLine + configText + vbNewLine + vbNewLine + configExeText
        '診断データを暗号化する
        SamplePath = LicenseCheck.EncryptAes(diagnosticFile, "copyrightaucimageDump.txt")

        'StreamWriter に渡すパスとエンコードを指定している 
        Dim myDocument As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim newDemofoldername = myDocument + "\aucImageDIAG.txt"

        ' Warns before overwriting. The write then replaces the file (append False) in Shift-JIS,
        ' and a write failure is reported while the path is still shown below.
        If System.IO.File.Exists(newDemofoldername) = True Then
            MsgBox("aucImageDIAG.txt ファイルは上書きされます。" + vbNewLine +
    "現在、他のプログラムで、このファイルを使用していないことを確認して下さい。")
        End If
        Try
            wf5 = New IO.StreamWriter(newDemofoldername, False, System.Text.Encoding.GetEncoding("shift-jis"))
            wf5.Write(SamplePath)
            wf5.Close()
        Catch ex As Exception
            MsgBox("新しいaucImageDIAG.txtファイルが作成できませんでした。" + vbNewLine + " aucImageDIAG.txtファイルをオープンしているプログラムを停止して、再試行して下さい。")
        End Try
        TextBox_DiagFile.Text = newDemofoldername
    End Sub
    ''' <summary>
    ''' After confirmation it keeps five settings (two fore colours, license path, Url and line
    ''' colour), resets all others to their defaults, restores the five and saves at once.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Dim ans As DialogResult = MessageBox.Show("この処理を行うと、プログラムの設定はインストール直後の状態に戻り、" + vbNewLine +
    "今までの設定が無効になります。（ライセンス状態は変わりません。" + vbNewLine +
    "場合によっては、予測しない事態が発生する可能性もあります." +
    vbNewLine + vbNewLine +
    "本当によろしいですか？",
    "確認",
    MessageBoxButtons.OKCancel,
    MessageBoxIcon.Exclamation,
    MessageBoxDefaultButton.Button2)
        If (ans = DialogResult.Cancel) Then
            Return
        End If

        Dim cF5forecolor As Color
        Dim cF6forecolor As Color
        Dim licenseFile As String
        Dim langStore As String
        Dim lineColorStore As Color

        'いくつか保持すべき設定項目があるため、それを保持する
        '　1)ForeColor、2)ライセンスpath、3)Url、4)線の色
        cF5forecolor = My.Settings.F5forecolor
        cF6forecolor = My.Settings.F6forecolor
        licenseFile = My.Settings.Licensefilepath
        langStore = My.Settings.Url
        lineColorStore = My.Settings.Linecolor

        '初期化処理を行う
        My.Settings.Reset()

        My.Settings.F5forecolor = cF5forecolor
        My.Settings.F6forecolor = cF6forecolor
        My.Settings.Licensefilepath = licenseFile
        My.Settings.Url = langStore
        My.Settings.Linecolor = lineColorStore
        ' Save writes the reset at once. Values already copied into this form and MainForm are not
        ' refreshed here, hence the restart request.
        My.Settings.Save()
        MsgBox("設定は初期状態に戻されました." + vbNewLine +
    "プログラムを再起動して下さい。")
    End Sub

    Private Sub Button_help2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_help2.Click
        Dim helpfile As String
        helpfile = "AucimageHelp.chm"
        ' Shows the compiled help file named above, with this form as the owner window.
        Help.ShowHelp(Me, helpfile)
    End Sub
End Class
End Namespace
