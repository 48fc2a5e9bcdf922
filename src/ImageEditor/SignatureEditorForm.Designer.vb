Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignatureEditorForm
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
        Me.PictureBox_sample = New System.Windows.Forms.PictureBox
        Me.ComboBox_signature = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button_fontset = New System.Windows.Forms.Button
        Me.TextBox_signature = New System.Windows.Forms.TextBox
        Me.TextBox_color = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox_backcolor = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox_A = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button_setup = New System.Windows.Forms.Button
        Me.RadioButton_Backfill = New System.Windows.Forms.RadioButton
        Me.RadioButton_Hatch = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.PictureBox_sample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox_sample
        '
        Me.PictureBox_sample.BackColor = System.Drawing.Color.White
        Me.PictureBox_sample.Location = New System.Drawing.Point(9, 136)
        Me.PictureBox_sample.Name = "PictureBox_sample"
        Me.PictureBox_sample.Size = New System.Drawing.Size(600, 115)
        Me.PictureBox_sample.TabIndex = 0
        Me.PictureBox_sample.TabStop = False
        '
        'ComboBox_signature
        '
        Me.ComboBox_signature.FormattingEnabled = True
        Me.ComboBox_signature.Location = New System.Drawing.Point(77, 11)
        Me.ComboBox_signature.Name = "ComboBox_signature"
        Me.ComboBox_signature.Size = New System.Drawing.Size(159, 20)
        Me.ComboBox_signature.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "署名選択"
        '
        'Button_fontset
        '
        Me.Button_fontset.Location = New System.Drawing.Point(530, 107)
        Me.Button_fontset.Name = "Button_fontset"
        Me.Button_fontset.Size = New System.Drawing.Size(80, 20)
        Me.Button_fontset.TabIndex = 3
        Me.Button_fontset.Text = "フォント変更"
        Me.Button_fontset.UseVisualStyleBackColor = True
        '
        'TextBox_signature
        '
        Me.TextBox_signature.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_signature.Location = New System.Drawing.Point(52, 97)
        Me.TextBox_signature.Name = "TextBox_signature"
        Me.TextBox_signature.Size = New System.Drawing.Size(338, 21)
        Me.TextBox_signature.TabIndex = 4
        '
        'TextBox_color
        '
        Me.TextBox_color.Location = New System.Drawing.Point(570, 52)
        Me.TextBox_color.Name = "TextBox_color"
        Me.TextBox_color.Size = New System.Drawing.Size(42, 19)
        Me.TextBox_color.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "テキスト"
        '
        'TextBox_backcolor
        '
        Me.TextBox_backcolor.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextBox_backcolor.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_backcolor.Location = New System.Drawing.Point(440, 266)
        Me.TextBox_backcolor.Name = "TextBox_backcolor"
        Me.TextBox_backcolor.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_backcolor.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(322, 272)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "サンプル表示の背景色"
        '
        'TextBox_A
        '
        Me.TextBox_A.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_A.Location = New System.Drawing.Point(570, 78)
        Me.TextBox_A.Name = "TextBox_A"
        Me.TextBox_A.Size = New System.Drawing.Size(40, 19)
        Me.TextBox_A.TabIndex = 9
        Me.TextBox_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(503, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "透過率"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(502, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "文字色"
        '
        'Button_setup
        '
        Me.Button_setup.Location = New System.Drawing.Point(468, 7)
        Me.Button_setup.Name = "Button_setup"
        Me.Button_setup.Size = New System.Drawing.Size(65, 26)
        Me.Button_setup.TabIndex = 12
        Me.Button_setup.Text = "決定"
        Me.Button_setup.UseVisualStyleBackColor = True
        '
        'RadioButton_Backfill
        '
        Me.RadioButton_Backfill.AutoSize = True
        Me.RadioButton_Backfill.Location = New System.Drawing.Point(18, 19)
        Me.RadioButton_Backfill.Name = "RadioButton_Backfill"
        Me.RadioButton_Backfill.Size = New System.Drawing.Size(95, 16)
        Me.RadioButton_Backfill.TabIndex = 13
        Me.RadioButton_Backfill.TabStop = True
        Me.RadioButton_Backfill.Text = "背景塗りつぶし"
        Me.RadioButton_Backfill.UseVisualStyleBackColor = True
        '
        'RadioButton_Hatch
        '
        Me.RadioButton_Hatch.AutoSize = True
        Me.RadioButton_Hatch.Location = New System.Drawing.Point(19, 37)
        Me.RadioButton_Hatch.Name = "RadioButton_Hatch"
        Me.RadioButton_Hatch.Size = New System.Drawing.Size(91, 16)
        Me.RadioButton_Hatch.TabIndex = 14
        Me.RadioButton_Hatch.TabStop = True
        Me.RadioButton_Hatch.Text = "背景をハッチに"
        Me.RadioButton_Hatch.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton_Hatch)
        Me.GroupBox1.Controls.Add(Me.RadioButton_Backfill)
        Me.GroupBox1.Location = New System.Drawing.Point(497, 261)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(121, 61)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "背景指定"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(549, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 26)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 327)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button_setup)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_A)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_backcolor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_color)
        Me.Controls.Add(Me.TextBox_signature)
        Me.Controls.Add(Me.Button_fontset)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox_signature)
        Me.Controls.Add(Me.PictureBox_sample)
        Me.Name = "Form6"
        Me.Text = "署名の編集"
        CType(Me.PictureBox_sample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_sample As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_signature As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_fontset As System.Windows.Forms.Button
    Friend WithEvents TextBox_signature As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_color As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_backcolor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_A As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button_setup As System.Windows.Forms.Button
    Friend WithEvents RadioButton_Backfill As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Hatch As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
End Namespace
