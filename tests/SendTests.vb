''' <summary>Starts the cnp-from-ci stand-in on a free loopback port for the Send tests; it and
''' FileUploader share the bearer token through CNP_FROM_CI_TOKEN.</summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Url As String
    Private ReadOnly service As Process

    Public Sub New()
        ' Binding to port 0 lets the system choose a free loopback port; the probe is stopped so
        ' the service can bind that port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://127.0.0.1:" & port & "/cnp-from-ci"
        ' Set before the service starts so the child process inherits the token, and FileUploader
        ' in this process reads the same value.
        Environment.SetEnvironmentVariable("CNP_FROM_CI_TOKEN", "token-for-the-tests")
        service = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CnpFromCi.exe") & """ http://127.0.0.1:" & port & "/") With {.UseShellExecute = False})
        ' Polls up to 50 times, 200 ms apart (about ten seconds), and the first TCP connect that
        ' succeeds returns from the constructor.
        For attempt = 1 To 50
            Try
                Using client As New Sockets.TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(200)
            End Try
        Next
        ' Kills the service before throwing, since a failed constructor hands no object back to
        ' dispose.
        Dispose()
        Throw New TimeoutException("the stand-in did not start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not service.HasExited Then service.Kill()
        service.Dispose()
    End Sub
End Class

''' <summary>The Send job end to end: frmMain, FileUploader and the stand-in.</summary>
Public Class SendTests
    Implements IClassFixture(Of StandIn)

    ''' <summary>
    ''' One StandIn is shared by every test in this class through IClassFixture.
    ''' </summary>
    Private ReadOnly standIn As StandIn

    Public Sub New(standIn As StandIn)
        Me.standIn = standIn
    End Sub

    <Fact>
    Public Sub Send_ShowsTheCnpReadByTheChosenEngine()
        Dim image = Path.GetTempFileName()
        ' The space before the 13 digits lets the service's lookarounds match them as one run.
        Using card As New Bitmap(700, 120), drawing = Graphics.FromImage(card), font As New Font(FontFamily.GenericSansSerif, 40)
            drawing.Clear(Color.White)
            drawing.DrawString("CNP 1850101123456", font, Brushes.Black, 20, 30)
            card.Save(image, Imaging.ImageFormat.Png)
        End Using
        Using form As New CIDataReaderClient.frmMain()
            form.Show()
            form.txtURL.Text = standIn.Url
            form.txtImage.Text = image
            ' The result must show engine "IRON", so choosing "IRON Ocr" sends "IRON" as the
            ' engine value.
            form.cbEngine.Text = "IRON Ocr"
            form.btnSend.PerformClick()
            Assert.Contains("""cnp"":""1850101123456""", form.txtResult.Text)
            Assert.Contains("""engine"":""IRON""", form.txtResult.Text)
        End Using
        File.Delete(image)
    End Sub

    <Fact>
    Public Sub Uploader_GivesTheReasonWhenTheServiceRefusesTheImage()
        Dim notAnImage = Path.GetTempFileName()
        File.WriteAllText(notAnImage, "not an image")
        ' Tesseract fails on the text file, so the service answers 400, and the uploader puts the
        ' status description into its message.
        Dim answer = CIDataReaderClient.FileUploader.GetInstance().SendFileAsJson(notAnImage, standIn.Url, "TESSERACT")
        Assert.Equal("Image " & notAnImage & " cannot be read. Reason: Bad Request", answer)
        File.Delete(notAnImage)
    End Sub

End Class
