Public Class ClusterMacroEditorvb

    ''' <summary>
    ''' Set this before showing the form, because Load indexes ClusterMacros with it.
    ''' </summary>
    Public MacroId As Integer


    Private Sub ClusterMacroEditorvb_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        WriteWindowLocation(Me)

    End Sub

    Private Sub ClusterMacroEditorvb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReadWindowLocation(Me)


        ' Each entry has the form "ID|text". If an entry has no bar, index 1 throws. The text
        ' keeps any further bar.
        TextBoxMacroID.Text = ClusterMacros(MacroId).Split("|")(0)
        TextBoxMacroText.Text = ClusterMacros(MacroId).Split(New Char() {"|"c}, 2)(1)

        ChangeColors()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' A bar typed into the ID field will shift the split on the next load.
        ClusterMacros(MacroId) = TextBoxMacroID.Text & "|" & TextBoxMacroText.Text
        ' Setting DialogResult closes a modal dialog, which raises FormClosed and saves the window
        ' location.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Public Sub ChangeColors()
        'This sub will handle the customization of the UI theme

        Me.BackColor = Color.FromArgb(mySettings.FormBackground)

    End Sub

End Class
