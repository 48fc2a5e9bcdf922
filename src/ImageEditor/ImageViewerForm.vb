' Shows one numbered JPEG picture whose path comes from AppState.SelectedFilePath, and steps
' through files whose names carry a two-digit number from 01 to 10 just before ".jpg". Load, Next
' and Back each find that number, set the button captions through UpdateNavigationButtons, point
' PictureBox1 at the file and copy its width and height into the labels. Next and Back build the
' neighbouring file name and write it back to AppState.SelectedFilePath, so the following click
' starts from it. Writing TextBox_filename.Text fires TextBox1_TextChanged, which also reloads the
' picture from whatever path the box holds.
Imports System.IO

Namespace ImageEditor
Public Class ImageViewerForm
    Friend Sub ImageViewerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ls_filename As String
        ls_filename = AppState.SelectedFilePath
        ' Assigning the path here already fires TextBox1_TextChanged, so the picture is requested
        ' even when the name has no .jpg number below.
        Me.TextBox_filename.Text = ls_filename
        Me.Label_Filename.Text = Path.GetFileName(ls_filename)

        Dim num As String
        Dim m As Integer
        ' The search is case-sensitive and takes the last match, so for C:\pics\a07.jpg m points
        ' at the dot and the two characters before it give "07".
        m = ls_filename.LastIndexOf(".jpg")

        If m > 0 Then
            num = ls_filename.Substring(m - 2, 2) '番号だけ切り取る。
            UpdateNavigationButtons(num)

            Try
                Me.PictureBox1.ImageLocation = IO.Path.GetFullPath(ls_filename) 'pictureBoxへ画像表示
            Catch exc As Exception
                MessageBox.Show(ls_filename & "の表示処理でエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                My.Application.Log.WriteException(New Exception(exc.Message))
            End Try


            ' A file that is missing or cannot be read as a picture shows 0 × 0.
            Try
                ' The image is opened only to read its size and is disposed straight after, which
                ' frees the file that FromFile holds open.
                Dim ans As System.Drawing.Image = Bitmap.FromFile(IO.Path.GetFullPath(ls_filename))
                Me.Label_width.Text = ans.Width
                Me.Label_Height.Text = ans.Height
                ans.Dispose()
            Catch exc As Exception
                Me.Label_width.Text = 0
                Me.Label_Height.Text = 0
            End Try

        End If


    End Sub

    'テキストボックスの更新で画像切り替え
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_filename.TextChanged
        Try
            ' Runs both for typed paths and for the assignments in Load, Next and Back; a path
            ' that cannot be made into a full path ends in the error box.
            Me.PictureBox1.ImageLocation = IO.Path.GetFullPath(Me.TextBox_filename.Text) 'pictureBoxへ画像表示
        Catch
            MessageBox.Show(Me.TextBox_filename.Text & "の表示処理でエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'クローズでこのフォームを閉じる
    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

    '次へ処理
    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next.Click
        Dim ls_filename As String
        ls_filename = AppState.SelectedFilePath
        Dim m As Integer
        m = ls_filename.LastIndexOf(".jpg")

        If m > 0 Then

            Dim num As String
            num = ls_filename.Substring(m - 2, 2)
            Dim num2 As String

            ' 10 is the last number, so Next does nothing there; its caption is "-" at that point.
            If num = "10" Then
                Exit Sub
            End If

            If num = "09" Then
                num2 = "10"
            Else
                ' The string is added as a number, so "07" + 1 gives 8, and the prefix turns it
                ' into "08"; "09" is handled above because this path would give "010".
                num2 = (num + 1)
                num2 = "0" + num2
            End If

            ' Keeps everything before the number and everything from ".jpg" on, so a07.jpg becomes
            ' a08.jpg.
            ls_filename = ls_filename.Substring(0, m - 2) & num2 & ls_filename.Substring(m)

            UpdateNavigationButtons(num2)


            Try
                Me.PictureBox1.ImageLocation = IO.Path.GetFullPath(ls_filename) 'pictureBoxへ画像表示
            Catch exc As Exception
                MessageBox.Show(ls_filename & "の表示処理でエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                My.Application.Log.WriteException(New Exception(exc.Message))
                ' Returning here leaves AppState.SelectedFilePath and the labels on the previous
                ' file.
                Return
            End Try

            ' A missing neighbour is not treated as an error: the size labels show 0 and the path
            ' is still stored as current.
            If System.IO.File.Exists(ls_filename) = True Then
                Dim ans As System.Drawing.Image = Bitmap.FromFile(IO.Path.GetFullPath(ls_filename))
                Me.Label_width.Text = ans.Width
                Me.Label_Height.Text = ans.Height
                ans.Dispose()
            Else
                Me.Label_width.Text = 0
                Me.Label_Height.Text = 0
            End If

            ' Next and Back read this stored path on the following click, so the series moves one
            ' step per click.
            AppState.SelectedFilePath = ls_filename

            Me.Label_Filename.Text = Path.GetFileName(ls_filename)
            Me.TextBox_filename.Text = ls_filename


        End If
    End Sub

    '前へ処理
    Private Sub Button_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Back.Click
        Dim ls_filename As String
        ls_filename = AppState.SelectedFilePath
        Dim m As Integer
        m = ls_filename.LastIndexOf(".jpg")

        If m > 0 Then

            Dim num As String
            num = ls_filename.Substring(m - 2, 2)
            Dim num2 As String

            ' 01 is the first number, so Back does nothing there.
            If num = "01" Then
                Exit Sub
            End If

            If num = "10" Then
                num2 = "09"
            Else
                ' The string is subtracted as a number, so "05" gives 4, which the prefix turns
                ' into "04".
                num2 = (num - 1)
                num2 = "0" + num2
            End If

            ls_filename = ls_filename.Substring(0, m - 2) & num2 & ls_filename.Substring(m)

            UpdateNavigationButtons(num2)

            Try
                Me.PictureBox1.ImageLocation = IO.Path.GetFullPath(ls_filename) 'pictureBoxへ画像表示
            Catch exc As Exception
                MessageBox.Show(ls_filename & "の表示処理でエラーが発生しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                My.Application.Log.WriteException(New Exception(exc.Message))
                Return
            End Try

            If System.IO.File.Exists(ls_filename) = True Then
                Dim ans As System.Drawing.Image = Bitmap.FromFile(IO.Path.GetFullPath(ls_filename))
                Me.Label_width.Text = ans.Width
                Me.Label_Height.Text = ans.Height
                ans.Dispose()
            Else
                Me.Label_width.Text = 0
                Me.Label_Height.Text = 0
            End If

            AppState.SelectedFilePath = ls_filename

            Me.Label_Filename.Text = Path.GetFileName(ls_filename)
            Me.TextBox_filename.Text = ls_filename

            AppState.SelectedFilePath = ls_filename

        End If
    End Sub

    '前へ、次へそれぞれのボタンの名前を変える
    Public Sub UpdateNavigationButtons(ByRef num As Object)
        ' num is compared as text, so only the exact strings "01" and "10" mark the ends; a "-"
        ' caption marks the direction whose click handler returns without doing anything.
        If num = "01" Then
            Me.Button_Back.Text = "-"
            Me.Button_Next.Text = "次へ"

        ElseIf num = "10" Then
            Me.Button_Back.Text = "前へ"
            Me.Button_Next.Text = "-"
        Else
            Me.Button_Back.Text = "前へ"
            Me.Button_Next.Text = "次へ"
        End If
    End Sub

End Class
End Namespace
