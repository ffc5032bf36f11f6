' Lets the user choose an engine, a URL and an image file, then sends the file to that URL and
' shows the returned text. Each input change reruns BlocheazaButon, which enables the send button
' only when all three inputs are filled. On load the form selects the first engine and sets
' process-wide certificate validation and TLS 1.2. Clicking send shows a wait cursor and calls
' SendData, which passes the trimmed path, URL and engine name to FileUploader's shared instance
' and writes its result into txtResult. Any error appears in a message box after the cursor is
' reset.
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.Json
Imports System.Windows.Forms

Partial Public Class frmMain
    Private Sub txtURL_TextChanged(sender As Object, e As EventArgs) Handles txtURL.TextChanged
        BlocheazaButon()
    End Sub

    ''' <summary>
    ''' Called from all three input change handlers, so the button follows the latest engine, URL
    ''' and image path; text holding only whitespace counts as empty.
    ''' </summary>
    Private Sub BlocheazaButon()
        If cbEngine.SelectedIndex = -1 OrElse txtURL.Text.Trim().Length = 0 OrElse txtImage.Text.Trim().Length = 0 Then
            btnSend.Enabled = False
        Else
            btnSend.Enabled = True
        End If
    End Sub

    Private Sub cbEngine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbEngine.SelectedIndexChanged
        BlocheazaButon()
    End Sub

    Private Sub txtImage_TextChanged(sender As Object, e As EventArgs) Handles txtImage.TextChanged
        BlocheazaButon()
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting index 0 also raises SelectedIndexChanged, which reruns the button check.
        cbEngine.SelectedIndex = 0

        ' The callback and the protocol setting apply to the whole process, not just this form; a
        ' certificate passes only when there are no policy errors.
        ServicePointManager.ServerCertificateValidationCallback = Function(ssender As Object, certificate As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors)
                                                                      Return sslPolicyErrors = SslPolicyErrors.None
                                                                  End Function
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    Private Sub btnSelImg_Click(sender As Object, e As EventArgs) Handles btnSelImg.Click
        Dim r = opFile.ShowDialog()

        ' On cancel the previous path is kept.
        If r = DialogResult.OK Then
            txtImage.Text = opFile.FileName
        Else
            Return
        End If

    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Cursor = Cursors.WaitCursor
        ' The error is held instead of shown inside the Catch, so the cursor is restored before
        ' the message box opens.
        Dim e1 As Exception

        Try
            SendData()
        Catch ex As Exception
            e1 = ex
        End Try

        Cursor = Cursors.Default

        If e1 IsNot Nothing Then
            MsgBox(e1.Message, vbCritical, "Error:")
        End If
    End Sub

    Private Sub SendData()
        ' Cleared first, so a failed call leaves the result box empty.
        txtResult.Text = ""
        Dim ex As Exception
        Dim r As String

        Try
            ' Index 0 sends "TESSERACT"; any other index sends "IRON".
            r = FileUploader.GetInstance().SendFileAsJson(txtImage.Text.Trim(), txtURL.Text.Trim(), IIf(cbEngine.SelectedIndex = 0, "TESSERACT", "IRON").ToString())
        Catch e As Exception
            ex = e
        End Try

        If ex IsNot Nothing Then
            Throw ex
        End If

        txtResult.Text = r

    End Sub
End Class
