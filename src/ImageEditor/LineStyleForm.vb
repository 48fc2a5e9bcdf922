' Edits the style (type, width, color and arrow size) of either the next line to be drawn or an
' existing canvas line, chosen by AppState.IsNewLineMode at load. Loading snapshots the current
' values into the AppState.Saved* fields, which Cancel later restores, and then fills the
' controls. Each control handler updates AppState, writes through to the selected canvas line only
' while IsEditingLine is set, and calls RedrawPreview to draw a sample line. The closing buttons
' clear the mode flags; Change in new-line mode also saves the values to My.Settings as defaults.
Namespace ImageEditor
Public Class LineStyleForm

    ''' <summary>
    ''' The snapshot must be taken before the text boxes are filled, because setting their Text
    ''' fires the TextChanged handlers, which write to AppState and, while IsEditingLine is set, to
    ''' the canvas line.
    ''' </summary>
    Private Sub LineStyleForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Top = MainForm.Top + 20
        Me.Left = MainForm.Left + 530

        If AppState.IsNewLineMode Then

            Me.Button_display.Enabled = False
            Me.Button_delete.Enabled = False

            AppState.SavedLineType = AppState.LineType
            AppState.SavedLineWidth = AppState.LineWidth
            AppState.SavedLineColor = AppState.LineColor
            AppState.SavedArrowSize = AppState.ArrowSize

            Me.TextBox_LineWidth.Text = AppState.LineWidth
            Me.TextBox_Linecolor.BackColor = AppState.LineColor
            Me.TextBox_ArrowSize.Text = AppState.ArrowSize
        Else
            Me.Button_display.Enabled = True
            Me.Button_delete.Enabled = True

            ' In edit mode both the Saved* snapshot and the working values come from the selected
            ' line's entries in the canvas arrays, so Cancel can write the originals back.
            AppState.SavedLineType = AppState.Canvas.LineTypes(AppState.SelectedLine)
            AppState.SavedLineWidth = AppState.Canvas.LineWidth(AppState.SelectedLine)
            AppState.SavedLineColor = AppState.Canvas.LineColor(AppState.SelectedLine)
            AppState.SavedArrowSize = AppState.Canvas.LineArrowSize(AppState.SelectedLine)

            AppState.LineType = AppState.Canvas.LineTypes(AppState.SelectedLine)
            AppState.LineWidth = AppState.Canvas.LineWidth(AppState.SelectedLine)
            AppState.LineColor = AppState.Canvas.LineColor(AppState.SelectedLine)
            AppState.ArrowSize = AppState.Canvas.LineArrowSize(AppState.SelectedLine)

            Me.TextBox_LineWidth.Text = AppState.LineWidth
            Me.TextBox_Linecolor.BackColor = AppState.LineColor
            Me.TextBox_ArrowSize.Text = AppState.ArrowSize
        End If

        ' RedrawPreview takes the color from the color box's BackColor, which has just been set,
        ' not from AppState.
        RedrawPreview()
        
    End Sub

    Private Sub PictureBox_LineType_Click(sender As Object, e As System.EventArgs) Handles PictureBox_LineType.Click

        ' Each click cycles the type 1→2→3→4→1, so 4 becomes 1. Per RedrawPreview, 1 has no
        ' arrowheads, 2 has an end arrow, 3 has a start arrow and 4 has both.
        If AppState.LineType = 4 Then
            AppState.LineType = 1
        Else
            AppState.LineType = AppState.LineType + 1
        End If

        ' The canvas array is updated at once, but the canvas view is only repainted by Display,
        ' Change or Cancel.
        If AppState.IsEditingLine = True Then
            AppState.Canvas.LineTypes(AppState.SelectedLine) = AppState.LineType
        End If

        Me.RedrawPreview()

    End Sub

    Private Sub TextBox_LineWidth_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox_LineWidth.TextChanged

        Dim num As Integer
        Dim strNum As String = sender.Text
        ' Empty or non-numeric text, such as after deleting every digit, is ignored and leaves the
        ' previous width in effect.
        If Integer.TryParse(strNum, num) Then

            ' An out-of-range value shows an error and keeps the last accepted width. For example,
            ' typing "60" leaves AppState.LineWidth unchanged while the box still shows 60.
            If num < 1 Or num > 50 Then
                MessageBox.Show("線の幅は、1～50の範囲で指定して下さい。", _
                       "エラー", _
                       MessageBoxButtons.OK, _
                       MessageBoxIcon.Error)
            Else

                AppState.LineWidth = num

                If AppState.IsEditingLine = True Then
                    AppState.Canvas.LineWidth(AppState.SelectedLine) = AppState.LineWidth
                End If

                Me.RedrawPreview()
            End If

        End If

    End Sub


    Private Sub TextBox_Linecolor_Click(sender As System.Object, e As System.EventArgs) Handles TextBox_Linecolor.Click

        Dim cd As ColorDialog = New ColorDialog()
        ' The dialog opens at the box's current color. The box's BackColor is the color record
        ' that Change and RedrawPreview read.
        cd.Color = sender.BackColor
        cd.AllowFullOpen = True
        cd.SolidColorOnly = False
        cd.CustomColors = New Integer() {&H33, &H66, &H99, &HCC, &H3300, &H3333, &H3366, &H3399, &H33CC, _
                                         &H6600, &H6633, &H6666, &H6699, &H66CC, &H9900, &H9933}
        ' If the dialog is cancelled, nothing changes. The dialog is disposed on both paths.
        If cd.ShowDialog() = DialogResult.OK Then
            sender.BackColor = cd.Color
            AppState.LineColor = cd.Color

            Me.RedrawPreview()
            If AppState.IsEditingLine = True Then
                AppState.Canvas.LineColor(AppState.SelectedLine) = AppState.LineColor
            End If
        End If
        cd.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a new bitmap the size of the picture box and draws one horizontal line from (5,12) to
    ''' (80,12) with the current width and color. Arrow caps use ArrowSize for both width and
    ''' height, and a 0,0 cap is set on each end that gets no arrowhead.
    ''' </summary>
    Public Sub RedrawPreview()

        Dim bitmap As New Bitmap(PictureBox_LineType.Width, PictureBox_LineType.Height)
        Dim g As Graphics = Graphics.FromImage(bitmap)
        Dim pen As Pen = New Pen(Me.TextBox_Linecolor.BackColor, AppState.LineWidth)


        pen.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)

        Select Case AppState.LineType
            Case 1
                pen.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                pen.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
            Case 2
                pen.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
                pen.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
            Case 3
                pen.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                pen.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(0, 0)
            Case 4
                pen.CustomEndCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)
                pen.CustomStartCap = New System.Drawing.Drawing2D.AdjustableArrowCap(AppState.ArrowSize, AppState.ArrowSize)

        End Select

        g.DrawLine(pen, 5, 12, 80, 12)

        pen.Dispose()

        g.Dispose()


        ' The preview it replaces is released.
        If PictureBox_LineType.Image IsNot Nothing Then PictureBox_LineType.Image.Dispose()
        PictureBox_LineType.Image = bitmap


    End Sub

    ' 入力制限
    Private Sub TextBox_LineWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_LineWidth.KeyPress, TextBox_ArrowSize.KeyPress
        ' Only digits and Backspace can be typed into the width and arrow-size boxes. Pasted text
        ' still reaches the TextChanged handlers, which parse it.
        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_ArrowSize_TextChanged(sender As Object, e As EventArgs) Handles TextBox_ArrowSize.TextChanged

        Dim num As Integer
        Dim strNum As String = sender.Text
        ' Arrow size has no range check, so any parsed integer, including 0, is accepted.
        If Integer.TryParse(strNum, num) Then


            AppState.ArrowSize = num

            Me.RedrawPreview()
        End If


        If AppState.IsEditingLine = True Then
            AppState.Canvas.LineArrowSize(AppState.SelectedLine) = AppState.ArrowSize
        End If

    End Sub

    Private Sub LineStyleForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Clearing IsEditingLine on every close stops later edits from writing to the canvas line.
        AppState.IsEditingLine = False


    End Sub
    Private Sub Button_delete_Click(sender As Object, e As EventArgs) Handles Button_delete.Click

        If AppState.IsEditingLine = True Then
            ' The line is hidden through LineVisible rather than removed from the canvas arrays,
            ' so the other lines keep their indexes. In new-line mode this button only closes the
            ' form.
            AppState.Canvas.LineVisible(AppState.SelectedLine) = False
            AppState.IsEditingLine = False

            AppState.Canvas.ViewBox.Invalidate()
        End If
        AppState.IsNewLineMode = False
        Me.Close()
    End Sub

    Private Sub Button_LineChange_Click(sender As System.Object, e As System.EventArgs) Handles Button_LineChange.Click
        ' New-line mode only stores the values. In edit mode the changes are already in the canvas
        ' arrays, so a repaint and a flag reset are enough.
        If AppState.IsNewLineMode = True Then
            ' Stored in My.Settings so these choices become the defaults for new lines. Width and
            ' arrow size are the last values the boxes accepted.
            My.Settings.LineType = AppState.LineType
            My.Settings.LineWidth = AppState.LineWidth
            My.Settings.Linecolor = Me.TextBox_Linecolor.BackColor
            My.Settings.ArrowSize = AppState.ArrowSize
            AppState.LineColor = My.Settings.Linecolor
            AppState.LineWidth = My.Settings.LineWidth
            AppState.LineColor = TextBox_Linecolor.BackColor
            AppState.LineMode = False
            AppState.IsNewLineMode = False
            Me.Close()
        Else
            AppState.Canvas.ViewBox.Invalidate()
            AppState.IsEditingLine = False
            AppState.LineMode = False
            AppState.IsNewLineMode = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Repaints the canvas so that changes already written to the selected line can be seen while
    ''' the form stays open.
    ''' </summary>
    Private Sub Button_display_Click(sender As System.Object, e As System.EventArgs) Handles Button_display.Click

        AppState.Canvas.ViewBox.Invalidate()
    End Sub

    Private Sub Button_cancel_Click(sender As System.Object, e As System.EventArgs) Handles Button_cancel.Click
        ' Restores the snapshot taken at load. For a new line it goes back into AppState; for an
        ' existing line it goes back into the canvas entries, followed by a repaint.
        If AppState.IsNewLineMode = True Then
            AppState.IsNewLineMode = False
            AppState.LineWidth = AppState.SavedLineWidth
            AppState.LineColor = AppState.SavedLineColor
            AppState.LineType = AppState.SavedLineType
            AppState.ArrowSize = AppState.SavedArrowSize

        Else

            AppState.Canvas.LineWidth(AppState.SelectedLine) = AppState.SavedLineWidth
            AppState.Canvas.LineColor(AppState.SelectedLine) = AppState.SavedLineColor
            AppState.Canvas.LineTypes(AppState.SelectedLine) = AppState.SavedLineType
            AppState.Canvas.LineArrowSize(AppState.SelectedLine) = AppState.SavedArrowSize
            AppState.Canvas.ViewBox.Invalidate()

            AppState.IsEditingLine = False

        End If
        Me.Close()

    End Sub

    Private Sub TextBox_Linecolor_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Linecolor.TextChanged

    End Sub
End Class
End Namespace
