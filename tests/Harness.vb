''' <summary>
''' The program's main window as the program itself makes it (the default instance that its
''' modules and forms refer to), shown once in the test process, with the program's working
''' directory. Message boxes are answered by a timer and their texts kept in Messages.
''' </summary>
Public Module Harness
    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private WithEvents Watcher As Timer
    Private started As Boolean

    Public Function Main() As MainForm
        If Not started Then
            started = True
            IO.Directory.SetCurrentDirectory(IO.Path.GetDirectoryName(GetType(MainForm).Assembly.Location))
            Watcher = New Timer With {.Interval = 100, .Enabled = True}
            Global.My.MyProject.Forms.MainForm.Show()
            Pump()
        End If
        Return Global.My.MyProject.Forms.MainForm
    End Function

    Public Sub Pump()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
            End If
        Next
    End Sub
End Module
