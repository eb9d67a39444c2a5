''' <summary>
''' Text-entry dialog whose OK and Cancel buttons set DialogResult before closing; it restores its
''' saved position and background color on load, saves the position on close, and focuses TextBox1
''' once shown.
''' </summary>
Public Class InputDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InputDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub InputDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeColors()
        ReadWindowLocation(Me)
    End Sub

    Private Sub InputDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Done in Shown because a control cannot take focus before the form is visible.
        TextBox1.Focus()
    End Sub

    Public Sub ChangeColors()
        ' FormBackground holds a packed ARGB value.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub

End Class
