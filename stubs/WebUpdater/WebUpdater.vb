' Stand-in for the board's web updater (the HTTP update server on the ESP32), as no board is on
' this machine. It takes POST multipart/form-data on /update (firmware) and /upload (Web UI
' files), stores each uploaded file part in the folder given, under the file name it was sent
' with, and answers "OK"; any other path gets 404.
'   mono WebUpdater.exe <address> <port> <folder>
Module WebUpdater
    Sub Main(args As String())
        Dim folder As String = args(2)
        Directory.CreateDirectory(folder)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://" & args(0) & ":" & args(1) & "/")
        listener.Start()
        Console.WriteLine("Listening on http://" & args(0) & ":" & args(1) & "/")
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim urlPath As String = context.Request.Url.AbsolutePath
            Dim answer As String = "Not Found"
            context.Response.StatusCode = 404
            If context.Request.HttpMethod = "POST" AndAlso (urlPath = "/update" OrElse urlPath = "/upload") Then
                Dim content As New StreamContent(context.Request.InputStream)
                content.Headers.TryAddWithoutValidation("Content-Type", context.Request.ContentType)
                For Each part As HttpContent In content.ReadAsMultipartAsync().Result.Contents
                    Dim fileName As String = part.Headers.ContentDisposition.FileName
                    If fileName IsNot Nothing Then
                        fileName = Path.GetFileName(fileName.Trim(""""c))
                        Dim data As Byte() = part.ReadAsByteArrayAsync().Result
                        File.WriteAllBytes(Path.Combine(folder, fileName), data)
                        Console.WriteLine(urlPath & ": stored " & fileName & " (" & data.Length & " bytes)")
                    End If
                Next
                answer = "OK"
                context.Response.StatusCode = 200
            End If
            Dim body As Byte() = Text.Encoding.ASCII.GetBytes(answer)
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        End While
    End Sub
End Module
