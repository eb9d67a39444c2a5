''' <summary>
''' Applies the background colour from the stored settings each time the form loads.
''' </summary>
Public Class MsgBx
    Private Sub MsgBx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeColors()
    End Sub

    Sub ChangeColors()
        Me.BackColor = System.Drawing.Color.FromArgb(mySettings.FormBackground)
    End Sub
End Class
