Namespace ImageEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CharacterEditForm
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
        Me.TextBox_sample = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button_cancel = New System.Windows.Forms.Button()
        Me.Button_complete = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Button_delete = New System.Windows.Forms.Button()
        Me.TextBox_color = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_ColorChange = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox_sample
        '
        Me.TextBox_sample.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_sample.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_sample.Location = New System.Drawing.Point(8, 12)
        Me.TextBox_sample.Multiline = True
        Me.TextBox_sample.Name = "TextBox_sample"
        Me.TextBox_sample.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_sample.Size = New System.Drawing.Size(314, 82)
        Me.TextBox_sample.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(11, 114)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(67, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "フォント"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button_cancel
        '
        Me.Button_cancel.Location = New System.Drawing.Point(346, 50)
        Me.Button_cancel.Name = "Button_cancel"
        Me.Button_cancel.Size = New System.Drawing.Size(60, 25)
        Me.Button_cancel.TabIndex = 3
        Me.Button_cancel.Text = "キャンセル"
        Me.Button_cancel.UseVisualStyleBackColor = True
        '
        'Button_complete
        '
        Me.Button_complete.Location = New System.Drawing.Point(345, 12)
        Me.Button_complete.Name = "Button_complete"
        Me.Button_complete.Size = New System.Drawing.Size(60, 25)
        Me.Button_complete.TabIndex = 5
        Me.Button_complete.Text = "完了"
        Me.Button_complete.UseVisualStyleBackColor = True
        '
        'Button_delete
        '
        Me.Button_delete.Location = New System.Drawing.Point(345, 110)
        Me.Button_delete.Name = "Button_delete"
        Me.Button_delete.Size = New System.Drawing.Size(60, 25)
        Me.Button_delete.TabIndex = 6
        Me.Button_delete.Text = "削除"
        Me.Button_delete.UseVisualStyleBackColor = True
        '
        'TextBox_color
        '
        Me.TextBox_color.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.TextBox_color.Enabled = False
        Me.TextBox_color.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox_color.Location = New System.Drawing.Point(174, 114)
        Me.TextBox_color.Name = "TextBox_color"
        Me.TextBox_color.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_color.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(123, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "文字色"
        '
        'Button_ColorChange
        '
        Me.Button_ColorChange.Location = New System.Drawing.Point(222, 115)
        Me.Button_ColorChange.Name = "Button_ColorChange"
        Me.Button_ColorChange.Size = New System.Drawing.Size(55, 24)
        Me.Button_ColorChange.TabIndex = 9
        Me.Button_ColorChange.Text = "色編集"
        Me.Button_ColorChange.UseVisualStyleBackColor = True
        '
        'CharacterEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(413, 145)
        Me.Controls.Add(Me.Button_ColorChange)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_color)
        Me.Controls.Add(Me.Button_delete)
        Me.Controls.Add(Me.Button_complete)
        Me.Controls.Add(Me.Button_cancel)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox_sample)
        Me.Name = "Form2"
        Me.Text = "文字の書き込み"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_sample As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button_cancel As System.Windows.Forms.Button
    Friend WithEvents Button_complete As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Button_delete As System.Windows.Forms.Button
    Friend WithEvents TextBox_color As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_ColorChange As System.Windows.Forms.Button
End Class
End Namespace
