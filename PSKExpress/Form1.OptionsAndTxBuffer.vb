Imports System.IO
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Math
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches one character code from the transmit side: codes 3, 4, 5, 248 and 249 run control
    ''' actions instead of being sent, and every other code goes to MM.SendChar as text.
    ''' </summary>
    Private Sub queue_Char(ByVal c As UInt16)
        Select Case c
            Case 3  'code for TX-RX toggle
                TXRX(False)
            Case 4 'Code for halt
                ' Halt discards both the text shown in TxBuffer and the engine's pending count
                ' before switching with TXRX(False), so nothing queued is left over for the next
                ' transmission.
                TxBuffer.Clear()
                MM.wBufferCount = 0
                TXRX(False)
            Case 5 'code fo send id
                MM.SendCWID(mySettings.CWID)
            Case 248  'code for log open/close
                btnlog_Click(Me, Nothing)
            Case 249  'code for log open/close and clear
                btnlog_Click(Me, Nothing)
                ' Code 249 toggles the log through its button handler, then clears the screen and
                ' both text buffers, so it leaves empty TX and RX panes.
                btnClear_Click(Me, Nothing)
                TxBuffer.Clear()
                RxBuffer.Clear()
            ' The case value is 8 And a Boolean, with True as -1, so it is 8 while the pending
            ' count is positive and 0 when the count is zero; with a positive count a code of 8
            ' only lowers the count by one and is not sent.
            Case 8 And (MM.wBufferCount > 0)
                MM.wBufferCount -= 1
            Case Else
                MM.SendChar(c)
        End Select

    End Sub

    ''' <summary>
    ''' Opens a new DX spot window prefilled with the current call from edcall and the frequency
    ''' from lblFreq; the comment field always starts empty.
    ''' </summary>
    Private Sub mnuOptionsDXSpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionsDXSpot.Click
        Dim dxspot As New dxspot
        Dim callsign As String = edcall.Text
        Dim dxfreq As String = ""
        Dim comment As String = ""

        If lblFreq.Text <> "" Then
            ' The label holds MHz and the spot form gets the value times 1000, so "14.070" becomes
            ' "14070"; a non-numeric label makes CSng throw, while an empty label leaves the field
            ' blank.
            dxfreq = CStr(CSng(lblFreq.Text) * 1000)
        End If

        With dxspot
            .txtCallsign.Text = callsign
            .txtComment.Text = comment
            .txtFreq.Text = dxfreq
            .Show()
        End With
    End Sub

#Region "Runtime Options"

    ''' <summary>
    ''' Drops the whole table named by mySettings.Logname after a Yes/No confirmation; nothing is
    ''' touched on No.
    ''' </summary>
    Private Sub RemoveLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveLogToolStripMenuItem.Click
        Dim cmd As String
        Dim txt As String
        Dim ret As DialogResult

        'Delete the selected table
        txt = "This is a destructive action and will remove this table completly from the database. Are you sure?"
        ret = MessageBox.Show(txt, "Delete Table", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If ret = Windows.Forms.DialogResult.Yes Then
            ' The log name is joined straight into the statement as the table identifier, so it
            ' must be a valid table name in mySettings.DataBaseName.
            cmd = "drop table " & mySettings.Logname
            myData.ExecuteNonQuery(cmd, mySettings.DataBaseName)
            ' The table list is rebuilt and a table reopened afterwards, because the log that was
            ' open no longer exists.
            myData.GetTables()
            OpenTable()
        End If
    End Sub

#End Region

#Region "Options Menu Stuff"

    ''' <summary>
    ''' Starts the lookup program minimized unless a process with the same base name is already
    ''' running; if the configured file is missing, lookups are turned off and the user is told, and
    ''' other errors are ignored.
    ''' </summary>
    Private Sub StartFCCLookup()
        'This sub starts the FCC lookup program.  It does NOT see the CFM file.  That is done in the Lookup CAll function
        Dim fl As FileInfo
        Dim ps() As Process
        Dim p As Process

        Try
            'Check to see if the program is already started...
            fl = New FileInfo(mySettings.FCCLocation)
            ps = Process.GetProcesses
            For Each p In ps
                ' Process names carry no extension, so the file name is cut at its first dot:
                ' "fcc.exe" gives "fcc", and "fcc.v2.exe" also gives "fcc".
                If p.ProcessName.Equals(fl.Name.Split("."c)(0)) Then
                    Exit Sub
                End If
            Next

            Dim startInfo As ProcessStartInfo = New ProcessStartInfo(mySettings.FCCLocation)
            startInfo.WindowStyle = ProcessWindowStyle.Minimized
            Process.Start(startInfo)

        Catch ex As Exception
            Dim msg As String
            If Not fl.Exists Then
                ' A LookUpType of 0 is the "NONE" setting named in the message below.
                mySettings.LookUpType = 0
                msg = "The system was unable to find " & mySettings.FCCLocation
                msg = msg & ".  The lookup options have been set to NONE.  Please correct the location of the FCClookup file"
                MessageBox.Show(msg, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


            'Handle silently


        End Try


    End Sub

    ''' <summary>
    ''' Kills the first running process named exactly "fcc", whatever FCCLocation points to; Exit
    ''' Sub stops after one kill, so further instances keep running.
    ''' </summary>
    Private Sub StopFCCLookup()
        Dim ps() As Process
        Dim p As Process

        Try

            'Kill any instance of the application
            ps = Process.GetProcesses
            For Each p In ps
                If p.ProcessName.Equals("fcc") Then
                    p.Kill()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ' Any failure while listing or killing processes is shown in the ExceptionHandler
            ' dialog with its message and stack trace.
            Dim eh As New ExceptionHandler
            eh.msg2.Text = ex.Message
            eh.TextBox1.Text = ex.StackTrace
            eh.ShowDialog()
        End Try

    End Sub

    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        ' The flag is set before calling CheckUpdate so that it also reports "latest version" when
        ' no update exists; CheckUpdate resets it afterwards.
        ManualUpdateCheck = True
        CheckUpdate()
    End Sub

    ''' <summary>
    ''' Reads the published version text, compares it with this build's ProductVersion, and if it is
    ''' newer offers a dialog that downloads the installer by FTP, starts it and closes this form.
    ''' </summary>
    Private Sub CheckUpdate()

        Dim query As String = "/files/pskexpress_update_"
        Dim localFile As String = TempFolder & "\pskexpress_update_"
        Dim UpdateVersion As String = ""

        Dim AppVersionHttp As HttpWebRequest
        Dim myStream As System.IO.StreamReader


        Dim u = New Uri("http://www.updates.example/files/pskexpressversion.txt")
        AppVersionHttp = DirectCast(WebRequest.Create(u), HttpWebRequest)
        ' Timeout is in milliseconds, so this is 30 seconds for the version request.
        AppVersionHttp.Timeout = 30 * 1000

        Try

            'open the request
            Dim lenghtResp As Long = AppVersionHttp.GetResponse().ContentLength
            ' A zero length, or -1 when the server sends no length, skips the whole check without
            ' any message.
            If lenghtResp > 0 Then

                myStream = New StreamReader(AppVersionHttp.GetResponse.GetResponseStream)
                Dim served As String = myStream.ReadToEnd
                ' Dots are removed only for the file name and labels: a served "2.1.5" becomes
                ' "215", giving the remote file pskexpress_update_215.exe.
                UpdateVersion = served.Replace(".", "")
                myStream.Close()

                If UpdateVersion = "" Then Exit Sub

                Dim AppVersion As String = Application.ProductVersion.Replace(".", "")

                Dim udform As New UpdateDialog
                ' Version compares field by field, so "2.10.0" counts as newer than "2.9.0", which
                ' a string compare would get wrong; text that is not a valid version throws and
                ' ends up in the catch block.
                If New Version(served.Trim) > New Version(Application.ProductVersion) Then
                    ' The splash screen is closed before the update dialog is shown.
                    SplashScreen1.Close()
                    Dim Message As String = "A new version of PSK Express is available for download." & ControlChars.CrLf
                    Message = Message & "Would you like to download and install the latest version?"
                    udform.Label2.Text = "Your current version is: " & AppVersion
                    udform.Label3.Text = "The updated version is: " & UpdateVersion
                    udform.Label1.Text = Message
                    udform.Owner = Me
                    If udform.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Remote path and local temp path get the same dotless version suffix, so
                        ' the launched file is the one just downloaded.
                        query = query & UpdateVersion & ".exe"
                        localFile = localFile & UpdateVersion & ".exe"

                        'set up and connect to the FTP
                        ftp.Hostname = "ftp.updates.example"
                        ftp.Username = "ftpuser"
                        ftp.Password = "YOUR_FTP_PASSWORD"
                        Dim result As Boolean = ftp.Download(query, localFile, True)
                        ' A failed download is reported by the handler below.
                        If result = False Then
                            ' Throwing here sends the FTP failure text in LastErrorMsg to the same
                            ' error dialog as every other failure, and skips starting the
                            ' installer.
                            Throw New IOException(LastErrorMsg)
                        End If

                        'Ok, the file should be downloaded now.  Time to install the file
                        System.Diagnostics.Process.Start(localFile)
                        ' The form closes right after the installer process is started.
                        Me.Close()
                    End If

                ElseIf ManualUpdateCheck Then
                    Dim msg As String = "You have the latest version"
                    MessageBox.Show(msg, "Infromation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Resetting the flag keeps later automatic checks quiet when nothing is new.
                    ManualUpdateCheck = False
                End If
            End If
            AppVersionHttp.GetResponse().Close()
        Catch ex As Exception

            'Catch all exception Handler
            Dim eh As New ExceptionHandler
            ' Timeouts, network errors, bad version text and FTP failures all end up in this
            ' dialog.
            eh.msg2.Text = ex.Message
            eh.TextBox1.Text = ex.StackTrace
            eh.ShowDialog()

        End Try

    End Sub


#End Region


#Region "MMVARI Handling"


    Private Sub mnuShowRadioFreq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowRadioFreq.Click
        If mnuShowRadioFreq.Checked Then
            ' lblFreq is in MHz and dwFreqHz is in Hz, so "14.070" gives 14070000; unchecking the
            ' item writes 0.
            mmv.dwFreqHz = CSng(lblFreq.Text) * 1000000.0
        Else
            mmv.dwFreqHz = 0
        End If
    End Sub

    Private Sub MM_OnPTT(ByVal sender As Object, ByVal e As AxMMVARILib._DMMVARIEvents_OnPTTEvent) Handles MM.OnPTT
        ' A nonzero wTX from the engine's PTT event keys the radio through MyPtt, and zero
        ' releases it.
        MyPtt.Toggle(e.wTX <> 0)
    End Sub


#End Region

#Region "Contest Handling"

    Private Sub ContestSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContestSetupToolStripMenuItem.Click
        ContestSetup.Show()
    End Sub

#End Region

#Region "TX Buffer Stuff"

    ''' <summary>
    ''' The selection is copied only when it is not empty, but it is deleted in either case.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTXBufferCut.Click
        Dim txt As String = TxBuffer.SelectedText
        If txt <> "" Then Clipboard.SetText(txt)
        TxBuffer.SelectedText = ""
    End Sub


    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTXBufferCopy.Click
        Dim txt As String = TxBuffer.SelectedText
        If txt <> "" Then Clipboard.SetText(txt)
    End Sub


    ''' <summary>
    ''' Shows the clipboard text in TxBuffer and also feeds it byte by byte to the engine, with each
    ''' carriage return (13) sent as 0.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTXbufferPaste.Click
        Dim txt As String = Clipboard.GetText
        Dim bytes() = StrToByteArray(txt)

        'replace carriage returns
        For i = 0 To bytes.Length - 1
            ' For "CQ" followed by CR LF, the bytes sent are 67, 81, 0, 10, while the text shown
            ' keeps the original line break.
            If bytes(i) = 13 Then bytes(i) = 0
        Next

        'Clean up the clipboard and paste the info into the screen
        Clipboard.Clear()
        TxBuffer.AppendText(txt)
        For i = 0 To bytes.Length - 1
            MM.SendChar(bytes(i))
        Next

    End Sub

    Private Sub mnuTXBufferPopup_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTXBufferPopup.Opening
        ' Paste is offered only while the clipboard holds text.
        mnuTXbufferPaste.Enabled = Clipboard.ContainsText
    End Sub

    Private Sub mnuTXBufferDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTXBufferDelete.Click
        TxBuffer.SelectedText = ""
    End Sub

#End Region

#Region "Menu Bar Handling"

    Private Sub DisplayPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayPropertiesToolStripMenuItem.Click
        TXDisplayPropertiesToolStripMenuItem_Click(Me, Nothing)
    End Sub

    Private Sub DisplayPropertiesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayPropertiesToolStripMenuItem1.Click
        RXDisplayPropertiesToolStripMenuItem_Click(Me, Nothing)
    End Sub

#End Region

#Region "Macro Functions"

    Private Sub cboMacroBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMacroBanks.SelectedIndexChanged
        ' Each bank holds ten buttons: banks 0 to 2 read MacroId from 0 to 29, and later banks
        ' read NewMacroId from 0; bank 4 gives MacroIndex 40 and labels from NewMacroId(10) to
        ' NewMacroId(19).
        mySettings.MacroIndex = cboMacroBanks.SelectedIndex * 10
        For i = 0 To 9
            If mySettings.MacroIndex < 30 Then
                MacroButtons(i).Text = mySettings.MacroId(i + mySettings.MacroIndex)
            Else
                MacroButtons(i).Text = mySettings.NewMacroId(i + (mySettings.MacroIndex - 30))
            End If
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Menu items TX1 to TX4 map to channel indexes 0 to 3.
    ''' </summary>
    Public Sub TX2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TX2ToolStripMenuItem.Click
        SnapToTXFreq(1)
    End Sub

    Public Sub TX1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TX1ToolStripMenuItem.Click
        SnapToTXFreq(0)
    End Sub

    Public Sub TX3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TX3ToolStripMenuItem.Click
        SnapToTXFreq(2)
    End Sub

    Public Sub TX4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TX4ToolStripMenuItem.Click
        SnapToTXFreq(3)
    End Sub

    ''' <summary>
    ''' Moves the transmit carrier onto the receive carrier of one channel, but only while that
    ''' channel's window exists and has been created.
    ''' </summary>
    Public Sub SnapToTXFreq(ByVal chan As Integer)
        If frmChannels(chan) IsNot Nothing AndAlso frmChannels(chan).Created Then
            ' NET is switched off both in the engine and on its button so the two stay in step.
            MM.bNET = False
            btnNET.Checked = False
            ' Engine receive carriers are indexed one higher than frmChannels, so channel 0 (TX1)
            ' copies wRxCarrier(1).
            MM.wTxCarrier = MM.wRxCarrier(chan + 1)
        End If
    End Sub

#Region "Insert text and paste functs"

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        TxBuffer.SelectAll()
    End Sub

    ''' <summary>
    ''' Appends a chosen text file to TxBuffer and sends it to the engine one byte at a time,
    ''' turning line endings the same way as the paste handler.
    ''' </summary>
    Private Sub InsertTextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextFileToolStripMenuItem.Click
        Dim opdlg As New OpenFileDialog
        opdlg.InitialDirectory = MyDocumentsFolder
        opdlg.Filter = "Text Files|*.txt|All Files|*.*"
        If opdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim theFile As String = opdlg.FileName
            Dim reader As StreamReader = File.OpenText(theFile)
            Dim textString As String = reader.ReadToEnd
            reader.Close()
            Dim b As Byte
            For Each c As Char In textString
                ' Each character goes through its Asc code; a character whose code falls outside 0
                ' to 255 makes CByte raise an overflow.
                b = CByte(Asc(c))
                If b = 10 Then
                    ' A file line ending in CR LF shows as Chr(0) followed by a new line, and the
                    ' bytes sent are 0 then 10.
                    TxBuffer.Text = TxBuffer.Text & vbCrLf
                ElseIf b = 13 Then
                    b = 0
                    TxBuffer.Text = TxBuffer.Text & ChrW(b)
                Else
                    TxBuffer.Text = TxBuffer.Text & ChrW(b)
                End If
                MM.SendChar(b)
            Next
        End If
    End Sub

    Private Sub ShowInWebBrowser(ByVal url As String)
        ' The string is handed to the shell, so a URL opens in the default browser.
        System.Diagnostics.Process.Start(url)
    End Sub

#End Region

#Region "Contest Mode stuff"

    Private Sub ActivateContestModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateContestModeToolStripMenuItem.Click
        ' The menu check mark and the contest label both follow the toggled flag, so all three
        ' always agree.
        ContestMode = Not ContestMode

        If ContestMode = True Then
            ActivateContestModeToolStripMenuItem.CheckState = CheckState.Checked
        Else
            ActivateContestModeToolStripMenuItem.CheckState = CheckState.Unchecked
        End If

        lblContestMode.Visible = ContestMode

    End Sub

    Private Sub UseSerialNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseSerialNumberToolStripMenuItem.Click
        ' Turning serial numbers on asks for a start value, with the stored number as the default;
        ' input that is not numeric keeps the stored value.
        UseSerialNumber = Not UseSerialNumber

        If UseSerialNumber = True Then
            Dim sno = InputBox("Serial Number To start with", "Serial Numebr Setup", mySettings.SerialNumber)
            If IsNumeric(sno) Then mySettings.SerialNumber = CInt(sno)
            ' The "000" format pads to at least three digits: 7 shows as "007" and 1234 stays
            ' "1234".
            txtExSent.Text = String.Format("{0:000}", mySettings.SerialNumber)
            ' The floating log is updated only if its window handle exists, so this handler never
            ' creates that form.
            If FloatLog.IsHandleCreated Then FloatLog.txtExSent.Text = String.Format("{0:000}", mySettings.SerialNumber)
        End If

        lblExRcvd.Visible = UseSerialNumber
        lblExSent.Visible = UseSerialNumber
        txtExRcvd.Visible = UseSerialNumber
        txtExSent.Visible = UseSerialNumber
        If FloatLog.IsHandleCreated Then
            FloatLog.txtExRcvd.Visible = UseSerialNumber
            FloatLog.txtExSent.Visible = UseSerialNumber
            FloatLog.lblexrcvd.Visible = UseSerialNumber
            FloatLog.lblexsent.Visible = UseSerialNumber

        End If
    End Sub

    ''' <summary>
    ''' Replaces the received-exchange field with the clipboard contents, on the main form when
    ''' RBMain is checked and otherwise on the floating log, which is shown first if needed.
    ''' </summary>
    Private Sub ExchangeRcvdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExchangeRcvdToolStripMenuItem.Click
        If RBMain.Checked Then
            txtExRcvd.Clear()
            txtExRcvd.Paste()
        Else
            If FloatLog.IsHandleCreated = False Then
                FloatLog.Show()
            End If
            FloatLog.txtExRcvd.Clear()
            FloatLog.txtExRcvd.Paste()
        End If


    End Sub
#End Region

    Public Sub ChangeColors()
        'This sub changes the color of the main windows that are outside the mdi window
        Dim NewBackColor As System.Drawing.Color = System.Drawing.Color.FromArgb(mySettings.FormBackground)
        pnlMain.BackColor = NewBackColor
        TableLayoutPanel1.BackColor = NewBackColor
        TableLayoutPanel2.BackColor = NewBackColor
        TableLayoutPanel3.BackColor = NewBackColor
        Panel3.BackColor = NewBackColor
        Panel2.BackColor = NewBackColor
    End Sub

    Private Sub ExportSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportSettingsToolStripMenuItem.Click
        Dim fname As String = "PSKExpress_Registry_Settings.reg"
        ' The registry key exported here is the same one that ImportSettings reads back.
        Dim cu As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PSKExpress"
        Dim sdlg As New SaveFileDialog
        sdlg.Title = "Save Registry Settings"
        sdlg.InitialDirectory = MyDocumentsFolder
        sdlg.FileName = fname
        If sdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            fname = sdlg.FileName
            PSKExpress.ExportRegistry(fname, cu)
        End If

    End Sub

    Private Sub ImportSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportSettingsToolStripMenuItem.Click
        Dim fname As String = "PSKExpress_Registry_Settings.reg"
        Dim cu As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PSKExpress"
        Dim sdlg As New OpenFileDialog
        sdlg.Title = "Save Registry Settings"
        sdlg.InitialDirectory = MyDocumentsFolder
        sdlg.FileName = fname
        If sdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            fname = sdlg.FileName
            PSKExpress.ImportRegistry(fname, True)
            ' Settings are read again after the import so mySettings holds the imported values.
            mySettings.ReadData()
        End If

    End Sub

    Private Sub edgrid_Leave_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edgrid.Leave
        ' Leaving the grid box recomputes the distance and bearing from the operator's own grid.
        PostBearingDistance()

    End Sub

    ''' <summary>
    ''' Shows the distance and bearing from mySettings.Grid to the grid in edgrid, and does nothing
    ''' while edgrid is empty.
    ''' </summary>
    Private Sub PostBearingDistance()
        If edgrid.Text = "" Then Exit Sub
        Dim az, dist As Double
        Dim azText, distText As String
        az = MaidenheadLocator.Azimuth(mySettings.Grid, edgrid.Text)
        dist = MaidenheadLocator.Distance(mySettings.Grid, edgrid.Text)
        ' CInt rounds half to even, so 1234.5 becomes 1234 and 1235.5 becomes 1236.
        azText = CStr(CInt(az))
        distText = CStr(CInt(dist))
        lblGeo.Text = distText & " KM @ " & azText & " Degrees"
        ' Keeps the label's right edge at x = 650: a width of 120 sets Left to 530.
        lblGeo.Left = 650 - lblGeo.Width
    End Sub

    Private Sub btnInputGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputGain.Click
        ' DeviceNameIn must be numeric text or CInt throws, even on the branch that does not use
        ' the index.
        Dim inputDeviceIndex As Integer = CInt(MyMixer.DeviceNameIn)

        If isVista Then
            ' The index argument picks the tab in the Sound control panel, 1 here and 0 for the
            ' output button.
            System.Diagnostics.Process.Start("Control.exe", "mmsys.cpl,,1")
        Else
            ' On older systems the volume mixer opens for that device, with -r selecting the
            ' recording controls and -p the playback controls.
            System.Diagnostics.Process.Start("sndvol32.exe", " -d" & inputDeviceIndex & " -r -s")
        End If
    End Sub

    Private Sub btnOutputGain_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputGain.Click
        Dim outputDeviceIndex As Integer = CInt(MyMixer.DeviceNameOut)

        If isVista Then
            System.Diagnostics.Process.Start("Control.exe", "mmsys.cpl,,0")
        Else
            System.Diagnostics.Process.Start("sndvol32.exe", " -d" & outputDeviceIndex & " -p -s")
        End If
    End Sub


    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' The position is stored only in the Normal state, so minimized or maximized bounds are
        ' never saved.
        If Me.WindowState = FormWindowState.Normal Then WriteWindowLocation(Me)
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' The slider value goes straight to the engine's modulation gain with no scaling.
        MM.wModGain = TrackBar1.Value

    End Sub


    Private Sub PushToServersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PushToServersToolStripMenuItem.Click
        Dim pwd As New InputDialog

        pwd.Label1.Text = "Please enter the maintenance password"
        pwd.TextBox1.PasswordChar = "*"c
        If pwd.ShowDialog = Windows.Forms.DialogResult.OK Then
            If pwd.TextBox1.Text = "YOUR_MAINTENANCE_PASSWORD" Then
                ' The upload runs on a background thread so the form stays responsive, and that
                ' thread does not keep the process alive on exit.
                Dim t As New System.Threading.Thread(AddressOf PushServers)
                t.IsBackground = True
                t.Start()
            Else
                MessageBox.Show("Incorrect Password", "ERROR!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the epc, p070 and tenten tables in MySQL from the in-memory dictionaries by
    ''' truncating and reinserting them, applies the vp values to tenten, then starts a dump command
    ''' for each table.
    ''' </summary>
    Private Sub PushServers()
        Dim dumpCmd As String = "mysqldump -al -h localhost -uroot -pYOUR_DB_PASSWORD --add-drop-table fccuser epc | mysql -h linux_box -uroot -pYOUR_DB_PASSWORD fccuser"

        ' The keys are copied into arrays sized to each Count, so the loops below index the keys
        ' by position.
        Dim epcKeys(EPC.Count - 1) As String
        Dim p070Keys(p070.Count - 1) As String
        Dim tentenKeys(tenten.Count - 1) As String
        Dim vpKeys(vp.Count - 1) As String

        EPC.Keys.CopyTo(epcKeys, 0)
        p070.Keys.CopyTo(p070Keys, 0)
        tenten.Keys.CopyTo(tentenKeys, 0)
        vp.Keys.CopyTo(vpKeys, 0)

        mysql.openmysql()

        Dim data, vpValue As String
        Dim cmd As String
        Dim i As Integer

        'Insert EPC into mysql database
        cmd = "truncate table epc"
        mysql.ExecuteNonMysqlQuery(cmd)

        For i = 0 To EPC.Count - 1
            ' Quotes are doubled before the values go into the SQL text, so a key of O'Neil is
            ' written as O''Neil.
            data = Replace(epcKeys(i), "'", "''") & "','" & Replace(EPC.Item(epcKeys(i)), "'", "''")
            cmd = "insert into epc (`callsign`,`epc`) values('" & data & "')"
            mysql.ExecuteNonMysqlQuery(cmd)
        Next

        'Insert p070 into mysql
        cmd = "truncate table p070"
        mysql.ExecuteNonMysqlQuery(cmd)

        For i = 0 To p070.Count - 1
            data = Replace(p070Keys(i), "'", "''") & "','" & Replace(p070.Item(p070Keys(i)), "'", "''")
            cmd = "insert into p070 (`callsign`,`p070`) values('" & data & "')"
            mysql.ExecuteNonMysqlQuery(cmd)
        Next

        'Add new Vanity Grids, if any
        cmd = "truncate table tenten"
        mysql.ExecuteNonMysqlQuery(cmd)

        For i = 0 To tenten.Count - 1
            ' Keys that are numeric are skipped when filling tenten.
            If Not IsNumeric(tentenKeys(i)) Then
                data = Replace(tentenKeys(i), "'", "''") & "','" & Replace(tenten.Item(tentenKeys(i)), "'", "''")
                cmd = "insert into tenten (`call`,`tenx`) values('" & data & "')"
                mysql.ExecuteNonMysqlQuery(cmd)
            End If
        Next

        For i = 0 To vp.Count - 1
            data = vpKeys(i)
            vpValue = vp.Item(vpKeys(i))
            ' Key and value are placed without quotes, so both have to be numeric literals for the
            ' update to match `tenx`.
            cmd = "update tenten set `vp`=" & vpValue & " where `tenx`=" & data
            mysql.ExecuteNonMysqlQuery(cmd)
        Next

        mysql.closemysql()

        Dim done As String = "Update is complete"
        Try
            System.Diagnostics.Process.Start(dumpCmd)
            ' Replace swaps the table name in the dump command, giving one command each for p070
            ' and tenten.
            System.Diagnostics.Process.Start(dumpCmd.Replace("epc", "p070"))
            System.Diagnostics.Process.Start(dumpCmd.Replace("epc", "tenten"))
        Catch ex As System.ComponentModel.Win32Exception
            ' Only a Win32Exception from starting the commands is caught, and its text is added to
            ' the final message.
            done &= vbCrLf & "The tables were not copied to the other server: " & ex.Message
        End Try
        MessageBox.Show(done)
    End Sub


    ''' <summary>
    ''' Opens the country table from PKDB in a logtable grid; all four lookup viewers below follow
    ''' this same pattern.
    ''' </summary>
    Private Sub CountryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountryToolStripMenuItem.Click
        Dim lt As New logtable
        Dim builder As SQLiteCommandBuilder
        Dim i As Integer

        With lt
            .sql = "select * from country order by prefix,name"
            ' With New=True the SQLite provider creates the database file if it does not exist.
            .cn = New SQLiteConnection("Data Source=" & PKDB & ";Version=3;New=True;Compress=True")
            .cn.Open()
            .ds = New DataSet("Country")
            .da.SelectCommand = New SQLiteCommand(.sql, .cn)
            ' The filled DataTable is named after mySettings.Logname, and the lookup on the
            ' BindingSource below uses that same name.
            .da.Fill(.ds, mySettings.Logname)
            ' The command builder supplies insert, update and delete commands for the adapter, so
            ' grid edits can be saved back.
            builder = New SQLiteCommandBuilder(.da)

            .BindingSource1.DataSource = .ds.Tables(mySettings.Logname)
            .dgv.DataSource = .BindingSource1

            .Show()

            For i = 0 To .dgv.Columns.Count - 1
                .cboFilter.Items.Add(.dgv.Columns(i).Name)
                ' Columns("pkey") must exist or this line throws; the state viewer leaves this
                ' step out.
                .dgv.Columns("pkey").Visible = False
                ' DoEvents lets the newly shown window paint while the filter list is filled.
                Application.DoEvents()
            Next
        End With

    End Sub


    Private Sub CountyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountyToolStripMenuItem.Click
        Dim lt As New logtable
        Dim builder As SQLiteCommandBuilder
        Dim i As Integer

        With lt
            .sql = "select * from county order by `state`,`name`"
            .cn = New SQLiteConnection("Data Source=" & PKDB & ";Version=3;New=True;Compress=True")
            .cn.Open()
            .ds = New DataSet("County")
            .da.SelectCommand = New SQLiteCommand(.sql, .cn)
            .da.Fill(.ds, mySettings.Logname)
            builder = New SQLiteCommandBuilder(.da)

            .BindingSource1.DataSource = .ds.Tables(mySettings.Logname)
            .dgv.DataSource = .BindingSource1

            .Show()

            For i = 0 To .dgv.Columns.Count - 1
                .cboFilter.Items.Add(.dgv.Columns(i).Name)
                .dgv.Columns("pkey").Visible = False
                Application.DoEvents()
            Next
        End With

    End Sub

    Private Sub StateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StateToolStripMenuItem.Click
        Dim lt As New logtable
        Dim builder As SQLiteCommandBuilder
        Dim i As Integer

        With lt
            .sql = "select * from state order by `name`"
            .cn = New SQLiteConnection("Data Source=" & PKDB & ";Version=3;New=True;Compress=True")
            .cn.Open()
            .ds = New DataSet("State")
            .da.SelectCommand = New SQLiteCommand(.sql, .cn)
            .da.Fill(.ds, mySettings.Logname)
            builder = New SQLiteCommandBuilder(.da)

            .BindingSource1.DataSource = .ds.Tables(mySettings.Logname)
            .dgv.DataSource = .BindingSource1

            .Show()

            For i = 0 To .dgv.Columns.Count - 1
                .cboFilter.Items.Add(.dgv.Columns(i).Name)
                Application.DoEvents()
            Next
        End With

    End Sub

    Private Sub PrefixToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrefixToolStripMenuItem.Click
        Dim lt As New logtable
        Dim builder As SQLiteCommandBuilder
        Dim i As Integer

        With lt
            .sql = "select * from prefix order by `old`"
            .cn = New SQLiteConnection("Data Source=" & PKDB & ";Version=3;New=True;Compress=True")
            .cn.Open()
            .ds = New DataSet("Prefix")
            .da.SelectCommand = New SQLiteCommand(.sql, .cn)
            .da.Fill(.ds, mySettings.Logname)
            builder = New SQLiteCommandBuilder(.da)

            .BindingSource1.DataSource = .ds.Tables(mySettings.Logname)
            .dgv.DataSource = .BindingSource1

            .Show()
            For i = 0 To .dgv.Columns.Count - 1
                .cboFilter.Items.Add(.dgv.Columns(i).Name)
                .dgv.Columns("pkey").Visible = False
                Application.DoEvents()
            Next
        End With

    End Sub

  
    Private Sub cbocountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbocountry.SelectedIndexChanged
        ' A grid that is already filled in is left alone, so picking a country only sets the grid
        ' when none was entered.
        If edgrid.Text <> "" Then Exit Sub
        Dim sql As String
        Dim az As String

        ' The country name has its quotes doubled so names containing an apostrophe still match.
        sql = "select * from country where name='" & Replace(CStr(cbocountry.SelectedItem), "'", "''") & "'"
        Dim dt As DataTable = myData.GetDataTable(sql, PKDB, "country")

        If dt.Rows.Count > 0 Then
            ' Only the first matching row is used, and its latitude and longitude become a locator
            ' grid through LatLon2Grid.
            Dim tlat As Single = dt.Rows(0).Item("latitude")
            Dim tlon As Single = dt.Rows(0).Item("longitude")

            Dim grid As String = LatLon2Grid(tlat, tlon)
            edgrid.Text = grid
            ' Setting edgrid.Text does not raise its Leave event, so distance and bearing are
            ' computed here in the same way as PostBearingDistance.
            Dim dist As String = CInt(MaidenheadLocator.Distance(mySettings.Grid, grid)).ToString
            az = CInt(MaidenheadLocator.Azimuth(mySettings.Grid, grid)).ToString

            lblGeo.Text = dist & " KM @ " & az & " Degrees"
            lblGeo.Left = 650 - lblGeo.Width
        End If

    End Sub
End Class
