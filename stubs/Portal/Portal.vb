' Stand-in for the registry portal, and for the site that the internet check asks for. Run it as
' `mono Portal.exe PORT` and reach it with http_proxy=http://127.0.0.1:PORT/: it answers by path,
' whatever the host. GET serves the files of its data folder (a-versions, a-kinds, a-breeds,
' a-banner and its image, and the home page for /). POST a-animals is the portal's check that an
' installation is registered: this stand-in holds no registrations and always refuses. POST
' a-upload takes the records that UploadForm sends and keeps them under the clinic id in
' store-ID.xml in the working folder.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module Portal

    Sub Main(ByVal args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim page As String = context.Request.Url.AbsolutePath.TrimStart("/"c)
            Dim answer As Byte() = Nothing
            Try
                Select Case page
                    Case "a-animals"
                        answer = Status("error")
                    Case "a-upload"
                        Using reader As New StreamReader(context.Request.InputStream)
                            answer = Status(Upload(Web.HttpUtility.ParseQueryString(reader.ReadToEnd())))
                        End Using
                    Case Else
                        Dim file As String = Directory.GetFiles(data, If(page = "", "index", page) & "*").FirstOrDefault()
                        If file IsNot Nothing Then
                            context.Response.ContentType = If(file.EndsWith(".jpg"), "image/jpeg", If(file.EndsWith(".html"), "text/html; charset=utf-8", "text/xml; charset=utf-8"))
                            answer = IO.File.ReadAllBytes(file)
                        End If
                End Select
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
            If answer Is Nothing Then
                context.Response.StatusCode = 404
                answer = {}
            End If
            context.Response.OutputStream.Write(answer, 0, answer.Length)
            context.Response.Close()
        Loop
    End Sub

    Private Function Status(ByVal value As String) As Byte()
        Return Encoding.UTF8.GetBytes(New XElement("data", New XElement("status", value)).ToString())
    End Function

    ' Returns "ok" once the post's records are stored, "error" for a post without records.
    Private Function Upload(ByVal form As Specialized.NameValueCollection) As String
        If form("id") Is Nothing OrElse form("data") Is Nothing Then Return "error"
        Dim animals = XElement.Parse(form("data")).Elements("animals").Elements("animal").ToList()
        If animals.Count = 0 Then Return "error"
        Dim file As String = "store-" & form("id") & ".xml"
        Dim store As XElement = If(IO.File.Exists(file), XElement.Load(file), New XElement("animals"))
        store.Add(animals)
        store.Save(file)
        Return "ok"
    End Function

End Module
