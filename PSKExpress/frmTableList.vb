''' <summary>
''' Lists the logs of the open database; OK gives the chosen one in tablename.
''' </summary>
Public Class frmTableList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This form adds no items itself.
    ''' </summary>
    Friend WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
    ''' <summary>
    ''' tablename is set only when OK is clicked with an item selected.
    ''' </summary>
    Public tablename As String = ""

    Public Sub New()
        Text = "Open Log"
        Size = New Size(300, 300)
        ' With Manual positioning the form opens at whatever Location is set before it is shown.
        StartPosition = FormStartPosition.Manual
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        buttons.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        ' Docking follows reverse control order, so ListBox1, added first, is docked last and
        ' fills only the space above the button panel. For the same reason Cancel sits at the far
        ' right with OK to its left.
        Controls.AddRange(New Control() {ListBox1, buttons})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult here overrides the button's OK, so with no selection the dialog
        ' closes as Cancel and the caller never gets OK with an empty tablename.
        If ListBox1.SelectedItem Is Nothing Then DialogResult = DialogResult.Cancel Else tablename = ListBox1.SelectedItem.ToString
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.DoubleClick
        ' A double-click goes through the OK button's handler, so it gets the same no-selection
        ' check and closes the dialog the same way.
        OK_Button.PerformClick()
    End Sub
End Class
