' Stand-in for the paste service that Help > Upload data posts to: a small HTTP server on this
' machine, which the program reaches through http_proxy.
'   mono PasteService.exe [port]     (default 8089)
' A form post stores its api_paste_code under a new key and is answered with the address where the
' paste can be read back; a GET of that address returns it.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web

Module PasteService
    Sub Main(ByVal args As String())
        Dim port = If(args.Length > 0, args(0), "8089")
        Dim pastes As New Dictionary(Of String, String)
        Dim listener As New HttpListener
        ' Any host: a request through a proxy names the service's own host.
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("Paste service on http://127.0.0.1:" & port & "/")
        Do
            Dim context = listener.GetContext()
            Dim answer As String
            If context.Request.HttpMethod = "POST" Then
                Dim form = HttpUtility.ParseQueryString(New StreamReader(context.Request.InputStream).ReadToEnd)
                Dim key = Guid.NewGuid.ToString("N").Substring(0, 8)
                pastes(key) = form("api_paste_code")
                answer = "http://127.0.0.1:" & port & "/" & key
                Console.WriteLine("Stored " & answer)
            ElseIf pastes.TryGetValue(context.Request.Url.AbsolutePath.Trim("/"c), answer) Then
                context.Response.ContentType = "text/xml"
            Else
                context.Response.StatusCode = 404
                answer = "No such paste"
            End If
            Dim bytes = Encoding.UTF8.GetBytes(answer)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
