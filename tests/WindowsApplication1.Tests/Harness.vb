Imports System.IO
Imports System.Net
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

' What the tests share: the program's folder with fresh settings and database, the program's own
' default forms on a UI thread of each test's own, answers to its dialogs, and web servers.
Public Module Harness

    Public ReadOnly Folder As String = Global.WindowsApplication1.My.MyProject.Application.Info.DirectoryPath

    ' The program's own MainForm, as its start creates it: the default instance of this thread.
    Public Function Program() As Global.WindowsApplication1.MainForm
        Return Global.WindowsApplication1.My.MyProject.Forms.MainForm
    End Function

    Sub New()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
    End Sub

    ' settings.xml at the given list versions, and db/db.mdb made anew from db.sql, then sql.
    Public Sub Reset(ByVal versions As Integer, ByVal sql As String)
        File.WriteAllText(Path.Combine(Folder, "settings.xml"), "<Settings><server>http://www.registry.example/</server><script>a-upload</script><versionKinds>" & versions & "</versionKinds><versionBreeds>" & versions & "</versionBreeds></Settings>")
        File.Delete(Path.Combine(Folder, "db", "db.mdb"))
        Db(File.ReadAllText(Path.Combine(Folder, "db", "db.sql")) & sql)
    End Sub

    Public Const Lists As String = "INSERT INTO kinds VALUES (1, 'Собака', 'dog'), (2, 'Кошка', 'cat'); INSERT INTO breeds VALUES (1, 1, 'Такса'), (2, 2, 'Сиамская'), (3, 2, 'Мейн-кун');"

    Public Function Animal(ByVal chip As String, ByVal nick As String, ByVal status As Integer) As String
        Return "INSERT INTO animals (chip, nick, kind, breed, sex, birthday, color, o_name, o_address, o_passport, o_email, o_phone, o_desc, o_before, date_local, status) VALUES ('" & chip & "', '" & nick & "', 2, 2, 1, '2020-01-02 00:00:00', 'серая', 'Иванов', '', '', '', '', '', '', '2026-12-01 10:00:00', " & status & ");"
    End Function

    Public Function Db(ByVal sql As String) As DataTable
        Db = New DataTable
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Folder, "db", "db.mdb"))
            connection.Open()
            Using adapter As New SqliteDataAdapter(sql, connection)
                adapter.Fill(Db)
            End Using
        End Using
    End Function

    ' Runs a test's steps on a UI thread of its own, so the program's default forms are new.
    Public Sub OnUiThread(ByVal steps As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     Finally
                                         For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                                             form.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(60000) Then Throw New TimeoutException("a dialog was left open")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ' Acts on the dialog with this caption once it is shown, from inside its modal loop.
    Public Sub WhenShown(ByVal caption As String, ByVal act As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Text = caption)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   act(dialog)
                               End Sub
        timer.Start()
    End Sub

    ' Raises a control's protected event, as a key or a click in it would.
    Public Sub Raise(ByVal control As Control, ByVal handler As String, ByVal args As EventArgs)
        control.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    Public Sub SetProxy(ByVal port As Integer)
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port & "/")
    End Sub

    Public Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ' The test's own responder: answers every request with the given body, and keeps what was posted.
    Public Function Responder(ByVal answer As String, ByVal posted As List(Of String)) As HttpListener
        Dim port As Integer = FreePort()
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        SetProxy(port)
        Dim serve As AsyncCallback = Nothing
        serve = Sub(result)
                    Dim context As HttpListenerContext = listener.EndGetContext(result)
                    listener.BeginGetContext(serve, Nothing)
                    Using reader As New StreamReader(context.Request.InputStream)
                        SyncLock posted
                            posted.Add(context.Request.Url.AbsolutePath & "?" & reader.ReadToEnd())
                        End SyncLock
                    End Using
                    Dim body As Byte() = Text.Encoding.UTF8.GetBytes(answer)
                    context.Response.OutputStream.Write(body, 0, body.Length)
                    context.Response.Close()
                End Sub
        listener.BeginGetContext(serve, Nothing)
        Return listener
    End Function

    ' The portal stand-in, running in a folder of its own (its store), reached as the proxy.
    Public Function StartPortal(ByVal store As String) As Process
        Dim port As Integer = FreePort()
        Directory.CreateDirectory(store)
        StartPortal = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Folder, "Portal.exe") & """ " & port) With {.WorkingDirectory = store, .UseShellExecute = False})
        SetProxy(port)
        For tries As Integer = 1 To 50
            Try
                Using client As New WebClient
                    client.DownloadString("http://www.registry.example/a-versions")
                End Using
                Exit For
            Catch ex As WebException
                Thread.Sleep(100)
            End Try
        Next
    End Function

End Module
