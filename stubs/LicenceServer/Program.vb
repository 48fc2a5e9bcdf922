' Stand-in for the licence server (checkinstall.cgi, certify.cgi) that the program asks on start-up
' and on registration. It always refuses: every trial is answered as already over, every
' registration with an error. Start: LicenceServer.exe <port>, listening on 127.0.0.1 only.
Imports System.Net
Imports System.Text

Module Program
    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("licence stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim status As Integer = 200
            Dim body As String = Answer(context.Request, status)
            Dim data() As Byte = Encoding.UTF8.GetBytes(body)
            context.Response.StatusCode = status
            context.Response.ContentType = "text/html; charset=utf-8"
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Loop
    End Sub

    Function Answer(ByVal request As HttpListenerRequest, ByRef status As Integer) As String
        Select Case request.Url.AbsolutePath
            Case "/cgi/checkinstall.cgi"
                ' p0 is the hash of the machine id (p2), the Windows version (p1) and a fixed tail.
                Dim q = request.QueryString
                If q("p0") <> Md5(q("p2") & q("p1") & "xyz999abc") Then
                    status = 500
                    Return "bad request"
                End If
                ' Fields: server time & state & trial start & hash of (trial start + "date").
                ' The trial is answered as started eight days ago, one day past its seven.
                Dim now As String = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")
                Dim started As String = DateTime.Now.AddDays(-8).ToString("yyyy/MM/dd HH:mm:ss")
                Return "%%START%%" & now & "&over&" & started & "&" & Md5(started & "date") & "%%END%%"
            Case "/cgi/certify.cgi"
                Return "<HTML><BODY>%%START%%Error09&registration refused%%END%%</BODY></HTML>"
        End Select
        status = 404
        Return "not found"
    End Function

    Function Md5(ByVal value As String) As String
        Dim hash() As Byte = System.Security.Cryptography.MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(value))
        Dim text As New StringBuilder()
        For Each b As Byte In hash
            text.Append(b.ToString("x2"))
        Next
        Return text.ToString()
    End Function
End Module
