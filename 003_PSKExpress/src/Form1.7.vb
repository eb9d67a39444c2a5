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

#Region "Rig control"

    ''' <summary>
    ''' After each good poll, shows the rig's frequency in MHz and its mode, selects the band the
    ''' frequency lies in and, when asked, puts the frequency on the waterfall scale.
    ''' </summary>
    Private Sub ShowRigStatus(ByVal status As Integer) Handles myrig.PollStatus
        If status <> 0 Then Exit Sub
        Dim mhz As Double = myrig.Rig_Frequency / 1000000
        lblFreq.Text = mhz.ToString("0.000###")
        lblMode.Text = myrig.Rig_Mode
        cboband.SelectedIndex = GetBand(mhz)
        If mnuShowRadioFreq.Checked Then mmv.dwFreqHz = myrig.Rig_Frequency
    End Sub

    ''' <summary>
    ''' Enter tunes the rig to the frequency typed in MHz and hides the box; text that is not a
    ''' frequency changes nothing.
    ''' </summary>
    Private Sub edFreqEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles edFreqEnter.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim mhz As Double
        If Not Double.TryParse(edFreqEnter.Text, mhz) OrElse mhz <= 0 Then Exit Sub
        myrig.Rig_Frequency = mhz * 1000000
        edFreqEnter.Visible = False
    End Sub

    ''' <summary>
    ''' The radio is set up in the program settings; the CI-V addresses of the radios are shown
    ''' beside them.
    ''' </summary>
    Private Sub RadioControlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioControlToolStripMenuItem.Click
        frmCIV.Show()
        ProgramToolStripMenuItem_Click(Me, Nothing)
    End Sub

#End Region

#Region "DX cluster"

    ''' <summary>
    ''' Opens the DX cluster window where it was last closed; DX Spot sends through it while it is
    ''' open.
    ''' </summary>
    Private Sub DXClusterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXClusterToolStripMenuItem.Click
        If Not DXCluster.Visible Then
            DXCluster.StartPosition = FormStartPosition.Manual
            DXCluster.SetBounds(mySettings.DXClusterFormLeft, mySettings.DXClusterFormTop, mySettings.DXClusterFormWidth, mySettings.DXClusterFormHeight)
        End If
        DXCluster.Show()
        mnuOptionsDXSpot.Enabled = True
    End Sub

#End Region

#Region "Internet, help and the tray"

    ''' <summary>
    ''' Fetches the program's data files as a zip from the update server, unpacks them into
    ''' CommonFolder and reads them again.
    ''' </summary>
    Private Sub UpdateDatafileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateDatafileToolStripMenuItem.Click
        Dim localFile As String = IO.Path.Combine(TempFolder, "pskexpress_data.zip")
        ftp.Hostname = "ftp.updates.example"
        ftp.Username = "ftpuser"
        ftp.Password = "YOUR_FTP_PASSWORD"
        If Not ftp.Download("/files/pskexpress_data.zip", localFile, True) Then
            MessageBox.Show("The data files could not be downloaded: " & LastErrorMsg, "Update Datafile", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim zip As New ICSharpCode.SharpZipLib.Zip.FastZip
        zip.ExtractZip(localFile, cf1, "")
        ReadData()
        ReadModeList()
    End Sub

    Private Sub CheckPropNETToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPropNETToolStripMenuItem.Click
        ShowInWebBrowser("http://www.propnet.org")
    End Sub

    ''' <summary>
    ''' The help is a page in CommonFolder.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        ShowInWebBrowser(CommonFolder & "help.html")
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        With My.Application.Info
            MessageBox.Show(.ProductName & " " & .Version.ToString & vbCrLf & .Copyright & vbCrLf & vbCrLf & .Description, "About " & .Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End With
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim reg As New Register
        reg.ShowDialog()
    End Sub

    ''' <summary>
    ''' A minimized window leaves the task bar for the notification area, whose menu brings it back
    ''' or ends the program. Restore shows the window while it is still minimized, so a window
    ''' whose icon is already shown stays.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized And Not NotifyIcon1.Visible Then
            NotifyIcon1.Visible = True
            Hide()
        End If
    End Sub

    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Show()
        WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Close()
    End Sub

#End Region

End Class
