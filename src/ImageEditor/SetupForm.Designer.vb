Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_LogFilepath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox_override = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_LRrate = New System.Windows.Forms.TextBox()
        Me.TextBox_UpDownrate = New System.Windows.Forms.TextBox()
        Me.Button_setup = New System.Windows.Forms.Button()
        Me.TextBox_wheel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox_Framechange = New System.Windows.Forms.CheckBox()
        Me.TextBox_Fwidthall = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_F1width = New System.Windows.Forms.TextBox()
        Me.TextBox_F2width = New System.Windows.Forms.TextBox()
        Me.TextBox_F3width = New System.Windows.Forms.TextBox()
        Me.TextBox_F3color = New System.Windows.Forms.TextBox()
        Me.TextBox_F2color = New System.Windows.Forms.TextBox()
        Me.TextBox_F1color = New System.Windows.Forms.TextBox()
        Me.TextBox_FcolorAll = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox_F4backcolor = New System.Windows.Forms.TextBox()
        Me.TextBox_F3backcolor = New System.Windows.Forms.TextBox()
        Me.TextBox_F2backcolor = New System.Windows.Forms.TextBox()
        Me.TextBox_F1backcolor = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_F4color = New System.Windows.Forms.TextBox()
        Me.TextBox_F4width = New System.Windows.Forms.TextBox()
        Me.RadioButton_Fullsize = New System.Windows.Forms.RadioButton()
        Me.RadioButton_half = New System.Windows.Forms.RadioButton()
        Me.RadioButton_quater = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton_auto = New System.Windows.Forms.RadioButton()
        Me.TextBox_defaultFilename = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button_characterSet = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox_fontname = New System.Windows.Forms.TextBox()
        Me.TextBox_fontsize = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox_fontstyle = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox_sample = New System.Windows.Forms.RichTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox_fontcolor = New System.Windows.Forms.TextBox()
        Me.ComboBox_copyrightFrame = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox_FromBottom = New System.Windows.Forms.TextBox()
        Me.TextBox_FromLeft = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBox_copyright = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox_LIcenseKey = New System.Windows.Forms.TextBox()
        Me.Button_Resister = New System.Windows.Forms.Button()
        Me.Label_msg = New System.Windows.Forms.Label()
        Me.TextBox_BrightnessAdjust = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox_ContrastAdjust = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button_deleteLicense = New System.Windows.Forms.Button()
        Me.Group_License = New System.Windows.Forms.GroupBox()
        Me.ButtonLicenseRef = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox_DiagFile = New System.Windows.Forms.TextBox()
        Me.TextBox_LicensePath = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button_help2 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Group_License.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_LogFilepath
        '
        Me.TextBox_LogFilepath.Location = New System.Drawing.Point(134, 436)
        Me.TextBox_LogFilepath.Name = "TextBox_LogFilepath"
        Me.TextBox_LogFilepath.ReadOnly = True
        Me.TextBox_LogFilepath.Size = New System.Drawing.Size(468, 19)
        Me.TextBox_LogFilepath.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 441)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Logファイルのパス"
        '
        'CheckBox_override
        '
        Me.CheckBox_override.AutoSize = True
        Me.CheckBox_override.Checked = True
        Me.CheckBox_override.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_override.Location = New System.Drawing.Point(14, 37)
        Me.CheckBox_override.Name = "CheckBox_override"
        Me.CheckBox_override.Size = New System.Drawing.Size(265, 16)
        Me.CheckBox_override.TabIndex = 4
        Me.CheckBox_override.Text = "イメージファイルを保存する時、上書きの警告を出す"
        Me.CheckBox_override.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "左右カーソルの方向と感度　±20"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "上下カーソルの方向と感度　±20"
        '
        'TextBox_LRrate
        '
        Me.TextBox_LRrate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_LRrate.Location = New System.Drawing.Point(11, 19)
        Me.TextBox_LRrate.Name = "TextBox_LRrate"
        Me.TextBox_LRrate.Size = New System.Drawing.Size(34, 19)
        Me.TextBox_LRrate.TabIndex = 8
        '
        'TextBox_UpDownrate
        '
        Me.TextBox_UpDownrate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_UpDownrate.Location = New System.Drawing.Point(11, 45)
        Me.TextBox_UpDownrate.Name = "TextBox_UpDownrate"
        Me.TextBox_UpDownrate.Size = New System.Drawing.Size(34, 19)
        Me.TextBox_UpDownrate.TabIndex = 9
        '
        'Button_setup
        '
        Me.Button_setup.Location = New System.Drawing.Point(602, 12)
        Me.Button_setup.Name = "Button_setup"
        Me.Button_setup.Size = New System.Drawing.Size(110, 23)
        Me.Button_setup.TabIndex = 10
        Me.Button_setup.Text = "設定を完了する"
        Me.Button_setup.UseVisualStyleBackColor = True
        '
        'TextBox_wheel
        '
        Me.TextBox_wheel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_wheel.Location = New System.Drawing.Point(11, 72)
        Me.TextBox_wheel.Name = "TextBox_wheel"
        Me.TextBox_wheel.Size = New System.Drawing.Size(34, 19)
        Me.TextBox_wheel.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "ホイールの方向と感度 ±10"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(647, 45)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "キャンセル"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox_Framechange
        '
        Me.CheckBox_Framechange.AutoSize = True
        Me.CheckBox_Framechange.Checked = True
        Me.CheckBox_Framechange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Framechange.Location = New System.Drawing.Point(14, 59)
        Me.CheckBox_Framechange.Name = "CheckBox_Framechange"
        Me.CheckBox_Framechange.Size = New System.Drawing.Size(203, 16)
        Me.CheckBox_Framechange.TabIndex = 14
        Me.CheckBox_Framechange.Text = "フレームタイプを変える時の警告を出す"
        Me.CheckBox_Framechange.UseVisualStyleBackColor = True
        '
        'TextBox_Fwidthall
        '
        Me.TextBox_Fwidthall.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_Fwidthall.Location = New System.Drawing.Point(67, 59)
        Me.TextBox_Fwidthall.Name = "TextBox_Fwidthall"
        Me.TextBox_Fwidthall.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_Fwidthall.TabIndex = 15
        Me.TextBox_Fwidthall.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(58, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "線の太さ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(108, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 12)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "線の色"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Frame 1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Frame 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 12)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Frame 3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Frame 4"
        '
        'TextBox_F1width
        '
        Me.TextBox_F1width.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F1width.Location = New System.Drawing.Point(67, 83)
        Me.TextBox_F1width.MaxLength = 1
        Me.TextBox_F1width.Name = "TextBox_F1width"
        Me.TextBox_F1width.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F1width.TabIndex = 22
        Me.TextBox_F1width.Tag = "01"
        Me.TextBox_F1width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_F2width
        '
        Me.TextBox_F2width.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F2width.Location = New System.Drawing.Point(67, 106)
        Me.TextBox_F2width.MaxLength = 11
        Me.TextBox_F2width.Name = "TextBox_F2width"
        Me.TextBox_F2width.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F2width.TabIndex = 23
        Me.TextBox_F2width.Tag = "02"
        Me.TextBox_F2width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_F3width
        '
        Me.TextBox_F3width.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F3width.Location = New System.Drawing.Point(67, 129)
        Me.TextBox_F3width.MaxLength = 1
        Me.TextBox_F3width.Name = "TextBox_F3width"
        Me.TextBox_F3width.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F3width.TabIndex = 24
        Me.TextBox_F3width.Tag = "03"
        Me.TextBox_F3width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_F3color
        '
        Me.TextBox_F3color.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F3color.Location = New System.Drawing.Point(113, 130)
        Me.TextBox_F3color.Name = "TextBox_F3color"
        Me.TextBox_F3color.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F3color.TabIndex = 28
        Me.TextBox_F3color.Tag = "03"
        '
        'TextBox_F2color
        '
        Me.TextBox_F2color.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F2color.Location = New System.Drawing.Point(113, 107)
        Me.TextBox_F2color.Name = "TextBox_F2color"
        Me.TextBox_F2color.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F2color.TabIndex = 27
        Me.TextBox_F2color.Tag = "02"
        '
        'TextBox_F1color
        '
        Me.TextBox_F1color.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F1color.Location = New System.Drawing.Point(113, 84)
        Me.TextBox_F1color.Name = "TextBox_F1color"
        Me.TextBox_F1color.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F1color.TabIndex = 26
        Me.TextBox_F1color.Tag = "01"
        '
        'TextBox_FcolorAll
        '
        Me.TextBox_FcolorAll.BackColor = System.Drawing.Color.White
        Me.TextBox_FcolorAll.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_FcolorAll.Location = New System.Drawing.Point(113, 60)
        Me.TextBox_FcolorAll.Name = "TextBox_FcolorAll"
        Me.TextBox_FcolorAll.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_FcolorAll.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.TextBox_F4backcolor)
        Me.GroupBox1.Controls.Add(Me.TextBox_F3backcolor)
        Me.GroupBox1.Controls.Add(Me.TextBox_F2backcolor)
        Me.GroupBox1.Controls.Add(Me.TextBox_F1backcolor)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox_F4color)
        Me.GroupBox1.Controls.Add(Me.TextBox_F4width)
        Me.GroupBox1.Controls.Add(Me.TextBox_F3color)
        Me.GroupBox1.Controls.Add(Me.TextBox_F2color)
        Me.GroupBox1.Controls.Add(Me.TextBox_F1color)
        Me.GroupBox1.Controls.Add(Me.TextBox_FcolorAll)
        Me.GroupBox1.Controls.Add(Me.TextBox_F3width)
        Me.GroupBox1.Controls.Add(Me.TextBox_F2width)
        Me.GroupBox1.Controls.Add(Me.TextBox_F1width)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBox_Fwidthall)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 196)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(285, 185)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "サブフレーム枠設定"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(177, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 24)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "背景色を初期化"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(153, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 37
        Me.Label24.Text = "背景色"
        '
        'TextBox_F4backcolor
        '
        Me.TextBox_F4backcolor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F4backcolor.Location = New System.Drawing.Point(161, 153)
        Me.TextBox_F4backcolor.Name = "TextBox_F4backcolor"
        Me.TextBox_F4backcolor.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F4backcolor.TabIndex = 36
        Me.TextBox_F4backcolor.Tag = "04"
        '
        'TextBox_F3backcolor
        '
        Me.TextBox_F3backcolor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F3backcolor.Location = New System.Drawing.Point(161, 129)
        Me.TextBox_F3backcolor.Name = "TextBox_F3backcolor"
        Me.TextBox_F3backcolor.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F3backcolor.TabIndex = 35
        Me.TextBox_F3backcolor.Tag = "03"
        '
        'TextBox_F2backcolor
        '
        Me.TextBox_F2backcolor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F2backcolor.Location = New System.Drawing.Point(161, 106)
        Me.TextBox_F2backcolor.Name = "TextBox_F2backcolor"
        Me.TextBox_F2backcolor.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F2backcolor.TabIndex = 34
        Me.TextBox_F2backcolor.Tag = "02"
        '
        'TextBox_F1backcolor
        '
        Me.TextBox_F1backcolor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F1backcolor.Location = New System.Drawing.Point(161, 83)
        Me.TextBox_F1backcolor.Name = "TextBox_F1backcolor"
        Me.TextBox_F1backcolor.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F1backcolor.TabIndex = 33
        Me.TextBox_F1backcolor.Tag = "01"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 12)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "全Frame"
        '
        'TextBox_F4color
        '
        Me.TextBox_F4color.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F4color.Location = New System.Drawing.Point(113, 154)
        Me.TextBox_F4color.Name = "TextBox_F4color"
        Me.TextBox_F4color.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F4color.TabIndex = 30
        Me.TextBox_F4color.Tag = "04"
        '
        'TextBox_F4width
        '
        Me.TextBox_F4width.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_F4width.Location = New System.Drawing.Point(68, 154)
        Me.TextBox_F4width.MaxLength = 1
        Me.TextBox_F4width.Name = "TextBox_F4width"
        Me.TextBox_F4width.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_F4width.TabIndex = 29
        Me.TextBox_F4width.Tag = "04"
        Me.TextBox_F4width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButton_Fullsize
        '
        Me.RadioButton_Fullsize.AutoSize = True
        Me.RadioButton_Fullsize.Location = New System.Drawing.Point(22, 43)
        Me.RadioButton_Fullsize.Name = "RadioButton_Fullsize"
        Me.RadioButton_Fullsize.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_Fullsize.TabIndex = 30
        Me.RadioButton_Fullsize.TabStop = True
        Me.RadioButton_Fullsize.Text = "原寸"
        Me.RadioButton_Fullsize.UseVisualStyleBackColor = True
        '
        'RadioButton_half
        '
        Me.RadioButton_half.AutoSize = True
        Me.RadioButton_half.Location = New System.Drawing.Point(22, 64)
        Me.RadioButton_half.Name = "RadioButton_half"
        Me.RadioButton_half.Size = New System.Drawing.Size(41, 16)
        Me.RadioButton_half.TabIndex = 31
        Me.RadioButton_half.TabStop = True
        Me.RadioButton_half.Text = "1/2"
        Me.RadioButton_half.UseVisualStyleBackColor = True
        '
        'RadioButton_quater
        '
        Me.RadioButton_quater.AutoSize = True
        Me.RadioButton_quater.Location = New System.Drawing.Point(22, 84)
        Me.RadioButton_quater.Name = "RadioButton_quater"
        Me.RadioButton_quater.Size = New System.Drawing.Size(41, 16)
        Me.RadioButton_quater.TabIndex = 32
        Me.RadioButton_quater.TabStop = True
        Me.RadioButton_quater.Text = "1/4"
        Me.RadioButton_quater.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton_auto)
        Me.GroupBox2.Controls.Add(Me.RadioButton_quater)
        Me.GroupBox2.Controls.Add(Me.RadioButton_half)
        Me.GroupBox2.Controls.Add(Me.RadioButton_Fullsize)
        Me.GroupBox2.Location = New System.Drawing.Point(276, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(101, 112)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "作業画像サイズ"
        '
        'RadioButton_auto
        '
        Me.RadioButton_auto.AutoSize = True
        Me.RadioButton_auto.Location = New System.Drawing.Point(22, 24)
        Me.RadioButton_auto.Name = "RadioButton_auto"
        Me.RadioButton_auto.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton_auto.TabIndex = 33
        Me.RadioButton_auto.TabStop = True
        Me.RadioButton_auto.Text = "Auto"
        Me.RadioButton_auto.UseVisualStyleBackColor = True
        '
        'TextBox_defaultFilename
        '
        Me.TextBox_defaultFilename.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_defaultFilename.Location = New System.Drawing.Point(119, 10)
        Me.TextBox_defaultFilename.Name = "TextBox_defaultFilename"
        Me.TextBox_defaultFilename.Size = New System.Drawing.Size(126, 19)
        Me.TextBox_defaultFilename.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 12)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "標準出力ファイル名"
        '
        'Button_characterSet
        '
        Me.Button_characterSet.Location = New System.Drawing.Point(299, 20)
        Me.Button_characterSet.Name = "Button_characterSet"
        Me.Button_characterSet.Size = New System.Drawing.Size(95, 28)
        Me.Button_characterSet.TabIndex = 36
        Me.Button_characterSet.Text = "文字と色の設定"
        Me.Button_characterSet.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 12)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "サンプル"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(19, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 12)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "フォント"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 54)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 12)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "サイズ"
        '
        'TextBox_fontname
        '
        Me.TextBox_fontname.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_fontname.Location = New System.Drawing.Point(65, 19)
        Me.TextBox_fontname.Name = "TextBox_fontname"
        Me.TextBox_fontname.Size = New System.Drawing.Size(103, 19)
        Me.TextBox_fontname.TabIndex = 41
        '
        'TextBox_fontsize
        '
        Me.TextBox_fontsize.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_fontsize.Location = New System.Drawing.Point(65, 50)
        Me.TextBox_fontsize.Name = "TextBox_fontsize"
        Me.TextBox_fontsize.Size = New System.Drawing.Size(46, 19)
        Me.TextBox_fontsize.TabIndex = 42
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(134, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "スタイル"
        '
        'TextBox_fontstyle
        '
        Me.TextBox_fontstyle.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_fontstyle.Location = New System.Drawing.Point(179, 50)
        Me.TextBox_fontstyle.Name = "TextBox_fontstyle"
        Me.TextBox_fontstyle.Size = New System.Drawing.Size(99, 19)
        Me.TextBox_fontstyle.TabIndex = 44
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RichTextBox_sample)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.TextBox_fontcolor)
        Me.GroupBox3.Controls.Add(Me.TextBox_fontstyle)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.TextBox_fontsize)
        Me.GroupBox3.Controls.Add(Me.TextBox_fontname)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Button_characterSet)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(306, 196)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 10, 8, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(406, 185)
        Me.GroupBox3.TabIndex = 45
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "文字の設定"
        '
        'RichTextBox_sample
        '
        Me.RichTextBox_sample.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.RichTextBox_sample.Location = New System.Drawing.Point(64, 93)
        Me.RichTextBox_sample.Name = "RichTextBox_sample"
        Me.RichTextBox_sample.Size = New System.Drawing.Size(330, 69)
        Me.RichTextBox_sample.TabIndex = 47
        Me.RichTextBox_sample.Text = "abcd あいうえお"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(196, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 12)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "カラー"
        '
        'TextBox_fontcolor
        '
        Me.TextBox_fontcolor.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_fontcolor.Enabled = False
        Me.TextBox_fontcolor.Location = New System.Drawing.Point(235, 19)
        Me.TextBox_fontcolor.Name = "TextBox_fontcolor"
        Me.TextBox_fontcolor.Size = New System.Drawing.Size(43, 19)
        Me.TextBox_fontcolor.TabIndex = 45
        '
        'ComboBox_copyrightFrame
        '
        Me.ComboBox_copyrightFrame.FormattingEnabled = True
        Me.ComboBox_copyrightFrame.Location = New System.Drawing.Point(99, 41)
        Me.ComboBox_copyrightFrame.Name = "ComboBox_copyrightFrame"
        Me.ComboBox_copyrightFrame.Size = New System.Drawing.Size(46, 20)
        Me.ComboBox_copyrightFrame.TabIndex = 49
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 12)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "フレームNo."
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 73)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(81, 12)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "下端からの距離"
        '
        'TextBox_FromBottom
        '
        Me.TextBox_FromBottom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_FromBottom.Location = New System.Drawing.Point(101, 69)
        Me.TextBox_FromBottom.Name = "TextBox_FromBottom"
        Me.TextBox_FromBottom.Size = New System.Drawing.Size(42, 19)
        Me.TextBox_FromBottom.TabIndex = 52
        '
        'TextBox_FromLeft
        '
        Me.TextBox_FromLeft.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_FromLeft.Location = New System.Drawing.Point(101, 96)
        Me.TextBox_FromLeft.Name = "TextBox_FromLeft"
        Me.TextBox_FromLeft.Size = New System.Drawing.Size(42, 19)
        Me.TextBox_FromLeft.TabIndex = 53
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 101)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 12)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "左端からの距離"
        '
        'CheckBox_copyright
        '
        Me.CheckBox_copyright.AutoSize = True
        Me.CheckBox_copyright.Location = New System.Drawing.Point(15, 21)
        Me.CheckBox_copyright.Name = "CheckBox_copyright"
        Me.CheckBox_copyright.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox_copyright.TabIndex = 55
        Me.CheckBox_copyright.Text = "表示ON"
        Me.CheckBox_copyright.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.TextBox_FromLeft)
        Me.GroupBox4.Controls.Add(Me.TextBox_FromBottom)
        Me.GroupBox4.Controls.Add(Me.CheckBox_copyright)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.ComboBox_copyrightFrame)
        Me.GroupBox4.Location = New System.Drawing.Point(405, 59)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(156, 123)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Copyright設定"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.TextBox_wheel)
        Me.GroupBox5.Controls.Add(Me.TextBox_UpDownrate)
        Me.GroupBox5.Controls.Add(Me.TextBox_LRrate)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 84)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(228, 100)
        Me.GroupBox5.TabIndex = 57
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "感度と方向の設定"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 388)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(186, 12)
        Me.Label19.TabIndex = 58
        Me.Label19.Text = "色変更は表示域をクリック ↑　　　　↑"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 12)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "ライセンスキー"
        '
        'TextBox_LIcenseKey
        '
        Me.TextBox_LIcenseKey.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_LIcenseKey.Location = New System.Drawing.Point(106, 17)
        Me.TextBox_LIcenseKey.Name = "TextBox_LIcenseKey"
        Me.TextBox_LIcenseKey.Size = New System.Drawing.Size(240, 19)
        Me.TextBox_LIcenseKey.TabIndex = 61
        '
        'Button_Resister
        '
        Me.Button_Resister.Location = New System.Drawing.Point(355, 15)
        Me.Button_Resister.Name = "Button_Resister"
        Me.Button_Resister.Size = New System.Drawing.Size(66, 22)
        Me.Button_Resister.TabIndex = 62
        Me.Button_Resister.Text = "認証"
        Me.Button_Resister.UseVisualStyleBackColor = True
        '
        'Label_msg
        '
        Me.Label_msg.AutoSize = True
        Me.Label_msg.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_msg.ForeColor = System.Drawing.Color.Red
        Me.Label_msg.Location = New System.Drawing.Point(22, 611)
        Me.Label_msg.Name = "Label_msg"
        Me.Label_msg.Size = New System.Drawing.Size(108, 14)
        Me.Label_msg.TabIndex = 63
        Me.Label_msg.Text = "Ｍｅｓｓａｇｅ　Ａｒｅａ"
        '
        'TextBox_BrightnessAdjust
        '
        Me.TextBox_BrightnessAdjust.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_BrightnessAdjust.Location = New System.Drawing.Point(75, 22)
        Me.TextBox_BrightnessAdjust.Name = "TextBox_BrightnessAdjust"
        Me.TextBox_BrightnessAdjust.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_BrightnessAdjust.TabIndex = 64
        Me.TextBox_BrightnessAdjust.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(19, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(34, 12)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "明るさ"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(18, 51)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 12)
        Me.Label25.TabIndex = 66
        Me.Label25.Text = "コントラスト"
        '
        'TextBox_ContrastAdjust
        '
        Me.TextBox_ContrastAdjust.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_ContrastAdjust.Location = New System.Drawing.Point(75, 47)
        Me.TextBox_ContrastAdjust.Name = "TextBox_ContrastAdjust"
        Me.TextBox_ContrastAdjust.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_ContrastAdjust.TabIndex = 67
        Me.TextBox_ContrastAdjust.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox_ContrastAdjust)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.TextBox_BrightnessAdjust)
        Me.GroupBox6.Location = New System.Drawing.Point(585, 106)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(122, 75)
        Me.GroupBox6.TabIndex = 68
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "自動補正"
        '
        'Button_deleteLicense
        '
        Me.Button_deleteLicense.Location = New System.Drawing.Point(447, 15)
        Me.Button_deleteLicense.Name = "Button_deleteLicense"
        Me.Button_deleteLicense.Size = New System.Drawing.Size(127, 22)
        Me.Button_deleteLicense.TabIndex = 69
        Me.Button_deleteLicense.Text = "ライセンス認証の取消"
        Me.Button_deleteLicense.UseVisualStyleBackColor = True
        '
        'Group_License
        '
        Me.Group_License.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Group_License.Controls.Add(Me.ButtonLicenseRef)
        Me.Group_License.Controls.Add(Me.Label27)
        Me.Group_License.Controls.Add(Me.TextBox_DiagFile)
        Me.Group_License.Controls.Add(Me.TextBox_LicensePath)
        Me.Group_License.Controls.Add(Me.Label26)
        Me.Group_License.Controls.Add(Me.Button_deleteLicense)
        Me.Group_License.Controls.Add(Me.Button_Resister)
        Me.Group_License.Controls.Add(Me.TextBox_LIcenseKey)
        Me.Group_License.Controls.Add(Me.Label18)
        Me.Group_License.Location = New System.Drawing.Point(14, 479)
        Me.Group_License.Name = "Group_License"
        Me.Group_License.Size = New System.Drawing.Size(588, 124)
        Me.Group_License.TabIndex = 70
        Me.Group_License.TabStop = False
        Me.Group_License.Text = "ライセンス設定"
        '
        'ButtonLicenseRef
        '
        Me.ButtonLicenseRef.Location = New System.Drawing.Point(530, 51)
        Me.ButtonLicenseRef.Name = "ButtonLicenseRef"
        Me.ButtonLicenseRef.Size = New System.Drawing.Size(43, 24)
        Me.ButtonLicenseRef.TabIndex = 75
        Me.ButtonLicenseRef.Text = "参照"
        Me.ButtonLicenseRef.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(14, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 12)
        Me.Label27.TabIndex = 71
        Me.Label27.Text = "診断ファイル"
        '
        'TextBox_DiagFile
        '
        Me.TextBox_DiagFile.Location = New System.Drawing.Point(106, 81)
        Me.TextBox_DiagFile.Name = "TextBox_DiagFile"
        Me.TextBox_DiagFile.ReadOnly = True
        Me.TextBox_DiagFile.Size = New System.Drawing.Size(468, 19)
        Me.TextBox_DiagFile.TabIndex = 74
        '
        'TextBox_LicensePath
        '
        Me.TextBox_LicensePath.Location = New System.Drawing.Point(105, 50)
        Me.TextBox_LicensePath.Name = "TextBox_LicensePath"
        Me.TextBox_LicensePath.ReadOnly = True
        Me.TextBox_LicensePath.Size = New System.Drawing.Size(415, 19)
        Me.TextBox_LicensePath.TabIndex = 71
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 57)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(84, 12)
        Me.Label26.TabIndex = 70
        Me.Label26.Text = "ライセンスファイル"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(15, 74)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(102, 24)
        Me.Button3.TabIndex = 73
        Me.Button3.Text = "診断ファイル作成"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 26)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(102, 24)
        Me.Button4.TabIndex = 74
        Me.Button4.Text = "初期設定に戻す"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button4)
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Location = New System.Drawing.Point(608, 479)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(126, 126)
        Me.GroupBox7.TabIndex = 75
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "プログラム保守"
        '
        'Button_help2
        '
        Me.Button_help2.Location = New System.Drawing.Point(516, 14)
        Me.Button_help2.Name = "Button_help2"
        Me.Button_help2.Size = New System.Drawing.Size(67, 21)
        Me.Button_help2.TabIndex = 76
        Me.Button_help2.Text = "Ｈｅｌｐ"
        Me.Button_help2.UseVisualStyleBackColor = True
        '
        'SetupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 637)
        Me.Controls.Add(Me.Button_help2)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.Group_License)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label_msg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.TextBox_LogFilepath)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox_defaultFilename)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBox_Framechange)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button_setup)
        Me.Controls.Add(Me.CheckBox_override)
        Me.Name = "Form3"
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Group_License.ResumeLayout(False)
        Me.Group_License.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_LogFilepath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_override As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_LRrate As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_UpDownrate As System.Windows.Forms.TextBox
    Friend WithEvents Button_setup As System.Windows.Forms.Button
    Friend WithEvents TextBox_wheel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Framechange As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Fwidthall As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_F1width As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F2width As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F3width As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F3color As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F2color As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F1color As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_FcolorAll As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_F4color As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F4width As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_Fullsize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_half As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_quater As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_auto As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_defaultFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button_characterSet As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox_fontname As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_fontsize As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox_fontstyle As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox_fontcolor As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBox_sample As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox_copyrightFrame As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox_FromBottom As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_FromLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_copyright As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox_F4backcolor As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F3backcolor As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F2backcolor As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_F1backcolor As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox_LIcenseKey As System.Windows.Forms.TextBox
    Friend WithEvents Button_Resister As System.Windows.Forms.Button
    Friend WithEvents Label_msg As System.Windows.Forms.Label
    Friend WithEvents TextBox_BrightnessAdjust As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ContrastAdjust As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button_deleteLicense As System.Windows.Forms.Button
    Friend WithEvents Group_License As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_LicensePath As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox_DiagFile As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonLicenseRef As System.Windows.Forms.Button
    Friend WithEvents Button_help2 As System.Windows.Forms.Button
End Class
End Namespace
