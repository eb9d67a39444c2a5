' Form that calls ReadWindowLocation and then ChangeColors when it loads, and WriteWindowLocation
' when it closes.
Option Explicit On

Public Class DataForm


    ''' <summary>
    ''' Converts the ARGB integer FormBackground into a Color. Because it is public, it can be
    ''' called again to repaint an open form.
    ''' </summary>
    Public Sub ChangeColors()
        Me.BackColor = Drawing.Color.FromArgb(mySettings.FormBackground)
    End Sub

    Private Sub DataForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'enables form location to be saved.
        WriteWindowLocation(Me)
    End Sub

    Private Sub DataForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub
End Class
