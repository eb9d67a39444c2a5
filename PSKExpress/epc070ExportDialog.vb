''' <summary>
''' Dialog that collects export choices, a whole-log or date-range scope and radio options that gate
''' a processing group, and returns OK or Cancel through DialogResult. Its window position is
''' restored on Load and saved on close.
''' </summary>
Public Class epc070ExportDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cbWholeLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWholeLog.Click
        ' The date controls are usable only while the whole-log box is unchecked.
        txtEndDate.Enabled = Not cbWholeLog.Checked
        txtStartDate.Enabled = Not cbWholeLog.Checked
        cbStartDate.Enabled = Not cbWholeLog.Checked
        cbEndDate.Enabled = Not cbWholeLog.Checked
    End Sub

    Private Sub rbEPC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb070.CheckedChanged, rbEPC.CheckedChanged, rbCSV.CheckedChanged, rbADIF.CheckedChanged
        ' All four buttons share this handler, so any change rechecks the rule; for example, rbEPC
        ' with rbCSV enables the group, but rbEPC alone does not.
        gbProcess.Enabled = (rb070.Checked Or rbEPC.Checked) And (rbADIF.Checked Or rbCSV.Checked)

    End Sub

    Private Sub epc070ExportDialog_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saving here lets the next Load restore the same position.
        WriteWindowLocation(Me)
    End Sub

    Private Sub epc070ExportDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Public Sub ChangeColors()

        ' FormBackground is read as a packed ARGB integer.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)

    End Sub

End Class
