' STAND-IN for the cnp-from-ci service (an ASP.NET API that is not in this repository and can't be
' had here). It answers POST /cnp-from-ci with the JSON list that FileUploader sends,
' [{"Key":"engine","Value":...},{"Key":"image","Value":<Base64>}], reads the image with Debian's
' tesseract (for both engines, since IronOCR can't be had here) and returns the engine, the text
' read and the CNP: the first run of 13 digits in that text, or null. When CNP_FROM_CI_TOKEN is set,
' a request without that bearer token gets 401.
' Usage: mono CnpFromCi.exe [prefix], default http://127.0.0.1:7773/
Module Program

    Sub Main(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add(If(args.Length > 0, args(0), "http://127.0.0.1:7773/"))
        listener.Start()
        Dim token = Environment.GetEnvironmentVariable("CNP_FROM_CI_TOKEN")
        Console.WriteLine("cnp-from-ci stand-in listening on " & listener.Prefixes.First())
        Do
            Dim context = listener.GetContext()
            Dim status As Integer = 200
            Dim body As String = ""
            Try
                If context.Request.HttpMethod <> "POST" OrElse context.Request.Url.AbsolutePath.TrimEnd("/"c) <> "/cnp-from-ci" Then
                    status = 404
                ElseIf token IsNot Nothing AndAlso context.Request.Headers("Authorization") <> "Bearer " & token Then
                    status = 401
                Else
                    body = Answer(New StreamReader(context.Request.InputStream).ReadToEnd())
                End If
            Catch ex As Exception
                Console.WriteLine("400: " & ex.Message)
                status = 400
            End Try
            Dim bytes = Encoding.UTF8.GetBytes(body)
            context.Response.StatusCode = status
            context.Response.ContentType = "application/json"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>Reads the request's pairs and the image's text; throws when either can't be read.</summary>
    Private Function Answer(json As String) As String
        Dim pairs = JsonSerializer.Deserialize(Of List(Of KeyValuePair(Of String, String)))(json)
        Dim engine = pairs.FirstOrDefault(Function(p) p.Key = "engine").Value
        Dim image = Convert.FromBase64String(pairs.First(Function(p) p.Key = "image").Value)
        Dim text = ReadText(image)
        Dim cnp = Regex.Match(text, "(?<!\d)\d{13}(?!\d)")
        Return JsonSerializer.Serialize(New With {engine, text, .cnp = If(cnp.Success, cnp.Value, Nothing)})
    End Function

    Private Function ReadText(image As Byte()) As String
        Dim path = IO.Path.GetTempFileName()
        Try
            File.WriteAllBytes(path, image)
            Dim start As New ProcessStartInfo("tesseract", """" & path & """ stdout") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using tesseract = Process.Start(start)
                Dim text = tesseract.StandardOutput.ReadToEnd()
                Dim errors = tesseract.StandardError.ReadToEnd()
                tesseract.WaitForExit()
                If tesseract.ExitCode <> 0 Then Throw New InvalidDataException(errors)
                Return text.Trim()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Function

End Module
