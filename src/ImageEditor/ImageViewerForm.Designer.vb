Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageViewerForm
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_filename = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_Height = New System.Windows.Forms.Label()
        Me.Label_width = New System.Windows.Forms.Label()
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.Button_Back = New System.Windows.Forms.Button()
        Me.Label_Filename = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(12, 76)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.WaitOnLoad = True
        '
        'Button_Close
        '
        Me.Button_Close.Location = New System.Drawing.Point(543, 11)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(76, 31)
        Me.Button_Close.TabIndex = 1
        Me.Button_Close.Text = "閉じる"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "ファイル名"
        '
        'TextBox_filename
        '
        Me.TextBox_filename.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_filename.Enabled = False
        Me.TextBox_filename.ForeColor = System.Drawing.SystemColors.Desktop
        Me.TextBox_filename.Location = New System.Drawing.Point(78, 12)
        Me.TextBox_filename.Name = "TextBox_filename"
        Me.TextBox_filename.Size = New System.Drawing.Size(431, 19)
        Me.TextBox_filename.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "縦"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "dot × 横"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(160, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "ｄｏｔ"
        '
        'Label_Height
        '
        Me.Label_Height.AutoSize = True
        Me.Label_Height.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Height.Location = New System.Drawing.Point(40, 46)
        Me.Label_Height.Name = "Label_Height"
        Me.Label_Height.Size = New System.Drawing.Size(35, 14)
        Me.Label_Height.TabIndex = 10
        Me.Label_Height.Text = "ｘｘｘｘ"
        '
        'Label_width
        '
        Me.Label_width.AutoSize = True
        Me.Label_width.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_width.Location = New System.Drawing.Point(128, 46)
        Me.Label_width.Name = "Label_width"
        Me.Label_width.Size = New System.Drawing.Size(39, 14)
        Me.Label_width.TabIndex = 11
        Me.Label_width.Text = "YYYY"
        '
        'Button_Next
        '
        Me.Button_Next.Location = New System.Drawing.Point(454, 41)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(56, 26)
        Me.Button_Next.TabIndex = 12
        Me.Button_Next.Text = "次へ"
        Me.Button_Next.UseVisualStyleBackColor = True
        '
        'Button_Back
        '
        Me.Button_Back.BackColor = System.Drawing.SystemColors.Control
        Me.Button_Back.Location = New System.Drawing.Point(279, 41)
        Me.Button_Back.Name = "Button_Back"
        Me.Button_Back.Size = New System.Drawing.Size(56, 26)
        Me.Button_Back.TabIndex = 13
        Me.Button_Back.Text = "前へ"
        Me.Button_Back.UseVisualStyleBackColor = False
        '
        'Label_Filename
        '
        Me.Label_Filename.AutoSize = True
        Me.Label_Filename.BackColor = System.Drawing.Color.PapayaWhip
        Me.Label_Filename.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Filename.Location = New System.Drawing.Point(340, 43)
        Me.Label_Filename.MinimumSize = New System.Drawing.Size(110, 20)
        Me.Label_Filename.Name = "Label_Filename"
        Me.Label_Filename.Size = New System.Drawing.Size(110, 20)
        Me.Label_Filename.TabIndex = 14
        Me.Label_Filename.Text = "image01"
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 688)
        Me.Controls.Add(Me.Label_Filename)
        Me.Controls.Add(Me.Button_Back)
        Me.Controls.Add(Me.Button_Next)
        Me.Controls.Add(Me.Label_width)
        Me.Controls.Add(Me.Label_Height)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_filename)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "Form5"
        Me.Text = "画像表示"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_filename As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_Height As System.Windows.Forms.Label
    Friend WithEvents Label_width As System.Windows.Forms.Label
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents Button_Back As System.Windows.Forms.Button
    Friend WithEvents Label_Filename As System.Windows.Forms.Label
End Class
End Namespace
