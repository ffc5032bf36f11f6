<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The start and the Send rule, through the real frmMain shown under Xvfb.</summary>
Public Class FormTests

    <Fact>
    Public Sub Program_StartsAndKeepsRunning()
        ' Runs the built client under mono without a shell; the test passes only when the process
        ' is still running after five seconds, and it is killed then so it doesn't outlive the
        ' test.
        Using program = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CIDataReaderClient.exe") & """") With {.UseShellExecute = False})
            Dim exited = program.WaitForExit(5000)
            If Not exited Then program.Kill()
            Assert.False(exited, "the program ended at its start")
        End Using
    End Sub

    <Fact>
    Public Sub Load_PreselectsTesseractAndKeepsSendDisabledWithoutImage()
        ' Show is called first so the form's Load handler has run before cbEngine and btnSend are
        ' read.
        Using form As New CIDataReaderClient.frmMain()
            form.Show()
            Assert.Equal("Tesseract", form.cbEngine.Text)
            Assert.False(form.btnSend.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Send_IsEnabledOnlyWithUrlImageAndEngine()
        Using form As New CIDataReaderClient.frmMain()
            form.Show()
            ' Setting only the image is enough to enable Send, so after loading the URL box
            ' already holds a non-blank value and an engine is chosen.
            form.txtImage.Text = "ci.png"
            Assert.True(form.btnSend.Enabled)
            ' A URL or image of only spaces counts as empty for the Send rule.
            form.txtURL.Text = "   "
            Assert.False(form.btnSend.Enabled)
            form.txtURL.Text = "http://127.0.0.1/cnp-from-ci"
            form.txtImage.Text = " "
            Assert.False(form.btnSend.Enabled)
            form.txtImage.Text = "ci.png"
            form.cbEngine.SelectedIndex = -1
            Assert.False(form.btnSend.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Load_AcceptsServerCertificatesOnlyWithoutPolicyErrors()
        ' The callback is process-wide, so it is cleared first; the one asserted below can then
        ' only have been set while the form loaded.
        ServicePointManager.ServerCertificateValidationCallback = Nothing
        Using form As New CIDataReaderClient.frmMain()
            form.Show()
            Dim accepts = ServicePointManager.ServerCertificateValidationCallback
            ' The callback is called directly with null sender, certificate and chain, so only the
            ' policy-errors argument decides the answer.
            Assert.True(accepts(Nothing, Nothing, Nothing, SslPolicyErrors.None))
            Assert.False(accepts(Nothing, Nothing, Nothing, SslPolicyErrors.RemoteCertificateNameMismatch))
        End Using
    End Sub

End Class
