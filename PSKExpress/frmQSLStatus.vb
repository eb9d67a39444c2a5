''' <summary>
''' On load, the form passes itself to ReadWindowLocation, then sets its background from the ARGB
''' integer in mySettings.FormBackground. On closing, it passes itself to WriteWindowLocation.
''' </summary>
Public Class frmQSLStatus
    Private Sub frmQSLStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WriteWindowLocation(Me)
    End Sub

    Private Sub frmQSLStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Public Sub ChangeColors()
        Me.BackColor = System.Drawing.Color.FromArgb(mySettings.FormBackground)
    End Sub
End Class
