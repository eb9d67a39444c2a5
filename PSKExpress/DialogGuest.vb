''' <summary>
''' A modal OK/Cancel dialog that reports the pressed button through DialogResult, passes itself to
''' ReadWindowLocation on load and WriteWindowLocation on close, and can recolor its background from
''' settings.
''' </summary>
Public Class DialogGuest

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets a ShowDialog caller read it, and closing still
        ' raises FormClosed for either button.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogGuest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub DialogGuest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
    End Sub

    Public Sub ChangeColors()
        ' Color.FromArgb reads this integer as packed 32-bit ARGB, alpha included.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub

End Class
