''' <summary>
''' Provides the window for one receive channel of the modem held on Form1, with all Form1 and modem
''' slots chosen by the channel field, which must be set before the form loads (otherwise it is 0).
''' On load it marks the channel enabled, restores the saved window position and applies the
''' background colour from settings. On close it turns off that receiver, clears the flag and the
''' matching menu check (channels 0–3 only), and saves the position. Mode choices go into the
''' modem's strMode one slot above channel, and both snap actions call Form1.SnapToTXFreq. Timer1
''' resets wFFTType to 0 and then stops itself. Double-clicking the receive text clears the
''' clipboard and copies the selection only if it is not blank.
''' </summary>
Public Class Channels
    Public channel As Integer
    Private Sub Channels_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The modem's receivers are indexed one above this form's channel (channel 0 uses
        ' bRxEnabled(1)), while frmChannelEnable uses channel directly.
        Form1.MM.bRxEnabled(channel + 1) = False
        Form1.frmChannelEnable(channel) = False
        Select Case channel
            Case 0
                Form1.mnuChannel1.Checked = False
            Case 1
                Form1.mnuChannel2.Checked = False
            Case 2
                Form1.mnuChannel3.Checked = False
            Case 3
                Form1.mnuChannel4.Checked = False
        End Select
        WriteWindowLocation(Me)
    End Sub

    Private Sub Channels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Channel " & (channel + 1).ToString & " Press CTRL + Shift - F" & (channel + 1).ToString & " to snap TX frequency to RX"
        Form1.frmChannelEnable(channel) = True
        ReadWindowLocation(Me)
        ChangeColors()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Form1.MM.wFFTType = 0
        Timer1.Enabled = False
    End Sub
    Private Sub RXBuffer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RXBuffer.DoubleClick
        Clipboard.Clear()
        If Trim(RXBuffer.SelectedText) <> "" Then
            Clipboard.SetText(RXBuffer.SelectedText)
        End If
    End Sub


    Private Sub cboMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMode.SelectedIndexChanged
        Form1.MM.strMode(channel + 1) = cboMode.SelectedItem
    End Sub

    Private Sub ClearRXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearRXToolStripMenuItem.Click
        RXBuffer.Clear()
    End Sub

    Private Sub mnuSnapTX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSnapTX.Click
        Form1.SnapToTXFreq(channel)
    End Sub

    Private Sub StatusFreq_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusFreq.DoubleClick
        Form1.SnapToTXFreq(channel)
    End Sub
    Public Sub ChangeColors()
        Me.BackColor = Color.FromArgb(Module1.mySettings.FormBackground)
    End Sub
End Class
