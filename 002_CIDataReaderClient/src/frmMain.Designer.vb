<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As Label
    Friend WithEvents txtURL As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cbEngine As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtImage As TextBox
    Friend WithEvents btnSelImg As Button
    Friend WithEvents btnSend As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txtResult As TextBox
    Friend WithEvents opFile As OpenFileDialog
End Class
