' Stand-in for the tablet server, which cannot be had here. Listens on 127.0.0.1 at the port given
' and answers GET /firme/<code>.txt with the picture in the folder given whose name is <code> (any
' extension): its bytes, each Xor &HFF, in base64. An unknown code answers 404.
' Usage: mono TabletServer.exe <port> <folder>
Imports System.IO
Imports System.Net

Module TabletServer
    Sub Main(args As String())
        Dim folder As String = args(1)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/firme/")
        listener.Start()
        Console.WriteLine("Tablet server on http://127.0.0.1:" & args(0) & "/firme/ serving " & folder)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim name As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath.Substring("/firme/".Length))
            Dim picture As String = Nothing
            If name.EndsWith(".txt") AndAlso name.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 Then
                picture = Directory.GetFiles(folder, Path.GetFileNameWithoutExtension(name) & ".*").FirstOrDefault()
            End If
            If picture Is Nothing Then
                context.Response.StatusCode = 404
            Else
                Dim data As Byte() = File.ReadAllBytes(picture)
                For i = 0 To data.Length - 1
                    data(i) = data(i) Xor &HFF
                Next
                Dim body As Byte() = Text.Encoding.ASCII.GetBytes(Convert.ToBase64String(data))
                context.Response.ContentType = "text/plain"
                context.Response.OutputStream.Write(body, 0, body.Length)
            End If
            context.Response.Close()
        Loop
    End Sub
End Module
