Imports System.Reflection

''' <summary>
''' The program's main window as the program itself makes it (the default instance that its
''' modules and forms refer to), shown once in the test process from another working folder, with
''' Root (holding image01.jpg) as its root path. Message boxes are answered with Answer by a timer
''' and their texts kept in Messages. Mouse, key and drop events are raised on the controls.
''' </summary>
Public Module Harness
    Public Messages As New List(Of String)
    Public StartUpMessages As List(Of String)
    Public StartUpFrame As Rectangle
    Public StartUpFileLabel As String
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>Run once on the next tool window that opens (modal ones included).</summary>
    Public OnDialog As Action(Of Form)
    Public ReadOnly Root As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "photos")
    Private WithEvents Watcher As Timer
    Private WithEvents DialogWatcher As Timer
    Private started As Boolean

    Public Function Main() As MainForm
        If Not started Then
            started = True
            IO.Directory.CreateDirectory(Root)
            IO.Directory.SetCurrentDirectory(Root)
            Photo(IO.Path.Combine(Root, "image01.jpg"), 300, 200, Color.Red, Color.Red)
            Global.My.Settings.Rootpath = Root
            Global.My.Settings.Url = Environment.GetEnvironmentVariable("LICENCE_URL")
            Watcher = New Timer With {.Interval = 50, .Enabled = True}
            DialogWatcher = New Timer With {.Interval = 50, .Enabled = True}
            Dim f = Global.My.MyProject.Forms.MainForm
            f.Show()
            Pump()
            StartUpMessages = Messages.ToList()
            StartUpFrame = f.PictureBox1.Bounds
            StartUpFileLabel = f.Label_filename.Text
        End If
        ' A window a failed test left open.
        For Each left As Form In Application.OpenForms.Cast(Of Form).ToList()
            If left.Visible AndAlso Not TypeOf left Is MainForm Then left.Close()
        Next
        Messages.Clear()
        Answer = DialogResult.OK
        OnDialog = Nothing
        Return Global.My.MyProject.Forms.MainForm
    End Function

    ''' <summary>Chooses a layout anew (frames reset, 600x600), and forgets the prompt it asks.</summary>
    Public Sub Fresh(ByVal layout As Button)
        Dim f = Main()
        If AppState.CurrentFrameTag = layout.Tag Then If layout Is f.Button1 Then f.Button2.PerformClick() Else f.Button1.PerformClick()
        layout.PerformClick()
        Messages.Clear()
    End Sub

    Public Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
            End If
        Next
    End Sub

    ' A timer of its own, and the action posted rather than run in the tick, so that message boxes
    ' and windows the action opens are still seen.
    Private Sub RunDialogAction(ByVal sender As Object, ByVal e As EventArgs) Handles DialogWatcher.Tick
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible AndAlso Not TypeOf o Is MainForm)
        If OnDialog IsNot Nothing AndAlso f IsNot Nothing AndAlso f.GetType().Name <> "MessageBoxForm" Then
            Dim action = OnDialog
            OnDialog = Nothing
            f.BeginInvoke(action, f)
        End If
    End Sub

    ''' <summary>A JPEG whose left and right halves have the given colours.</summary>
    Public Function Photo(ByVal path As String, ByVal w As Integer, ByVal h As Integer, ByVal left As Color, ByVal right As Color) As String
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp)
            g.FillRectangle(New SolidBrush(left), 0, 0, w \ 2, h)
            g.FillRectangle(New SolidBrush(right), w \ 2, 0, w - w \ 2, h)
            bmp.Save(path, Imaging.ImageFormat.Jpeg)
        End Using
        Return path
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as Windows Forms does.</summary>
    Public Sub Raise(ByVal c As Control, ByVal method As String, ByVal args As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {args})
        Pump()
    End Sub

    Public Sub Drop(ByVal box As PictureBox, ByVal file As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {file})
        Raise(box, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Public Sub Mouse(ByVal box As Control, ByVal method As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Raise(box, method, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>Press at one point, move to another and release there.</summary>
    Public Sub Drag(ByVal box As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Mouse(box, "OnMouseDown", x1, y1)
        Mouse(box, "OnMouseMove", x2, y2)
        Mouse(box, "OnMouseUp", x2, y2)
    End Sub

    Public Function PixelAt(ByVal path As String, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(path)
            Return bmp.GetPixel(x, y)
        End Using
    End Function
End Module
