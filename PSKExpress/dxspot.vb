''' <summary>
''' Collects a callsign, frequency and comment and hands them to DXCluster.SendDX on OK, while
''' Cancel only closes. The form restores its position on load, saves it on close, and takes its
''' background color from settings.
''' </summary>
Public Class dxspot

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Dim Callsign As String = Me.txtCallsign.Text
        Dim Comment As String
        Dim Freq As String = Me.txtFreq.Text
        Comment = Me.txtComment.Text
        ' The three fields are sent exactly as typed, so the frequency stays text.
        DXCluster.SendDX(Callsign, Freq, Comment)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dxspot_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This runs on every close, including Cancel.
        WriteWindowLocation(Me)
    End Sub

    Private Sub dxspot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Public Sub ChangeColors()
        ' The setting is read as a packed ARGB integer.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub


End Class
