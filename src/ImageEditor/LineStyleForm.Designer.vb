Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LineStyleForm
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
        Me.PictureBox_LineType = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_LineWidth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Linecolor = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox_ArrowSize = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button_delete = New System.Windows.Forms.Button()
        Me.Button_xxx = New System.Windows.Forms.Button()
        Me.Button_Change = New System.Windows.Forms.Button()
        Me.Button_LineChange = New System.Windows.Forms.Button()
        Me.Button_display = New System.Windows.Forms.Button()
        Me.Button_cancel = New System.Windows.Forms.Button()
        CType(Me.PictureBox_LineType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox_LineType
        '
        Me.PictureBox_LineType.Location = New System.Drawing.Point(50, 20)
        Me.PictureBox_LineType.Name = "PictureBox_LineType"
        Me.PictureBox_LineType.Size = New System.Drawing.Size(90, 25)
        Me.PictureBox_LineType.TabIndex = 0
        Me.PictureBox_LineType.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "始点"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(145, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "終点"
        '
        'TextBox_LineWidth
        '
        Me.TextBox_LineWidth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_LineWidth.Location = New System.Drawing.Point(63, 74)
        Me.TextBox_LineWidth.Name = "TextBox_LineWidth"
        Me.TextBox_LineWidth.Size = New System.Drawing.Size(32, 19)
        Me.TextBox_LineWidth.TabIndex = 3
        Me.TextBox_LineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "線の太さ"
        '
        'TextBox_Linecolor
        '
        Me.TextBox_Linecolor.BackColor = System.Drawing.Color.White
        Me.TextBox_Linecolor.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TextBox_Linecolor.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_Linecolor.Location = New System.Drawing.Point(161, 74)
        Me.TextBox_Linecolor.Name = "TextBox_Linecolor"
        Me.TextBox_Linecolor.Size = New System.Drawing.Size(30, 19)
        Me.TextBox_Linecolor.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "線の色"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox_LineType)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 49)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "線の種類"
        '
        'TextBox_ArrowSize
        '
        Me.TextBox_ArrowSize.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_ArrowSize.Location = New System.Drawing.Point(284, 73)
        Me.TextBox_ArrowSize.Name = "TextBox_ArrowSize"
        Me.TextBox_ArrowSize.Size = New System.Drawing.Size(25, 19)
        Me.TextBox_ArrowSize.TabIndex = 8
        Me.TextBox_ArrowSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(210, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "矢印のサイズ"
        '
        'Button_delete
        '
        Me.Button_delete.Location = New System.Drawing.Point(335, 78)
        Me.Button_delete.Name = "Button_delete"
        Me.Button_delete.Size = New System.Drawing.Size(54, 27)
        Me.Button_delete.TabIndex = 11
        Me.Button_delete.Text = "削除"
        Me.Button_delete.UseVisualStyleBackColor = True
        '
        'Button_xxx
        '
        Me.Button_xxx.Location = New System.Drawing.Point(307, 18)
        Me.Button_xxx.Name = "Button_xxx"
        Me.Button_xxx.Size = New System.Drawing.Size(56, 26)
        Me.Button_xxx.TabIndex = 10
        Me.Button_xxx.UseVisualStyleBackColor = True
        '
        'Button_Change
        '
        Me.Button_Change.Location = New System.Drawing.Point(307, 18)
        Me.Button_Change.Name = "Button_Change"
        Me.Button_Change.Size = New System.Drawing.Size(56, 26)
        Me.Button_Change.TabIndex = 10
        Me.Button_Change.Text = "変更"
        Me.Button_Change.UseVisualStyleBackColor = True
        '
        'Button_LineChange
        '
        Me.Button_LineChange.Location = New System.Drawing.Point(333, 6)
        Me.Button_LineChange.Name = "Button_LineChange"
        Me.Button_LineChange.Size = New System.Drawing.Size(56, 26)
        Me.Button_LineChange.TabIndex = 12
        Me.Button_LineChange.Text = "完了"
        Me.Button_LineChange.UseVisualStyleBackColor = True
        '
        'Button_display
        '
        Me.Button_display.Location = New System.Drawing.Point(334, 42)
        Me.Button_display.Name = "Button_display"
        Me.Button_display.Size = New System.Drawing.Size(55, 29)
        Me.Button_display.TabIndex = 13
        Me.Button_display.Text = "表示"
        Me.Button_display.UseVisualStyleBackColor = True
        '
        'Button_cancel
        '
        Me.Button_cancel.Location = New System.Drawing.Point(260, 7)
        Me.Button_cancel.Name = "Button_cancel"
        Me.Button_cancel.Size = New System.Drawing.Size(56, 26)
        Me.Button_cancel.TabIndex = 14
        Me.Button_cancel.Text = "取消"
        Me.Button_cancel.UseVisualStyleBackColor = True
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 112)
        Me.Controls.Add(Me.Button_cancel)
        Me.Controls.Add(Me.Button_display)
        Me.Controls.Add(Me.Button_LineChange)
        Me.Controls.Add(Me.Button_delete)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_ArrowSize)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Linecolor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_LineWidth)
        Me.Name = "Form4"
        Me.Text = "線の設定"
        CType(Me.PictureBox_LineType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_LineType As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_LineWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Linecolor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_ArrowSize As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button_delete As System.Windows.Forms.Button
    Friend WithEvents Button_xxx As System.Windows.Forms.Button
    Friend WithEvents Button_Change As System.Windows.Forms.Button
    Friend WithEvents Button_LineChange As System.Windows.Forms.Button
    Friend WithEvents Button_display As System.Windows.Forms.Button
    Friend WithEvents Button_cancel As System.Windows.Forms.Button
End Class
End Namespace
