Imports System.Data.SQLite
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the sound devices named in the settings; the first device when a name is not
    ''' found.
    ''' </summary>
    Public Sub SetSoundCard()
        If MyMixer Is Nothing Then MyMixer = New soundAPI
        MyMixer.DeviceNameIn = Math.Max(0, MyMixer.PublicDeviceIn.IndexOf(mySettings.SoundIn)).ToString
        MyMixer.DeviceNameOut = Math.Max(0, MyMixer.PublicDeviceOut.IndexOf(mySettings.SoundOut)).ToString
    End Sub

    ''' <summary>
    ''' Logs the contact of the log panel; an empty call logs nothing.
    ''' </summary>
    Public Sub btnlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnlog.Click
        If edcall.Text = "" Then Exit Sub
        Dim r As New DataAccess.tLogRec
        r.Callsign = edcall.Text
        r.Name = edname.Text
        r.RstRcv = edrstrcv.Text
        r.RstSnt = edrsnt.Text
        r.Band = cboband.Text
        r.Mode = FormatMode(cboMode.Text, cboSpeed.Text)
        r.Country = cbocountry.Text
        r.State = cbostate.Text
        r.County = cbocounty.Text
        r.grid = edgrid.Text
        r.tenten = edtenten.Text
        r.vp = edvp.Text
        r.epc = edepc.Text
        r.p070 = ed070.Text
        r.comments = edcomments.Text
        If UseSerialNumber Then
            r.ExchangeRcvd = txtExRcvd.Text
            r.ExchangeSent = txtExSent.Text
            mySettings.SerialNumber += 1
            txtExSent.Text = String.Format("{0:000}", mySettings.SerialNumber)
            If FloatLog.IsHandleCreated Then FloatLog.txtExSent.Text = txtExSent.Text
        End If
        myData.AddRecord(r, mySettings.Logname, mySettings.DataBaseName)

        If mySettings.EQSLAutoUpload Then
            ' Sends the newest row of the log, so it starts after AddRecord.
            Dim eqsl As New Thread(AddressOf FloatLog.RealTimeEQSL)
            eqsl.Start()
        End If
        If mySettings.AutoClearLogFields Then btnClear_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the earlier contacts of a call, portable forms included, in the Previously Worked
    ''' window.
    ''' </summary>
    Public Sub GetPreviousWork(ByVal callsign As String)
        Dim dt As New DataTable
        Using cn As New SQLiteConnection("Data Source=" & mySettings.DataBaseName)
            Dim da As New SQLiteDataAdapter("select * from [" & mySettings.Logname & "] where callsign = @call or callsign like @call || '/%' or callsign like '%/' || @call order by date_time", cn)
            da.SelectCommand.Parameters.AddWithValue("@call", ParseCallsign(callsign))
            da.Fill(dt)
        End Using
        pwork.DataGridView1.DataSource = dt
    End Sub

    ''' <summary>
    ''' Looks up the call on its own thread; ThreadComplete brings the result.
    ''' </summary>
    Private Sub DoLookup()
        oLookup.LookupType = mySettings.LookUpType
        oLookup.StartLookup(edcall.Text)
    End Sub

    Private Sub DoAutoCQ()
        Throw New NotImplementedException
    End Sub

    ''' <summary>
    ''' Switches the modem to transmit or back to receive and shows the state.
    ''' </summary>
    Public Sub TXRX(ByVal state As Boolean)
        Throw New NotImplementedException
    End Sub

    Public Sub RXDisplayPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RXDisplayPropertiesToolStripMenuItem.Click
        Throw New NotImplementedException
    End Sub

    Public Sub TXDisplayPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXDisplayPropertiesToolStripMenuItem.Click
        Throw New NotImplementedException
    End Sub

#Region "Modem"

    ''' <summary>
    ''' Puts a notch at the frequency clicked on the waterfall into the first free entry of the
    ''' Notches menu and into the modem.
    ''' </summary>
    Private Sub AddNotchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNotchToolStripMenuItem.Click
        For Each n As ToolStripMenuItem In Notches
            If Not n.Available Then
                n.Tag = SelectedFreq
                n.Text = SelectedFreq & " Hz"
                n.Available = True
                SetNotch(SelectedFreq)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the clicked notch. The modem holds one custom filter, so the notches left are put
    ''' back in menu order and the last of them stays in force.
    ''' </summary>
    Private Sub mnuNotches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotches1.Click, mnuNotches2.Click, mnuNotches3.Click, mnuNotches4.Click, mnuNothces5.Click, mnuNotches6.Click, mnuNotches7.Click
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        item.Available = False
        item.Text = "None"
        MM.DeleteCustomFilter()
        For Each n As ToolStripMenuItem In Notches
            If n.Available Then SetNotch(n.Tag)
        Next
    End Sub

    ''' <summary>
    ''' A band-stop filter 50 Hz wide centred on freq.
    ''' </summary>
    Private Sub SetNotch(ByVal freq As Integer)
        MM.CreateCustomFilterByKW(3, 128, freq - 25, freq + 25, 60)
    End Sub

    ''' <summary>
    ''' Checks the chosen RTTY shift, unchecks the others and gives the modem its shift in Hz from
    ''' the item's text. The separator in the menu has no Tag and chooses nothing.
    ''' </summary>
    Private Sub Shift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Shift85.Click, Shift170.Click, Shift183.Click, Shift200.Click, Shift425.Click, Shift450.Click, Shift850.Click, ToolStripMenuItem1.Click
        If sender.Tag Is Nothing Then Exit Sub
        For i As Integer = 0 To 6
            RTTYShift(i).Checked = (i = CInt(sender.Tag))
        Next
        MM.dblRTTYShift = Val(sender.Text)
    End Sub

    ''' <summary>
    ''' Starts the waterfall afresh in the display the buttons show.
    ''' </summary>
    Private Sub ResyncWaterfallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResyncWaterfallToolStripMenuItem.Click
        mmv.wType = If(btnWF.Checked, 1, 0)
    End Sub

    Private Sub cbATC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbATC.CheckedChanged
        mySettings.ATC = cbATC.Checked
    End Sub

    ''' <summary>
    ''' Gives the modem's clock the timing offset and keeps it.
    ''' </summary>
    Private Sub udTiming_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udTiming.ValueChanged
        mySettings.OffsetTiming = udTiming.Value
        MM.SetClockAdjust(mySettings.OffsetTiming, mySettings.SampleFreq)
    End Sub

#End Region

#Region "Help"

    Private Sub VersionInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionInfoToolStripMenuItem.Click
        MessageBox.Show(MyVersionInfo, "Version Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

End Class
