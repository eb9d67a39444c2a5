''' <summary>
''' Edits the eQSL upload settings. Load copies the values from mySettings into the controls, and
''' only btnOK writes them back, so closing the form another way leaves the settings unchanged.
''' </summary>
Public Class frmeqslvb
    Private Sub cbAutoLoad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoLoad.CheckedChanged
        ' GroupBox1's fields stay disabled while auto upload is off.
        GroupBox1.Enabled = cbAutoLoad.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mySettings.EQSLAutoUpload = cbAutoLoad.Checked
        mySettings.EQSLuser = txtEQSLUser.Text
        mySettings.EQSLPass = txtEQSLPass.Text
        mySettings.EQSLQTHName = txtEQSLQTH.Text
    End Sub

    Private Sub frmeqslvb_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteWindowLocation(Me)
    End Sub

    Private Sub frmeqslvb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
        ' Setting Checked raises CheckedChanged when the value changes, so GroupBox1's enabled
        ' state matches the stored setting.
        cbAutoLoad.Checked = mySettings.EQSLAutoUpload
        txtEQSLPass.Text = mySettings.EQSLPass
        txtEQSLQTH.Text = mySettings.EQSLQTHName
        txtEQSLUser.Text = mySettings.EQSLuser

    End Sub
    Public Sub ChangeColors()
        Me.BackColor = Color.FromArgb((mySettings.FormBackground))
    End Sub
End Class
