Imports System.Text
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports System.IO
Imports System.Text.Json

''' <summary>
''' Sends one image per call; callers share one instance through GetInstance because the constructor
''' is private.
''' </summary>
Public Class FileUploader

    Private Shared m_Instance As FileUploader
    Private Sub New()

    End Sub
    Public Shared Function GetInstance() As FileUploader
        If m_Instance Is Nothing Then
            m_Instance = New FileUploader()
        End If
        Return m_Instance
    End Function


    ''' <summary>
    ''' Returns the response body on success, otherwise a message with the file path and HTTP reason
    ''' phrase.
    ''' </summary>
    Public Function SendFileAsJson(filePath As String, url As String, whatEngine As String) As String
        Dim sApiResult As String
        Dim oKeys As KeyValuePair(Of String, String)
        Dim lstKeys As List(Of KeyValuePair(Of String, String))
        Dim client As HttpClient

        lstKeys = New List(Of KeyValuePair(Of String, String))

        'Build the key values pair to submith into the API
        'NOTE: Key name must match with ASPNET API controller
        'form-data key values must match the exact name and case of API parameters

        oKeys = New KeyValuePair(Of String, String)("engine", whatEngine)
        lstKeys.Add(oKeys)

        ' The whole file is read into memory, and Base64 grows it by a third, so a 3 MB image
        ' becomes 4 MB of text.
        oKeys = New KeyValuePair(Of String, String)("image", Convert.ToBase64String(File.ReadAllBytes(filePath)))
        lstKeys.Add(oKeys)

        'Instantiate HttpClient; it, the content and the response are disposed on return
        client = New HttpClient()
        Using client
            client.BaseAddress = New Uri(url)

            client.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))

            'Access token, from the CNP_FROM_CI_TOKEN environment variable so that no build carries it
            Dim token As String = Environment.GetEnvironmentVariable("CNP_FROM_CI_TOKEN")

            'Pass access token to Bearer parameter
            client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", token)

            ' A list of pairs serializes as
            ' [{"Key":"engine","Value":...},{"Key":"image","Value":...}], so the service must read
            ' that shape.
            Dim jsonString As String = JsonSerializer.Serialize(lstKeys)
            Using content As New StringContent(jsonString, Encoding.UTF8, "application/json")

                'Make API call and grab response
                Using response As HttpResponseMessage = client.PostAsync(url, content).Result

                    'Check for good response
                    If (Not response.IsSuccessStatusCode) Then
                        Return "Image " + filePath + " cannot be read. Reason: " + response.ReasonPhrase
                    End If

                    'Read response and return result
                    sApiResult = response.Content.ReadAsStringAsync().Result

                    Return sApiResult
                End Using
            End Using
        End Using

    End Function


End Class
