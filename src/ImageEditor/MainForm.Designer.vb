Namespace ImageEditor
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.button_lotate = New System.Windows.Forms.Button()
        Me.TextBox_degree = New System.Windows.Forms.TextBox()
        Me.Button_A = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TrackBar_brightness = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBar_contrast = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button_rotateLeft = New System.Windows.Forms.Button()
        Me.Button_rotateRight = New System.Windows.Forms.Button()
        Me.Button_MakeLine = New System.Windows.Forms.Button()
        Me.Button_ellipse = New System.Windows.Forms.Button()
        Me.TextBox_rootpath = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox_view1 = New System.Windows.Forms.PictureBox()
        Me.Label_image01 = New System.Windows.Forms.Label()
        Me.Label_image02 = New System.Windows.Forms.Label()
        Me.PictureBox_view2 = New System.Windows.Forms.PictureBox()
        Me.Label_image03 = New System.Windows.Forms.Label()
        Me.PictureBox_view3 = New System.Windows.Forms.PictureBox()
        Me.Label_image04 = New System.Windows.Forms.Label()
        Me.PictureBox_view4 = New System.Windows.Forms.PictureBox()
        Me.Label_image05 = New System.Windows.Forms.Label()
        Me.PictureBox_view5 = New System.Windows.Forms.PictureBox()
        Me.TextBox_foldername = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel_view10 = New System.Windows.Forms.Panel()
        Me.Label_image10 = New System.Windows.Forms.Label()
        Me.PictureBox_view10 = New System.Windows.Forms.PictureBox()
        Me.Panel_view9 = New System.Windows.Forms.Panel()
        Me.Label_image09 = New System.Windows.Forms.Label()
        Me.PictureBox_view9 = New System.Windows.Forms.PictureBox()
        Me.Panel_view8 = New System.Windows.Forms.Panel()
        Me.Label_image08 = New System.Windows.Forms.Label()
        Me.PictureBox_view8 = New System.Windows.Forms.PictureBox()
        Me.Panel_view7 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label_image07 = New System.Windows.Forms.Label()
        Me.PictureBox_view7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_view6 = New System.Windows.Forms.PictureBox()
        Me.Panel_view6 = New System.Windows.Forms.Panel()
        Me.Label_image06 = New System.Windows.Forms.Label()
        Me.Panel_view5 = New System.Windows.Forms.Panel()
        Me.Panel_view4 = New System.Windows.Forms.Panel()
        Me.Panel_view2 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Panel_view3 = New System.Windows.Forms.Panel()
        Me.Panel_view1 = New System.Windows.Forms.Panel()
        Me.Button_FolderRef = New System.Windows.Forms.Button()
        Me.Button_line = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox_OUterHeight = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox_OuterWidth = New System.Windows.Forms.TextBox()
        Me.Button_sizechange = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.Label_filename = New System.Windows.Forms.Label()
        Me.Button1_signature = New System.Windows.Forms.Button()
        Me.Button_Help = New System.Windows.Forms.Button()
        Me.TextBox_wssize = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.Button12 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label_ProVer = New System.Windows.Forms.Label()
        Me.Button_web = New System.Windows.Forms.Button()
        Me.Label_Ver = New System.Windows.Forms.Label()
        CType(Me.TrackBar_brightness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_contrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel_view10.SuspendLayout()
        CType(Me.PictureBox_view10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_view9.SuspendLayout()
        CType(Me.PictureBox_view9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_view8.SuspendLayout()
        CType(Me.PictureBox_view8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_view7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_view6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_view6.SuspendLayout()
        Me.Panel_view5.SuspendLayout()
        Me.Panel_view4.SuspendLayout()
        Me.Panel_view2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_view3.SuspendLayout()
        Me.Panel_view1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(25, 107)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(1)
        Me.Button1.Size = New System.Drawing.Size(40, 40)
        Me.Button1.TabIndex = 1
        Me.Button1.Tag = "01"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(25, 160)
        Me.Button2.Margin = New System.Windows.Forms.Padding(0)
        Me.Button2.Name = "Button2"
        Me.Button2.Padding = New System.Windows.Forms.Padding(1)
        Me.Button2.Size = New System.Drawing.Size(40, 40)
        Me.Button2.TabIndex = 2
        Me.Button2.Tag = "02"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(25, 213)
        Me.Button3.Margin = New System.Windows.Forms.Padding(0)
        Me.Button3.Name = "Button3"
        Me.Button3.Padding = New System.Windows.Forms.Padding(1)
        Me.Button3.Size = New System.Drawing.Size(40, 40)
        Me.Button3.TabIndex = 3
        Me.Button3.Tag = "03"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(25, 376)
        Me.Button6.Margin = New System.Windows.Forms.Padding(0)
        Me.Button6.Name = "Button6"
        Me.Button6.Padding = New System.Windows.Forms.Padding(1)
        Me.Button6.Size = New System.Drawing.Size(40, 40)
        Me.Button6.TabIndex = 6
        Me.Button6.Tag = "06"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(25, 431)
        Me.Button7.Margin = New System.Windows.Forms.Padding(0)
        Me.Button7.Name = "Button7"
        Me.Button7.Padding = New System.Windows.Forms.Padding(1)
        Me.Button7.Size = New System.Drawing.Size(40, 40)
        Me.Button7.TabIndex = 7
        Me.Button7.Tag = "07"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(26, 487)
        Me.Button8.Margin = New System.Windows.Forms.Padding(0)
        Me.Button8.Name = "Button8"
        Me.Button8.Padding = New System.Windows.Forms.Padding(1)
        Me.Button8.Size = New System.Drawing.Size(40, 40)
        Me.Button8.TabIndex = 8
        Me.Button8.Tag = "08"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(25, 541)
        Me.Button9.Margin = New System.Windows.Forms.Padding(0)
        Me.Button9.Name = "Button9"
        Me.Button9.Padding = New System.Windows.Forms.Padding(1)
        Me.Button9.Size = New System.Drawing.Size(40, 40)
        Me.Button9.TabIndex = 9
        Me.Button9.Tag = "09"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'button_lotate
        '
        Me.button_lotate.Image = CType(resources.GetObject("button_lotate.Image"), System.Drawing.Image)
        Me.button_lotate.Location = New System.Drawing.Point(19, 211)
        Me.button_lotate.Name = "button_lotate"
        Me.button_lotate.Size = New System.Drawing.Size(27, 27)
        Me.button_lotate.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.button_lotate, "任意の角度の回転")
        Me.button_lotate.UseVisualStyleBackColor = True
        '
        'TextBox_degree
        '
        Me.TextBox_degree.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_degree.Location = New System.Drawing.Point(18, 188)
        Me.TextBox_degree.Name = "TextBox_degree"
        Me.TextBox_degree.Size = New System.Drawing.Size(28, 19)
        Me.TextBox_degree.TabIndex = 14
        Me.TextBox_degree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox_degree, "回転する角度を指定する")
        '
        'Button_A
        '
        Me.Button_A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_A.Image = CType(resources.GetObject("Button_A.Image"), System.Drawing.Image)
        Me.Button_A.Location = New System.Drawing.Point(18, 13)
        Me.Button_A.Name = "Button_A"
        Me.Button_A.Size = New System.Drawing.Size(27, 27)
        Me.Button_A.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Button_A, "文字を書く")
        Me.Button_A.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(595, 56)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(86, 27)
        Me.Button11.TabIndex = 16
        Me.Button11.Text = "ファイルに保存"
        Me.ToolTip1.SetToolTip(Me.Button11, "現在の画像をファイルに保存する")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TrackBar_brightness
        '
        Me.TrackBar_brightness.LargeChange = 0
        Me.TrackBar_brightness.Location = New System.Drawing.Point(21, 259)
        Me.TrackBar_brightness.Name = "TrackBar_brightness"
        Me.TrackBar_brightness.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_brightness.Size = New System.Drawing.Size(42, 160)
        Me.TrackBar_brightness.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.TrackBar_brightness, "明るさを変更する")
        Me.TrackBar_brightness.Value = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 327)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 33)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "明" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "る" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "さ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TrackBar_contrast
        '
        Me.TrackBar_contrast.Location = New System.Drawing.Point(22, 430)
        Me.TrackBar_contrast.Name = "TrackBar_contrast"
        Me.TrackBar_contrast.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_contrast.Size = New System.Drawing.Size(42, 160)
        Me.TrackBar_contrast.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.TrackBar_contrast, "コントラストを変更する")
        Me.TrackBar_contrast.Value = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 478)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 66)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "コ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ン" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ト" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ト"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(39, 260)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 11)
        Me.Label17.TabIndex = 68
        Me.Label17.Text = "10"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(43, 410)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 11)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(40, 432)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 11)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "10"
        '
        'Button_rotateLeft
        '
        Me.Button_rotateLeft.Image = CType(resources.GetObject("Button_rotateLeft.Image"), System.Drawing.Image)
        Me.Button_rotateLeft.Location = New System.Drawing.Point(18, 116)
        Me.Button_rotateLeft.Name = "Button_rotateLeft"
        Me.Button_rotateLeft.Size = New System.Drawing.Size(27, 27)
        Me.Button_rotateLeft.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Button_rotateLeft, "左に90度回転")
        Me.Button_rotateLeft.UseVisualStyleBackColor = True
        '
        'Button_rotateRight
        '
        Me.Button_rotateRight.Image = CType(resources.GetObject("Button_rotateRight.Image"), System.Drawing.Image)
        Me.Button_rotateRight.Location = New System.Drawing.Point(18, 150)
        Me.Button_rotateRight.Name = "Button_rotateRight"
        Me.Button_rotateRight.Size = New System.Drawing.Size(27, 27)
        Me.Button_rotateRight.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button_rotateRight, "右に90度回転")
        Me.Button_rotateRight.UseVisualStyleBackColor = True
        '
        'Button_MakeLine
        '
        Me.Button_MakeLine.BackColor = System.Drawing.SystemColors.Control
        Me.Button_MakeLine.Image = CType(resources.GetObject("Button_MakeLine.Image"), System.Drawing.Image)
        Me.Button_MakeLine.Location = New System.Drawing.Point(18, 48)
        Me.Button_MakeLine.Name = "Button_MakeLine"
        Me.Button_MakeLine.Size = New System.Drawing.Size(27, 27)
        Me.Button_MakeLine.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Button_MakeLine, "線を引く")
        Me.Button_MakeLine.UseVisualStyleBackColor = False
        '
        'Button_ellipse
        '
        Me.Button_ellipse.BackColor = System.Drawing.SystemColors.Control
        Me.Button_ellipse.Image = CType(resources.GetObject("Button_ellipse.Image"), System.Drawing.Image)
        Me.Button_ellipse.Location = New System.Drawing.Point(19, 82)
        Me.Button_ellipse.Name = "Button_ellipse"
        Me.Button_ellipse.Size = New System.Drawing.Size(27, 27)
        Me.Button_ellipse.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.Button_ellipse, "楕円を書く")
        Me.Button_ellipse.UseVisualStyleBackColor = False
        '
        'TextBox_rootpath
        '
        Me.TextBox_rootpath.Enabled = False
        Me.TextBox_rootpath.Location = New System.Drawing.Point(205, 12)
        Me.TextBox_rootpath.Name = "TextBox_rootpath"
        Me.TextBox_rootpath.Size = New System.Drawing.Size(291, 19)
        Me.TextBox_rootpath.TabIndex = 24
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(594, 9)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(69, 26)
        Me.Button10.TabIndex = 25
        Me.Button10.Text = "一般設定"
        Me.ToolTip1.SetToolTip(Me.Button10, "種々の設定を変更する")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(91, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 12)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "画像の格納フォルダ"
        '
        'PictureBox_view1
        '
        Me.PictureBox_view1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view1.Location = New System.Drawing.Point(8, 7)
        Me.PictureBox_view1.Name = "PictureBox_view1"
        Me.PictureBox_view1.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view1.TabIndex = 27
        Me.PictureBox_view1.TabStop = False
        Me.PictureBox_view1.Tag = "01"
        '
        'Label_image01
        '
        Me.Label_image01.AutoSize = True
        Me.Label_image01.Location = New System.Drawing.Point(5, 100)
        Me.Label_image01.Name = "Label_image01"
        Me.Label_image01.Size = New System.Drawing.Size(47, 12)
        Me.Label_image01.TabIndex = 28
        Me.Label_image01.Text = "Image01"
        Me.Label_image01.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_image02
        '
        Me.Label_image02.AutoSize = True
        Me.Label_image02.Location = New System.Drawing.Point(5, 100)
        Me.Label_image02.Name = "Label_image02"
        Me.Label_image02.Size = New System.Drawing.Size(47, 12)
        Me.Label_image02.TabIndex = 30
        Me.Label_image02.Text = "Image02"
        '
        'PictureBox_view2
        '
        Me.PictureBox_view2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view2.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox_view2.Name = "PictureBox_view2"
        Me.PictureBox_view2.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view2.TabIndex = 29
        Me.PictureBox_view2.TabStop = False
        Me.PictureBox_view2.Tag = "02"
        '
        'Label_image03
        '
        Me.Label_image03.AutoSize = True
        Me.Label_image03.Location = New System.Drawing.Point(5, 100)
        Me.Label_image03.Name = "Label_image03"
        Me.Label_image03.Size = New System.Drawing.Size(47, 12)
        Me.Label_image03.TabIndex = 32
        Me.Label_image03.Text = "Image03"
        '
        'PictureBox_view3
        '
        Me.PictureBox_view3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view3.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox_view3.Name = "PictureBox_view3"
        Me.PictureBox_view3.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view3.TabIndex = 31
        Me.PictureBox_view3.TabStop = False
        Me.PictureBox_view3.Tag = "03"
        '
        'Label_image04
        '
        Me.Label_image04.AutoSize = True
        Me.Label_image04.Location = New System.Drawing.Point(5, 100)
        Me.Label_image04.Name = "Label_image04"
        Me.Label_image04.Size = New System.Drawing.Size(47, 12)
        Me.Label_image04.TabIndex = 34
        Me.Label_image04.Text = "Image04"
        '
        'PictureBox_view4
        '
        Me.PictureBox_view4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view4.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox_view4.Name = "PictureBox_view4"
        Me.PictureBox_view4.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view4.TabIndex = 33
        Me.PictureBox_view4.TabStop = False
        Me.PictureBox_view4.Tag = "04"
        '
        'Label_image05
        '
        Me.Label_image05.AutoSize = True
        Me.Label_image05.Location = New System.Drawing.Point(5, 100)
        Me.Label_image05.Name = "Label_image05"
        Me.Label_image05.Size = New System.Drawing.Size(47, 12)
        Me.Label_image05.TabIndex = 36
        Me.Label_image05.Text = "Image05"
        '
        'PictureBox_view5
        '
        Me.PictureBox_view5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view5.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox_view5.Name = "PictureBox_view5"
        Me.PictureBox_view5.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view5.TabIndex = 35
        Me.PictureBox_view5.TabStop = False
        Me.PictureBox_view5.Tag = "05"
        '
        'TextBox_foldername
        '
        Me.TextBox_foldername.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_foldername.Location = New System.Drawing.Point(206, 37)
        Me.TextBox_foldername.Name = "TextBox_foldername"
        Me.TextBox_foldername.Size = New System.Drawing.Size(139, 19)
        Me.TextBox_foldername.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(91, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 12)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "出品フォルダ名"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel_view10)
        Me.GroupBox2.Controls.Add(Me.Panel_view9)
        Me.GroupBox2.Controls.Add(Me.Panel_view8)
        Me.GroupBox2.Controls.Add(Me.Panel_view7)
        Me.GroupBox2.Controls.Add(Me.PictureBox_view6)
        Me.GroupBox2.Controls.Add(Me.Panel_view6)
        Me.GroupBox2.Controls.Add(Me.Panel_view5)
        Me.GroupBox2.Controls.Add(Me.Panel_view4)
        Me.GroupBox2.Controls.Add(Me.Panel_view2)
        Me.GroupBox2.Controls.Add(Me.Panel_view3)
        Me.GroupBox2.Controls.Add(Me.Panel_view1)
        Me.GroupBox2.Location = New System.Drawing.Point(767, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(246, 630)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "作成済み画像"
        '
        'Panel_view10
        '
        Me.Panel_view10.Controls.Add(Me.Label_image10)
        Me.Panel_view10.Controls.Add(Me.PictureBox_view10)
        Me.Panel_view10.Location = New System.Drawing.Point(127, 510)
        Me.Panel_view10.Name = "Panel_view10"
        Me.Panel_view10.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view10.TabIndex = 44
        '
        'Label_image10
        '
        Me.Label_image10.AutoSize = True
        Me.Label_image10.Location = New System.Drawing.Point(5, 100)
        Me.Label_image10.Name = "Label_image10"
        Me.Label_image10.Size = New System.Drawing.Size(47, 12)
        Me.Label_image10.TabIndex = 36
        Me.Label_image10.Text = "Image10"
        '
        'PictureBox_view10
        '
        Me.PictureBox_view10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view10.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox_view10.Name = "PictureBox_view10"
        Me.PictureBox_view10.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view10.TabIndex = 35
        Me.PictureBox_view10.TabStop = False
        Me.PictureBox_view10.Tag = "10"
        '
        'Panel_view9
        '
        Me.Panel_view9.Controls.Add(Me.Label_image09)
        Me.Panel_view9.Controls.Add(Me.PictureBox_view9)
        Me.Panel_view9.Location = New System.Drawing.Point(127, 386)
        Me.Panel_view9.Name = "Panel_view9"
        Me.Panel_view9.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view9.TabIndex = 43
        '
        'Label_image09
        '
        Me.Label_image09.AutoSize = True
        Me.Label_image09.Location = New System.Drawing.Point(5, 100)
        Me.Label_image09.Name = "Label_image09"
        Me.Label_image09.Size = New System.Drawing.Size(47, 12)
        Me.Label_image09.TabIndex = 34
        Me.Label_image09.Text = "Image09"
        '
        'PictureBox_view9
        '
        Me.PictureBox_view9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view9.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox_view9.Name = "PictureBox_view9"
        Me.PictureBox_view9.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view9.TabIndex = 33
        Me.PictureBox_view9.TabStop = False
        Me.PictureBox_view9.Tag = "09"
        '
        'Panel_view8
        '
        Me.Panel_view8.Controls.Add(Me.Label_image08)
        Me.Panel_view8.Controls.Add(Me.PictureBox_view8)
        Me.Panel_view8.Location = New System.Drawing.Point(127, 263)
        Me.Panel_view8.Name = "Panel_view8"
        Me.Panel_view8.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view8.TabIndex = 41
        '
        'Label_image08
        '
        Me.Label_image08.AutoSize = True
        Me.Label_image08.Location = New System.Drawing.Point(5, 100)
        Me.Label_image08.Name = "Label_image08"
        Me.Label_image08.Size = New System.Drawing.Size(47, 12)
        Me.Label_image08.TabIndex = 32
        Me.Label_image08.Text = "Image08"
        '
        'PictureBox_view8
        '
        Me.PictureBox_view8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view8.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox_view8.Name = "PictureBox_view8"
        Me.PictureBox_view8.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view8.TabIndex = 31
        Me.PictureBox_view8.TabStop = False
        Me.PictureBox_view8.Tag = "08"
        '
        'Panel_view7
        '
        Me.Panel_view7.Controls.Add(Me.Panel4)
        Me.Panel_view7.Controls.Add(Me.Label_image07)
        Me.Panel_view7.Controls.Add(Me.PictureBox_view7)
        Me.Panel_view7.Location = New System.Drawing.Point(127, 143)
        Me.Panel_view7.Name = "Panel_view7"
        Me.Panel_view7.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view7.TabIndex = 43
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.PictureBox7)
        Me.Panel4.Location = New System.Drawing.Point(116, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(105, 115)
        Me.Panel4.TabIndex = 42
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 12)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Image02"
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox7.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(90, 91)
        Me.PictureBox7.TabIndex = 29
        Me.PictureBox7.TabStop = False
        '
        'Label_image07
        '
        Me.Label_image07.AutoSize = True
        Me.Label_image07.Location = New System.Drawing.Point(5, 100)
        Me.Label_image07.Name = "Label_image07"
        Me.Label_image07.Size = New System.Drawing.Size(47, 12)
        Me.Label_image07.TabIndex = 30
        Me.Label_image07.Text = "Image07"
        '
        'PictureBox_view7
        '
        Me.PictureBox_view7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view7.Location = New System.Drawing.Point(8, 7)
        Me.PictureBox_view7.Name = "PictureBox_view7"
        Me.PictureBox_view7.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view7.TabIndex = 29
        Me.PictureBox_view7.TabStop = False
        Me.PictureBox_view7.Tag = "07"
        '
        'PictureBox_view6
        '
        Me.PictureBox_view6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox_view6.Location = New System.Drawing.Point(134, 29)
        Me.PictureBox_view6.Name = "PictureBox_view6"
        Me.PictureBox_view6.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_view6.TabIndex = 27
        Me.PictureBox_view6.TabStop = False
        Me.PictureBox_view6.Tag = "06"
        '
        'Panel_view6
        '
        Me.Panel_view6.Controls.Add(Me.Label_image06)
        Me.Panel_view6.Location = New System.Drawing.Point(127, 21)
        Me.Panel_view6.Name = "Panel_view6"
        Me.Panel_view6.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view6.TabIndex = 44
        '
        'Label_image06
        '
        Me.Label_image06.AutoSize = True
        Me.Label_image06.Location = New System.Drawing.Point(5, 100)
        Me.Label_image06.Name = "Label_image06"
        Me.Label_image06.Size = New System.Drawing.Size(47, 12)
        Me.Label_image06.TabIndex = 28
        Me.Label_image06.Text = "Image06"
        '
        'Panel_view5
        '
        Me.Panel_view5.Controls.Add(Me.Label_image05)
        Me.Panel_view5.Controls.Add(Me.PictureBox_view5)
        Me.Panel_view5.Location = New System.Drawing.Point(12, 510)
        Me.Panel_view5.Name = "Panel_view5"
        Me.Panel_view5.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view5.TabIndex = 43
        '
        'Panel_view4
        '
        Me.Panel_view4.Controls.Add(Me.Label_image04)
        Me.Panel_view4.Controls.Add(Me.PictureBox_view4)
        Me.Panel_view4.Location = New System.Drawing.Point(12, 386)
        Me.Panel_view4.Name = "Panel_view4"
        Me.Panel_view4.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view4.TabIndex = 42
        '
        'Panel_view2
        '
        Me.Panel_view2.Controls.Add(Me.Panel2)
        Me.Panel_view2.Controls.Add(Me.Label_image02)
        Me.Panel_view2.Controls.Add(Me.PictureBox_view2)
        Me.Panel_view2.Location = New System.Drawing.Point(11, 143)
        Me.Panel_view2.Name = "Panel_view2"
        Me.Panel_view2.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view2.TabIndex = 41
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.PictureBox6)
        Me.Panel2.Location = New System.Drawing.Point(116, 7)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(105, 115)
        Me.Panel2.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Image02"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox6.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(90, 91)
        Me.PictureBox6.TabIndex = 29
        Me.PictureBox6.TabStop = False
        '
        'Panel_view3
        '
        Me.Panel_view3.Controls.Add(Me.Label_image03)
        Me.Panel_view3.Controls.Add(Me.PictureBox_view3)
        Me.Panel_view3.Location = New System.Drawing.Point(11, 263)
        Me.Panel_view3.Name = "Panel_view3"
        Me.Panel_view3.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view3.TabIndex = 40
        '
        'Panel_view1
        '
        Me.Panel_view1.Controls.Add(Me.Label_image01)
        Me.Panel_view1.Controls.Add(Me.PictureBox_view1)
        Me.Panel_view1.Location = New System.Drawing.Point(11, 21)
        Me.Panel_view1.Name = "Panel_view1"
        Me.Panel_view1.Size = New System.Drawing.Size(105, 115)
        Me.Panel_view1.TabIndex = 39
        '
        'Button_FolderRef
        '
        Me.Button_FolderRef.Location = New System.Drawing.Point(502, 11)
        Me.Button_FolderRef.Name = "Button_FolderRef"
        Me.Button_FolderRef.Size = New System.Drawing.Size(40, 20)
        Me.Button_FolderRef.TabIndex = 42
        Me.Button_FolderRef.Text = "参照"
        Me.Button_FolderRef.UseVisualStyleBackColor = True
        '
        'Button_line
        '
        Me.Button_line.BackColor = System.Drawing.SystemColors.Control
        Me.Button_line.Location = New System.Drawing.Point(668, 9)
        Me.Button_line.Name = "Button_line"
        Me.Button_line.Size = New System.Drawing.Size(71, 26)
        Me.Button_line.TabIndex = 43
        Me.Button_line.Text = "線の設定"
        Me.ToolTip1.SetToolTip(Me.Button_line, "線の種類、太さ、色等を変更する")
        Me.Button_line.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.LightYellow
        Me.PictureBox2.Location = New System.Drawing.Point(83, 89)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "2"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Pink
        Me.PictureBox3.Location = New System.Drawing.Point(83, 89)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Tag = "3"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Thistle
        Me.PictureBox4.Location = New System.Drawing.Point(83, 89)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = "4"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(83, 89)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "1"
        '
        'TextBox_OUterHeight
        '
        Me.TextBox_OUterHeight.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_OUterHeight.Location = New System.Drawing.Point(24, 19)
        Me.TextBox_OUterHeight.Name = "TextBox_OUterHeight"
        Me.TextBox_OUterHeight.Size = New System.Drawing.Size(38, 19)
        Me.TextBox_OUterHeight.TabIndex = 45
        Me.TextBox_OUterHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "縦"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 48
        Me.Label13.Text = "横"
        '
        'TextBox_OuterWidth
        '
        Me.TextBox_OuterWidth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_OuterWidth.Location = New System.Drawing.Point(24, 50)
        Me.TextBox_OuterWidth.Name = "TextBox_OuterWidth"
        Me.TextBox_OuterWidth.Size = New System.Drawing.Size(38, 19)
        Me.TextBox_OuterWidth.TabIndex = 47
        Me.TextBox_OuterWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_sizechange
        '
        Me.Button_sizechange.Location = New System.Drawing.Point(24, 77)
        Me.Button_sizechange.Name = "Button_sizechange"
        Me.Button_sizechange.Size = New System.Drawing.Size(38, 20)
        Me.Button_sizechange.TabIndex = 49
        Me.Button_sizechange.Text = "変更"
        Me.ToolTip1.SetToolTip(Me.Button_sizechange, "縦横のサイズを指定値に変更する")
        Me.Button_sizechange.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button_sizechange)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.TextBox_OuterWidth)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.TextBox_OUterHeight)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 589)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(79, 103)
        Me.GroupBox3.TabIndex = 50
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "サイズ"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(24, 322)
        Me.Button5.Margin = New System.Windows.Forms.Padding(0)
        Me.Button5.Name = "Button5"
        Me.Button5.Padding = New System.Windows.Forms.Padding(1)
        Me.Button5.Size = New System.Drawing.Size(40, 40)
        Me.Button5.TabIndex = 51
        Me.Button5.Tag = "05"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(24, 268)
        Me.Button4.Margin = New System.Windows.Forms.Padding(0)
        Me.Button4.Name = "Button4"
        Me.Button4.Padding = New System.Windows.Forms.Padding(1)
        Me.Button4.Size = New System.Drawing.Size(40, 40)
        Me.Button4.TabIndex = 52
        Me.Button4.Tag = "04"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 110)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 462)
        Me.Label14.TabIndex = 53
        Me.Label14.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "9"
        '
        'Label_filename
        '
        Me.Label_filename.AutoSize = True
        Me.Label_filename.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_filename.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label_filename.Location = New System.Drawing.Point(208, 63)
        Me.Label_filename.MaximumSize = New System.Drawing.Size(380, 0)
        Me.Label_filename.Name = "Label_filename"
        Me.Label_filename.Size = New System.Drawing.Size(73, 14)
        Me.Label_filename.TabIndex = 55
        Me.Label_filename.Text = "image01.jpg"
        '
        'Button1_signature
        '
        Me.Button1_signature.Location = New System.Drawing.Point(744, 9)
        Me.Button1_signature.Name = "Button1_signature"
        Me.Button1_signature.Size = New System.Drawing.Size(80, 26)
        Me.Button1_signature.TabIndex = 60
        Me.Button1_signature.Text = "署名の編集"
        Me.ToolTip1.SetToolTip(Me.Button1_signature, "署名を編集する")
        Me.Button1_signature.UseVisualStyleBackColor = True
        '
        'Button_Help
        '
        Me.Button_Help.Location = New System.Drawing.Point(844, 8)
        Me.Button_Help.Name = "Button_Help"
        Me.Button_Help.Size = New System.Drawing.Size(45, 23)
        Me.Button_Help.TabIndex = 61
        Me.Button_Help.Text = "Help"
        Me.ToolTip1.SetToolTip(Me.Button_Help, "Ｈｅｌｐを表示")
        Me.Button_Help.UseVisualStyleBackColor = True
        '
        'TextBox_wssize
        '
        Me.TextBox_wssize.BackColor = System.Drawing.Color.Khaki
        Me.TextBox_wssize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_wssize.Location = New System.Drawing.Point(952, 48)
        Me.TextBox_wssize.Name = "TextBox_wssize"
        Me.TextBox_wssize.Size = New System.Drawing.Size(50, 12)
        Me.TextBox_wssize.TabIndex = 62
        Me.TextBox_wssize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox_wssize, "アプリケーションの現在のメモリ使用量")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(871, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "メモリ使用量"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(953, 8)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(49, 23)
        Me.Button12.TabIndex = 65
        Me.Button12.Text = "閉じる"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.InitialImage = Nothing
        Me.PictureBox5.Location = New System.Drawing.Point(10, 12)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(70, 45)
        Me.PictureBox5.TabIndex = 66
        Me.PictureBox5.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(92, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "出力ファイル名"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.button_lotate)
        Me.GroupBox4.Controls.Add(Me.TextBox_degree)
        Me.GroupBox4.Controls.Add(Me.Button_rotateRight)
        Me.GroupBox4.Controls.Add(Me.Button_rotateLeft)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.TrackBar_contrast)
        Me.GroupBox4.Controls.Add(Me.Button_MakeLine)
        Me.GroupBox4.Controls.Add(Me.Button_ellipse)
        Me.GroupBox4.Controls.Add(Me.TrackBar_brightness)
        Me.GroupBox4.Controls.Add(Me.Button_A)
        Me.GroupBox4.Location = New System.Drawing.Point(692, 93)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(67, 605)
        Me.GroupBox4.TabIndex = 69
        Me.GroupBox4.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(43, 581)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 11)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "0"
        '
        'Label_ProVer
        '
        Me.Label_ProVer.AutoSize = True
        Me.Label_ProVer.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_ProVer.Location = New System.Drawing.Point(8, 82)
        Me.Label_ProVer.Name = "Label_ProVer"
        Me.Label_ProVer.Size = New System.Drawing.Size(53, 12)
        Me.Label_ProVer.TabIndex = 70
        Me.Label_ProVer.Text = "　試用版"
        '
        'Button_web
        '
        Me.Button_web.Location = New System.Drawing.Point(894, 8)
        Me.Button_web.Name = "Button_web"
        Me.Button_web.Size = New System.Drawing.Size(45, 23)
        Me.Button_web.TabIndex = 71
        Me.Button_web.Text = "Web"
        Me.Button_web.UseVisualStyleBackColor = True
        '
        'Label_Ver
        '
        Me.Label_Ver.AutoSize = True
        Me.Label_Ver.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Ver.Location = New System.Drawing.Point(12, 63)
        Me.Label_Ver.Name = "Label_Ver"
        Me.Label_Ver.Size = New System.Drawing.Size(63, 14)
        Me.Label_Ver.TabIndex = 72
        Me.Label_Ver.Text = "V00-L00"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ClientSize = New System.Drawing.Size(1016, 703)
        Me.Controls.Add(Me.Label_Ver)
        Me.Controls.Add(Me.Button_web)
        Me.Controls.Add(Me.Label_ProVer)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox_wssize)
        Me.Controls.Add(Me.Button_Help)
        Me.Controls.Add(Me.Button1_signature)
        Me.Controls.Add(Me.Label_filename)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Button_line)
        Me.Controls.Add(Me.Button_FolderRef)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox_foldername)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.TextBox_rootpath)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 730)
        Me.MinimumSize = New System.Drawing.Size(1024, 730)
        Me.Name = "Form1"
        Me.Text = "aucImage"
        CType(Me.TrackBar_brightness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_contrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel_view10.ResumeLayout(False)
        Me.Panel_view10.PerformLayout()
        CType(Me.PictureBox_view10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_view9.ResumeLayout(False)
        Me.Panel_view9.PerformLayout()
        CType(Me.PictureBox_view9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_view8.ResumeLayout(False)
        Me.Panel_view8.PerformLayout()
        CType(Me.PictureBox_view8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_view7.ResumeLayout(False)
        Me.Panel_view7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_view6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_view6.ResumeLayout(False)
        Me.Panel_view6.PerformLayout()
        Me.Panel_view5.ResumeLayout(False)
        Me.Panel_view5.PerformLayout()
        Me.Panel_view4.ResumeLayout(False)
        Me.Panel_view4.PerformLayout()
        Me.Panel_view2.ResumeLayout(False)
        Me.Panel_view2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_view3.ResumeLayout(False)
        Me.Panel_view3.PerformLayout()
        Me.Panel_view1.ResumeLayout(False)
        Me.Panel_view1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
