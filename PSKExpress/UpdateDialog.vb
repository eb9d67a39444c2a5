''' <summary>
''' Asks whether to download a newer version: OK downloads, Cancel does not.
''' </summary>
Public Class UpdateDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label1 is 40 pixels tall and the other two labels are 20, so only the first has room for two
    ''' lines of text. The three labels are stacked at y 12, 60 and 84, above the buttons at y 116.
    ''' This form sets no label text itself.
    ''' </summary>
    Friend Label1 As New Label With {.Location = New Point(12, 12), .Size = New Size(380, 40)}
    Friend Label2 As New Label With {.Location = New Point(12, 60), .Size = New Size(380, 20)}
    Friend Label3 As New Label With {.Location = New Point(12, 84), .Size = New Size(380, 20)}
    ''' <summary>
    ''' Each button carries a DialogResult, so clicking it closes a dialog shown with ShowDialog and
    ''' returns that result without any Click handler.
    ''' </summary>
    Friend OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(236, 116)}
    Friend Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(317, 116)}

    Public Sub New()
        Text = "Update Available"
        ClientSize = New Size(404, 150)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {Label1, Label2, Label3, OK_Button, Cancel_Button})
        ' Enter then acts as OK and Esc as Cancel.
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub
End Class
