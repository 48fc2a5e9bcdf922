Namespace ImageEditor
''' <summary>
''' Settings window for one ellipse, opened by a right click inside it: colour, line width and
''' fill of AppState.EditEllipsePage's ellipse AppState.EditEllipseIndex, or its deletion.
''' Changes reach the frame when 完了 is pressed; 取消 leaves the ellipse as it was.
''' </summary>
Public Class LineEditDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only: the chosen colour is kept in its BackColor, not its text.
    ''' </summary>
    Friend WithEvents TextBox_color As TextBox
    Friend WithEvents TextBox_width As TextBox
    Friend WithEvents CheckBox_fill As CheckBox
    Friend WithEvents Button_complete As Button
    Friend WithEvents Button_delete As Button
    Friend WithEvents Button_cancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBox_color = New TextBox With {.Location = New Point(90, 12), .Size = New Size(60, 19), .ReadOnly = True}
        Me.TextBox_width = New TextBox With {.Location = New Point(90, 40), .Size = New Size(60, 19)}
        Me.CheckBox_fill = New CheckBox With {.Location = New Point(12, 68), .Size = New Size(150, 20), .Text = "塗りつぶし"}
        Me.Button_complete = New Button With {.Location = New Point(12, 98), .Size = New Size(60, 25), .Text = "完了"}
        Me.Button_delete = New Button With {.Location = New Point(78, 98), .Size = New Size(60, 25), .Text = "削除"}
        Me.Button_cancel = New Button With {.Location = New Point(144, 98), .Size = New Size(60, 25), .Text = "取消"}
        Me.Controls.Add(New Label With {.Location = New Point(12, 15), .Size = New Size(75, 15), .Text = "色"})
        Me.Controls.Add(New Label With {.Location = New Point(12, 43), .Size = New Size(75, 15), .Text = "線の幅"})
        Me.Controls.AddRange(New Control() {TextBox_color, TextBox_width, CheckBox_fill, Button_complete, Button_delete, Button_cancel})
        Me.ClientSize = New Size(216, 135)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "楕円の設定"
    End Sub

    ''' <summary>
    ''' Reads the ellipse from EditEllipsePage and EditEllipseIndex, so both must be set before the
    ''' dialog is shown, as HandleMouseDown does.
    ''' </summary>
    Private Sub LineEditDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer = AppState.EditEllipseIndex
        TextBox_color.BackColor = AppState.EditEllipsePage.EllipseColor(i)
        TextBox_width.Text = AppState.EditEllipsePage.EllipseWidth(i)
        CheckBox_fill.Checked = AppState.EditEllipsePage.EllipseFilled(i)
    End Sub

    ''' <summary>
    ''' The picker opens on the current colour; cancelling it keeps that colour.
    ''' </summary>
    Private Sub TextBox_color_Click(sender As Object, e As EventArgs) Handles TextBox_color.Click
        Dim cd As ColorDialog = New ColorDialog()
        cd.Color = TextBox_color.BackColor
        cd.AllowFullOpen = True
        If cd.ShowDialog() = DialogResult.OK Then
            TextBox_color.BackColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Nothing reaches the ellipse until the width passes; a rejected value such as 0, 51 or text
    ''' keeps the dialog open.
    ''' </summary>
    Private Sub Button_complete_Click(sender As Object, e As EventArgs) Handles Button_complete.Click
        Dim num As Integer
        ' The width takes the same 1 to 50 range as a line's width.
        If Not Integer.TryParse(TextBox_width.Text, num) OrElse num < 1 Or num > 50 Then
            MessageBox.Show("線の幅は、1～50の範囲で指定して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim i As Integer = AppState.EditEllipseIndex
        AppState.EditEllipsePage.EllipseColor(i) = TextBox_color.BackColor
        AppState.EditEllipsePage.EllipseWidth(i) = num
        AppState.EditEllipsePage.EllipseFilled(i) = CheckBox_fill.Checked
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletion only hides the slot, which HandleMouseUp may then fill with the next new ellipse.
    ''' </summary>
    Private Sub Button_delete_Click(sender As Object, e As EventArgs) Handles Button_delete.Click
        AppState.EditEllipsePage.EllipseVisible(AppState.EditEllipseIndex) = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing, so values changed in the dialog are dropped.
    ''' </summary>
    Private Sub Button_cancel_Click(sender As Object, e As EventArgs) Handles Button_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs however the dialog closes, so editing mode always ends and the frame repaints with any
    ''' change.
    ''' </summary>
    Private Sub LineEditDialog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppState.EllipseEditing = False
        AppState.EditEllipsePage.ViewBox.Invalidate()
    End Sub
End Class
End Namespace
