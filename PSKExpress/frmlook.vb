''' <summary>
''' Shows whatever text Process receives in TextBox1. frmlookIsHandleCreated is true from load until
''' close, and the window position is restored and saved.
''' </summary>
Public Class frmlook
    Private Sub frmlook_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmlookIsHandleCreated = False
        WriteWindowLocation(Me)
    End Sub

    Private Sub frmlook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmlookIsHandleCreated = True
        ChangeColors()
        ReadWindowLocation(Me)
    End Sub
    Public Sub Process(ByVal str As String)
        TextBox1.Text = str
        ' Refresh repaints at once, so the text appears even during a long operation by the
        ' caller.
        Me.Refresh()
    End Sub
    Public Sub ChangeColors()
        Me.BackColor = Color.FromArgb((mySettings.FormBackground))
    End Sub
End Class
