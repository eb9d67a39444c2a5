''' <summary>
''' Edits a macro's label and text; the text may carry the tokens listed in the README.
''' </summary>
Public Class MacroEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxLabel As New TextBox With {.Location = New Point(50, 10), .Width = 120}
    ''' <summary>
    ''' Multiline with AcceptsReturn, so Enter adds a line break to the macro text instead of being
    ''' taken by the form.
    ''' </summary>
    Friend WithEvents TextBoxText As New TextBox With {.Location = New Point(50, 40), .Size = New Size(330, 120), .Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical}
    ''' <summary>
    ''' Its DialogResult closes a dialog shown with ShowDialog and returns OK without any Click
    ''' handler; Cancel_Button does the same with Cancel.
    ''' </summary>
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(224, 170), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(305, 170), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Macro"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(390, 203)
        Controls.AddRange(New Control() {New Label With {.Text = "Label", .Location = New Point(8, 13), .AutoSize = True}, TextBoxLabel,
                                         New Label With {.Text = "Text", .Location = New Point(8, 43), .AutoSize = True}, TextBoxText, OK_Button, Cancel_Button})
        ' Pressing Esc clicks Cancel_Button, so the dialog closes with Cancel.
        CancelButton = Cancel_Button
        ' FromArgb(Integer) reads the setting as one packed ARGB value, alpha included.
        BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub

End Class
