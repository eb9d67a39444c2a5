Public Class ExceptionHandler

    Private Sub ExceptionHandler_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' 
        ' Store the window location just before the window gets closed 
        ' 
        WriteWindowLocation(Me)

    End Sub

    Private Sub ExceptionHandler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' 
        ' Retrieve the previous window location just after the form loads. 
        ' 
        ReadWindowLocation(Me)
        ' Colours are applied on every load, so a changed setting shows the next time this opens.
        ChangeColors()

    End Sub

    Public Sub ChangeColors()
        ' FormBackground is taken as a packed ARGB integer, as in the export dialog.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)

    End Sub

End Class
