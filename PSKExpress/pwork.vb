''' <summary>
''' Keeps a shared flag true while the window is open and applies the configured background colour.
''' It restores the saved window position on load and saves it again on close.
''' </summary>
Public Class pwork
    Private Sub pwork_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        pworkIsHandleCreated = False
        WriteWindowLocation(Me)
    End Sub
    Private Sub pwork_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pworkIsHandleCreated = True
        ChangeColors()
        ReadWindowLocation(Me)
    End Sub

    Sub ChangeColors()
        Me.BackColor = System.Drawing.Color.FromArgb(mySettings.FormBackground)
    End Sub
End Class
