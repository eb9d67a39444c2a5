''' <summary>
''' Form for editing contest settings. The New button resets every field: blank name and file,
''' current UTC date and times, serial numbers off, and rb_DupeCallBand selected. Leaving the name
''' box fills an empty dupe file name from the name. Choosing a start or stop date copies that value
''' into its paired time picker. The window position is restored on load and saved on close, and the
''' background color comes from mySettings.
''' </summary>
Public Class ContestSetup

    Private Sub btn_new_Click(sender As System.Object, e As System.EventArgs) Handles btn_new.Click

        txt_ContestName.Text = ""
        ' Clearing the file name lets the next Leave of the name box generate a new one.
        txt_DupeFileName.Clear()
        ' UTC is used instead of local time, so all four pickers start at the same UTC moment.
        DateTimePicker_StartDate.Value = Date.UtcNow
        DateTimePicker_StartTime.Value = Date.UtcNow
        DateTimePicker_StopDate.Value = Date.UtcNow
        DateTimePicker_StopTime.Value = Date.UtcNow
        cb_SerialNumber.Checked = False
        rb_DupeCallBand.Checked = True

    End Sub

    Private Sub DateTimePicker_StartDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker_StartDate.ValueChanged
        ' The whole value, including its time part, is copied, so any time already set in the time
        ' picker is replaced.
        DateTimePicker_StartTime.Value = DateTimePicker_StartDate.Value
    End Sub


    Private Sub DateTimePicker_StopDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker_StopDate.ValueChanged
        DateTimePicker_StopTime.Value = DateTimePicker_StopDate.Value
    End Sub

    Private Sub txt_ContestName_Leave(sender As System.Object, e As System.EventArgs) Handles txt_ContestName.Leave
        Dim cs As String
        cs = txt_ContestName.Text

        If txt_DupeFileName.Text = "" Then
            ' Only spaces are replaced, so "Field Day" becomes "Field_Day.dup". A file name
            ' already in the box is never changed by later edits to the contest name.
            txt_DupeFileName.Text = txt_ContestName.Text.Replace(" ", "_") & ".dup"
        End If

    End Sub

    Private Sub ContestSetup_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub ContestSetup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Public Sub ChangeColors()
        ' The stored integer is read as a packed ARGB value, with alpha in its highest byte.
        BackColor = System.Drawing.Color.FromArgb(mySettings.FormBackground)
    End Sub

End Class
