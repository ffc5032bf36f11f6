Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.Json
Imports System.Windows.Forms

''' <summary>
''' Startup form; the application exits when this form closes.
''' </summary>
Partial Public Class frmMain

End Class
