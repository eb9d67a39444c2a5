' Connects the main window's toolbar, menus and log-entry fields to the MM modem control, the mmv
' waterfall view, the rig object myrig and the log database. Characters decoded by the modem
' arrive through MM_OnRxChar. Channel 0 goes to RxBuffer and can start an auto-CQ reply; channels
' 1 to 4 go to windows in frmChannels. Those windows are opened from the waterfall's right-click
' menu, which uses the frequency saved in SelectedFreq. Filter buttons build a band around the
' main carrier, and CAT setup copies rig settings from mySettings before opening the rig. Leaving
' the call field fills the entry boxes from earlier log rows or from the lookup tables.
Imports System.Data.SQLite
Imports System.IO
Imports Sound

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks SQ as the chosen display over DB and sets the modem's FFT type to 1.
    ''' </summary>
    Private Sub btnSQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQ.Click
        btnDB.Checked = False
        btnSQ.Checked = True
        mm.wFFTType = 1
    End Sub

    Private Sub MM_OnRxChar(ByVal sender As System.Object, ByVal e As AxMMVARILib._DMMVARIEvents_OnRxCharEvent) Handles MM.OnRxChar
        ' Characters are ignored while CW mode is on.
        If CWMode Then Exit Sub
        Dim RxString As String
        ' nIndex picks the modem channel: 0 is the main receive window, and n from 1 up writes to
        ' frmChannels(n - 1).
        Dim Value As Integer = e.wChar
        Dim Channel As Short = e.nIndex
        ' Only values 0 to 255 are shown, since each is turned into a single character with Chr.
        If Value < 0 Or Value > 255 Then Exit Sub
        If Channel = 0 Then
            ' Character 8, a backspace, is posted to the text box as a WM_CHAR message so the box
            ' deletes the last character itself, instead of having a control character appended.
            If Value = 8 Then
                PostMessage(RxBuffer.Handle.ToInt32, WM_CHAR, 8, 0)
            Else
                RxBuffer.AppendText(Chr(Value))
            End If
            ' With more than one line the next-to-last line is tested, which is the last line
            ' ended by a line break. For example, "K1ABC DE W1AW" followed by a newline leaves an
            ' empty last line, so the completed call line is the one checked.
            Dim lines As String() = RxBuffer.Lines
            If lines.Length > 1 Then
                RxString = lines(lines.Length - 2).ToUpper
            ElseIf lines.Length = 1 Then
                RxString = lines(0).ToUpper
            Else
                RxString = ""
            End If
            ' Auto-CQ answers only when the own callsign followed by " DE" is seen, auto-CQ is on,
            ' and the modem is not transmitting.
            If RxString.Contains(mySettings.Callsign & " DE") And AutoCQEnable And Not MM.bTX Then
                DoAutoCQ()
            End If
        Else
            If Value = 8 Then
                PostMessage(frmChannels(Channel - 1).RXBuffer.Handle.ToInt32, WM_CHAR, 8, 0)
            Else
                frmChannels(Channel - 1).RXBuffer.AppendText(Chr(Value))
            End If

        End If
        ' Stores the last value per channel, so previousChar must have a slot for every channel
        ' index that can arrive here.
        previousChar(Channel) = Value
    End Sub

    Private Sub ProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramToolStripMenuItem.Click
        ' Settings reach the modem and sound card only when the settings dialog closes with OK; a
        ' cancelled dialog changes nothing here.
        If userConfig.ShowDialog = Windows.Forms.DialogResult.OK Then
            MM.wCWSpeed = mySettings.CWSpeed
            MM.dblSampleFreq = mySettings.SampleFreq
            SetSoundCard()
            UpdateLogPanelProperties()
        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub btnNET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNET.Click
        btnNET.Checked = Not btnNET.Checked
        MM.bNET = btnNET.Checked
    End Sub

    Private Sub btnAFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAFC.Click
        btnAFC.Checked = Not btnAFC.Checked
        ' AFC is set the same way on modem channels 0 to 4, the main channel plus the four extra
        ' channels the waterfall menu can open.
        For i As Integer = 0 To 4
            MM.bAFC(i) = btnAFC.Checked
        Next
    End Sub

    ''' <summary>
    ''' The four filter buttons act as one group: checking one unchecks the others, and unchecking
    ''' the active one deletes the custom filter. Each builds a band centred on the main channel's
    ''' carrier.
    ''' </summary>
    Private Sub btnFilterWide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterWide.Click
        btnFilterWide.Checked = Not btnFilterWide.Checked
        If btnFilterWide.Checked Then
            btnFilterMedium.Checked = False
            btnFilterNarrow.Checked = False
            btnFilterThin.Checked = False
            ' The band is centred on the carrier. For a carrier of 1500 Hz it runs from 1000 to
            ' 2000 Hz.
            Dim LowFreq As Double = MM.wRxCarrier(0) - 500
            Dim HiFreq = LowFreq + 1000
            ' The filter is built once from the carrier as it is now; it does not follow later
            ' carrier moves.
            MM.CreateCustomFilterByKW(2, 128, LowFreq, HiFreq, 60)
            lblFilterStatus.Text = "Filter: 1000 Hz"
        Else
            MM.DeleteCustomFilter()
            lblFilterStatus.Text = "Filter: NONE"
        End If
    End Sub

    Private Sub btnFilterMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterMedium.Click
        btnFilterMedium.Checked = Not btnFilterMedium.Checked
        If btnFilterMedium.Checked Then
            btnFilterWide.Checked = False
            btnFilterNarrow.Checked = False
            btnFilterThin.Checked = False
            ' For a carrier of 1500 Hz the band runs from 1250 to 1750 Hz.
            Dim LowFreq As Double = MM.wRxCarrier(0) - 250
            Dim HiFreq = LowFreq + 500
            MM.CreateCustomFilterByKW(2, 128, LowFreq, HiFreq, 60)
            lblFilterStatus.Text = "Filter: 500 Hz"
        Else
            MM.DeleteCustomFilter()
            lblFilterStatus.Text = "Filter: NONE"
        End If
    End Sub

    Private Sub btnFilterNarrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterNarrow.Click
        btnFilterNarrow.Checked = Not btnFilterNarrow.Checked
        If btnFilterNarrow.Checked Then
            btnFilterMedium.Checked = False
            btnFilterWide.Checked = False
            btnFilterThin.Checked = False
            ' For a carrier of 1500 Hz the band runs from 1375 to 1625 Hz.
            Dim LowFreq As Double = MM.wRxCarrier(0) - 125
            Dim HiFreq = LowFreq + 250
            MM.CreateCustomFilterByKW(2, 128, LowFreq, HiFreq, 60)
            lblFilterStatus.Text = "Filter: 250 Hz"
        Else
            MM.DeleteCustomFilter()
            lblFilterStatus.Text = "Filter: NONE"
        End If
    End Sub

    Private Sub btnFilterThin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterThin.Click
        btnFilterThin.Checked = Not btnFilterThin.Checked
        If btnFilterThin.Checked Then
            btnFilterMedium.Checked = False
            btnFilterNarrow.Checked = False
            btnFilterWide.Checked = False
            ' For a carrier of 1500 Hz the band runs from 1425 to 1575 Hz.
            Dim LowFreq As Double = MM.wRxCarrier(0) - 75
            Dim HiFreq = LowFreq + 150
            MM.CreateCustomFilterByKW(2, 128, LowFreq, HiFreq, 60)
            lblFilterStatus.Text = "Filter: 150 Hz"
        Else
            MM.DeleteCustomFilter()
            lblFilterStatus.Text = "Filter: NONE"
        End If
    End Sub

    ''' <summary>
    ''' The four span buttons set how many hertz the waterfall covers and check only themselves.
    ''' MMV_OnRMouseDown relies on this span to turn a frequency into a pixel position.
    ''' </summary>
    Private Sub btn3K_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3K.Click
        mmv.wWidthFreq = 3000
        btn3K.Checked = True
        btn2K.Checked = False
        btn1K.Checked = False
        btn05K.Checked = False
    End Sub

    Private Sub btn2K_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2K.Click
        mmv.wWidthFreq = 2000
        btn2K.Checked = True
        btn3K.Checked = False
        btn1K.Checked = False
        btn05K.Checked = False
    End Sub

    Private Sub btn1K_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1K.Click
        mmv.wWidthFreq = 1000
        btn1K.Checked = True
        btn2K.Checked = False
        btn3K.Checked = False
        btn05K.Checked = False
    End Sub

    Private Sub btn05K_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn05K.Click
        mmv.wWidthFreq = 500
        btn05K.Checked = True
        btn2K.Checked = False
        btn1K.Checked = False
        btn3K.Checked = False
    End Sub

    ''' <summary>
    ''' The flag is flipped first and then applied. When EnableCAT fails to open the rig, it clears
    ''' the flag again, so the next click tries to connect once more.
    ''' </summary>
    Private Sub cbCATEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCATEnable.Click
        CATEnable = Not CATEnable
        EnableCAT(CATEnable)

    End Sub

    Private Sub EnableCAT(ByVal state As Boolean)
        ' The mode list is cleared every time, so turning CAT off and on again does not add the
        ' modes twice.
        cboRadioModes.Items.Clear()
        If state Then
            ' Each RadioList entry is comma-separated; its first field is the rig model number,
            ' which is also the key into RadioModeList.
            Dim rig As String = RadioList(mySettings.RadioType)
            Dim rigFields As String() = rig.Split(",")
            Dim radiotype As Integer = CType(rigFields(0), Integer)
            myrig.Rig_Model = radiotype
            myrig.Rig_Port = mySettings.RadioPort
            myrig.Rig_SerialSpeed = mySettings.RadioBaud
            myrig.Rig_DataBits = mySettings.RadioDataBits
            myrig.Rig_Parity = mySettings.RadioParity
            myrig.Rig_Stopbits = mySettings.RadioStopBits
            myrig.Rig_Timeout = Str(mySettings.RadioTimeout)
            myrig.Rig_Pacing = Str(mySettings.RadioPacing)
            myrig.Rig_Delay = Str(mySettings.RadioDelay)
            myrig.Rig_Retry = Str(mySettings.RadioRetry)
            myrig.Rig_RTSState = mySettings.RadioRTS
            myrig.Rig_DTRState = mySettings.RadioDTR
            If mySettings.CIVAddress <> "" Then
                ' The CI-V address is kept as hex text and sent as decimal text. For example, "5E"
                ' becomes CInt("&H5E") = 94, sent as "94".
                myrig.Rig_CIVAddress = (CInt("&H" & mySettings.CIVAddress).ToString)
            Else
                myrig.Rig_CIVAddress = "00"
            End If
            ' A nonzero status from open is a failure: CAT stays off, and so do the check box and
            ' labels below.
            If myrig.open() Then
                CATEnable = False
                state = False
            Else
                myrig.Start()
                cboRadioModes.Items.AddRange(RadioModeList(radiotype.ToString).Split(","))
            End If
        Else
            myrig.close()
        End If
        ' The check box, labels, band panel and frequency menu all follow the final state, so
        ' after a failed open they stay hidden.
        cbCATEnable.Checked = state
        lblFreq.Text = ""
        lblMode.Text = ""
        lblMode.Visible = state
        lblFreq.Visible = state
        LabelMode.Visible = state
        Panelbutton.Visible = state
        mnuShowRadioFreq.Enabled = state
    End Sub

    ''' <summary>
    ''' All times shown here are UTC. Each tick lowers both countdowns by one.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblDate.Text = FormatDateTime(Date.UtcNow, DateFormat.LongDate)
        lblTime.Text = Date.UtcNow.ToString("HH:mm:ss") & " UTC"
        If AutoCQEnable Then
            AutoCQTimeOut -= 1
            lblAutoCqTime.Text = AutoCQTimeOut.ToString
        End If
        If AutoCQPortEnable Then
            AutoCQPortTimer -= 1
            ' When the port countdown reaches exactly 0, the serial port line is switched off and
            ' the countdown stops.
            If AutoCQPortTimer = 0 Then
                AutoCQPortEnable = False
                MySerialPort.Toggle(False)
            End If
        End If
    End Sub

    Private Sub lblFreq_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFreq.DoubleClick
        ' Opens an empty, focused box for typing a frequency over the frequency label.
        edFreqEnter.Visible = True
        edFreqEnter.Clear()
        edFreqEnter.Focus()
    End Sub

    Private Sub lblMode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMode.DoubleClick
        cboRadioModes.Visible = True
    End Sub

    ''' <summary>
    ''' After a pick the list hides again and the mode label returns; the chosen text is turned into
    ''' a rig mode by the rig object.
    ''' </summary>
    Private Sub cboRadioModes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRadioModes.SelectedIndexChanged
        cboRadioModes.Visible = False
        lblMode.Visible = True
        Dim value As String = cboRadioModes.SelectedItem
        myrig.Rig_Mode = myrig.StringToMode(value)
    End Sub

    ''' <summary>
    ''' Maps a frequency in MHz to a band index from 0 to 11. Both ends of each range count, so 14.0
    ''' gives 4. A frequency outside every range returns 0, the same as 160 m.
    ''' </summary>
    Private Function GetBand(ByVal freq As Double) As Integer
        Dim Band As Integer
        Select Case freq
            Case 1.8 To 2.0
                Band = 0
            Case 3.5 To 4
                Band = 1
            Case 7.0 To 7.5
                Band = 2
            Case 10.0 To 10.5
                Band = 3
            Case 14.0 To 14.5
                Band = 4
            Case 18.0 To 18.5
                Band = 5
            Case 21.0 To 21.5
                Band = 6
            Case 24.5 To 25.0
                Band = 7
            Case 28.0 To 30.0
                Band = 8
            Case 50.0 To 54.0
                Band = 9
            Case 144.0 To 148.0
                Band = 10
            Case 430.0 To 450.0
                Band = 11
        End Select
        Return Band
    End Function

    ''' <summary>
    ''' All twelve band buttons share this handler; each button's Tag is the index into the anchor
    ''' frequency lists. The list is chosen from the main channel's modem mode.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click, Button11.Click, Button10.Click, Button9.Click, Button8.Click, Button7.Click, Button6.Click, Button5.Click, Button4.Click, Button3.Click, Button2.Click, Button1.Click
        Dim btn As Button = CType(sender, Button)

        Dim freqMHz As Double
        Select Case mm.strMode(0).ToLower
            Case "bpsk"
                freqMHz = CType(mySettings.AnchorFreqPSK(btn.Tag), Double)
            Case "fsk", "rtty-u", "rtty-l", "fsk-w"
                freqMHz = CType(mySettings.AnchorFreqRTTY(btn.Tag), Double)
            Case Else
                freqMHz = CType(mySettings.AnchorFreqMFSK(btn.Tag), Double)
        End Select
        ' Anchor frequencies are stored in MHz and the rig is given Hz. For example, 14.070
        ' becomes 14070000.
        myrig.Rig_Frequency = freqMHz * 1000000
    End Sub


    ''' <summary>
    ''' Each macro bank holds ten entries. Banks start at indexes 0, 10 and 20, and button i shows
    ''' entry MacroIndex + i.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing changes before the application is marked enabled.
        If appEnabled = False Then Exit Sub
        mySettings.MacroIndex = 0
        For i As Integer = 0 To 9
            MacroButtons(i).Text = mySettings.MacroId(i)
        Next
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If appEnabled = False Then Exit Sub
        mySettings.MacroIndex = 10
        For i As Integer = 0 To 9
            MacroButtons(i).Text = mySettings.MacroId(i + 10)
        Next
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If appEnabled = False Then Exit Sub
        mySettings.MacroIndex = 20
        For i As Integer = 0 To 9
            MacroButtons(i).Text = mySettings.MacroId(i + 20)
        Next
    End Sub

    ''' <summary>
    ''' Reads the space-weather text report and shows the solar flux, A index, K index and report
    ''' date. It runs on a worker thread started from the menu.
    ''' </summary>
    Private Sub LoadSolarData()
        Dim filesolar As String
        Dim splitdata() As String
        Dim data As String = ""
        Dim reader As IO.StreamReader
        Dim sfi, sdate, ai, ki As String
        Try
            Dim sRequestURI As New Uri("http://www.swpc.noaa.gov/ftpdir/latest/wwv.txt")
            Dim solarRequest As Net.HttpWebRequest = Net.WebRequest.Create(sRequestURI)
            solarRequest.Timeout = 30000
            ' The response is read only when it reports a positive length; otherwise the labels
            ' keep their old values.
            If solarRequest.GetResponse.ContentLength > 0 Then
                reader = New IO.StreamReader(solarRequest.GetResponse.GetResponseStream)
                data = reader.ReadToEnd()
                reader.Close()
                ' The report is cut into pieces at each period, and values are taken by their
                ' position among the space-separated words. A report with different wording can
                ' cause an index error, which the catch turns into the error dialog.
                splitdata = data.Split(".")
                filesolar = splitdata(3)
                sfi = filesolar.Split(" ")(2)
                ai = filesolar.Split(" ")(6)
                ' When the word at the usual position is the label itself, the number is the next
                ' word.
                If ai = "A-index" Then
                    ai = filesolar.Split(" ")(7)
                End If
                filesolar = splitdata(4)
                ki = filesolar.Split(" ")(10)
                ' With "estimated planetary" before K-index the value is one field later.
                If ki = "was" Then
                    ki = filesolar.Split(" ")(11)
                End If
                filesolar = splitdata(1)
                splitdata = filesolar.Split(":")
                ' The date is the part after the second colon, skipping its first character and
                ' keeping at most 20 characters.
                sdate = Mid(splitdata(2), 2, 20)
                ' This runs on a thread of its own; the labels are set on the window's thread while
                ' the window is open.
                If IsHandleCreated Then Invoke(Sub()
                                                   lblFlux.Text = sfi
                                                   lblAIndex.Text = ai
                                                   lblKindex.Text = ki
                                                   lblSolarDate.Text = sdate
                                               End Sub)
            End If
            solarRequest.GetResponse.Close()

        Catch ex As Exception
            ' Any failure, whether network or parsing, is shown in the exception dialog instead of
            ' ending the thread.
            Dim EH As New ExceptionHandler
            EH.msg2.Text = ex.Message
            EH.TextBox1.Text = ex.StackTrace
            EH.ShowDialog()
        End Try


    End Sub

    Private Sub UpdateSolarForcastToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateSolarForcastToolStripMenuItem.Click
        If appEnabled = False Then Exit Sub
        ' The download and parsing run off the window's thread, so the window stays responsive
        ' while the request waits up to 30 seconds.
        Dim th As New System.Threading.Thread(AddressOf LoadSolarData)
        th.Start()
    End Sub

    Private Sub MM_OnMode(ByVal sender As System.Object, ByVal e As AxMMVARILib._DMMVARIEvents_OnModeEvent) Handles MM.OnMode
        ' The mode label follows the main channel's mode each time the modem reports a mode
        ' change.
        LabelMode.Text = mm.strMode(0).ToUpper
    End Sub

    Private Sub rbus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbus.Click
        ' US entry uses state and county, with the country fixed to the United States; DX entry
        ' below uses country only and clears the other two.
        cbocountry.Enabled = False
        cbostate.Enabled = True
        cbocounty.Enabled = True
        cbocountry.SelectedItem = "United States"
    End Sub

    Private Sub rbdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbdx.Click
        cbocountry.Enabled = True
        cbocountry.SelectedIndex = -1
        cbostate.Enabled = False
        cbostate.SelectedIndex = -1
        cbocounty.Enabled = False
        cbocounty.SelectedIndex = -1
    End Sub

    Private Sub cbostate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbostate.SelectedIndexChanged
        ' An index of -1 comes from clearing the box, as btnClear and rbdx do, so no lookup is
        ' made for an empty state.
        If cbostate.SelectedIndex = -1 Then Exit Sub
        cbocounty.Items.Clear()
        cbocounty.Text = ""
        Dim county As String() = ReadCounty(cbostate.SelectedItem)
        cbocounty.Items.AddRange(county)
        ' Single quotes in the state name are doubled so they stay inside the SQL string literal.
        Dim sql As String = "select * from state where id='" & Replace(CStr(cbostate.SelectedItem), "'", "''") & "'"
        Dim dt As DataTable = myData.GetDataTable(sql, PKDB, "state")
        If dt.Rows.Count > 0 Then
            Dim latitude As Single = dt.Rows(0)("latitude")
            Dim longitude As Single = dt.Rows(0)("longitude")
            ' The grid square comes from the state's stored latitude and longitude. Distance and
            ' bearing from the station's own grid are rounded to whole km and degrees.
            Dim locator As String = LatLon2Grid(latitude, longitude)
            edgrid.Text = locator
            Dim distance As String = CInt(MaidenheadLocator.Distance(mySettings.Grid, locator)).ToString
            Dim azimuth As String = CInt(MaidenheadLocator.Azimuth(mySettings.Grid, locator)).ToString
            lblGeo.Text = distance & " KM @ " & azimuth & " Degrees"
            ' Keeps the label's right edge at 650 pixels, whatever the text width.
            lblGeo.Left = 650 - lblGeo.Width
        End If
    End Sub

    Private Sub edcall_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edcall.Leave
        If edcall.Text = "" Then Exit Sub
        ' The call is upper-cased and trailing spaces are removed before it is parsed and used for
        ' lookups.
        edcall.Text = edcall.Text.ToUpper.TrimEnd(" ")
        Dim sql As String
        Dim RowsRcvd As DataTable
        CurrentCallsign = ParseCallsign(edcall.Text)
        If frmQSLStatus.IsHandleCreated Then
            DoQSLStatus()
        End If
        If mySettings.AutoFill Then
            Dim safeCallsign As String = Replace(CurrentCallsign, "'", "''")
            ' Finds log rows whose call is the bare call, the call with a "/" suffix, or the call
            ' with a "/" prefix.
            sql = "select * from " & mySettings.Logname & " where callsign='" & safeCallsign & "' or callsign like '" & safeCallsign & "/%' or callsign like '%/" & safeCallsign & "'"
            RowsRcvd = myData.GetDataTable(sql, mySettings.DataBaseName, mySettings.Logname)
            If RowsRcvd.Rows.Count > 0 Then
                ' The last row returned is used for filling in.
                Dim row As DataRow = RowsRcvd.Rows(RowsRcvd.Rows.Count - 1)
                If mySettings.AutoFillTenTen And cboband.SelectedItem = "10M" Then
                    edtenten.Text = row("tenten").ToString
                    edvp.Text = row("vp").ToString
                End If
                edname.Text = row("name").ToString
                edgrid.Text = row("grid").ToString
                ed070.Text = row("p070").ToString
                edepc.Text = row("epc").ToString
                ' Empty EPC, 070 and 10-10 fields fall back to lookup tables keyed by the call
                ' text; the VP value is keyed by the 10-10 number found.
                If edepc.Text = "" Then
                    If EPC.ContainsKey(edcall.Text) Then
                        edepc.Text = EPC(edcall.Text)
                    End If
                End If
                If ed070.Text = "" Then
                    If p070.ContainsKey(edcall.Text) Then
                        ed070.Text = p070(edcall.Text)
                    End If
                End If
                If mySettings.AutoFillTenTen And cboband.SelectedItem = "10M" Then
                    If edtenten.Text = "" Then
                        If tenten.ContainsKey(edcall.Text) Then
                            edtenten.Text = tenten(edcall.Text)
                            If vp.ContainsKey(edtenten.Text) Then
                                edvp.Text = vp(edtenten.Text)
                            End If
                        End If
                    End If
                End If

                ' A row is treated as US when its country says so or when its state field has
                ' exactly two characters.
                If row("country").ToString = "United States" Or row("state").ToString.Length = 2 Then
                    rbus.Checked = True
                    ' Calling the click handler sets the same control states as a user click
                    ' would. The state must be selected before the county, because selecting a
                    ' state reloads the county list.
                    rbus_Click(Me, Nothing)
                    cbocountry.Text = row("country").ToString
                    cbostate.SelectedItem = row("state").ToString
                    cbocounty.SelectedItem = row("county").ToString
                    ' The state puts its own grid in the box; the logged one is kept.
                    If row("grid").ToString <> "" Then edgrid.Text = row("grid").ToString
                Else
                    rbdx.Checked = True
                    rbdx_Click(Me, Nothing)
                    ' For DX the country comes from the call's prefix, not from the logged row.
                    cbocountry.SelectedItem = LocateCountry(GetPrefix(edcall.Text))
                End If
            Else
                ' With no earlier log rows, the call is passed to the external lookup.
                DoLookup()
            End If

        End If
        If pworkIsHandleCreated Then
            GetPreviousWork(CurrentCallsign)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        edcall.Text = ""
        edname.Text = ""
        edrsnt.Text = ""
        edrstrcv.Text = ""
        cbostate.SelectedIndex = -1
        cbocounty.SelectedIndex = -1
        edgrid.Text = ""
        edtenten.Text = ""
        edvp.Text = ""
        edepc.Text = ""
        ed070.Text = ""
        edcomments.Text = ""
        txtExRcvd.Text = ""
        lblGeo.Text = ""
        ' With RST auto-fill on, both reports are reset to 599 instead of being left blank.
        If mySettings.AutoFillRST = True Then
            edrsnt.Text = "599"
            edrstrcv.Text = "599"
        End If
        edcall.Focus()
    End Sub

    Private Sub FloatingLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FloatingLogToolStripMenuItem.Click
        FloatLog.Show()
        ' The floating log opens on the same band that is selected in the main log.
        FloatLog.cboBand.SelectedIndex = cboband.SelectedIndex
    End Sub

    ''' <summary>
    ''' Sets band from a frequency in MHz and returns True only when the band changed. Each range
    ''' excludes its lower edge: 14.070 gives 4, but 14.0 exactly falls to the final branch and
    ''' gives 0. The 12 m range ends at 24.999.
    ''' </summary>
    Private Function GetBand(ByVal freq As Single, ByRef band As Integer) As Boolean
        Dim oldband As Integer = band
        If freq > 1.8 And freq <= 2.0 Then
            band = 0
        ElseIf freq > 3.5 And freq <= 4.0 Then
            band = 1
        ElseIf freq > 7.0 And freq <= 7.5 Then
            band = 2
        ElseIf freq > 10.0 And freq <= 10.5 Then
            band = 3
        ElseIf freq > 14.0 And freq <= 14.5 Then
            band = 4
        ElseIf freq > 18.0 And freq <= 18.5 Then
            band = 5
        ElseIf freq > 21.0 And freq <= 21.5 Then
            band = 6
        ElseIf freq > 24.5 And freq <= 24.999 Then
            band = 7
        ElseIf freq > 28.0 And freq <= 30.0 Then
            band = 8
        ElseIf freq > 50.0 And freq <= 54.0 Then
            band = 9
        ElseIf freq > 144.0 And freq <= 148.0 Then
            band = 10
        ElseIf freq > 430.0 And freq <= 450.0 Then
            band = 11
        Else
            band = 0
        End If
        Return oldband <> band
    End Function

    Private Sub MMV_OnRMouseDown(ByVal sender As Object, ByVal e As AxMMVARILib._DXMMVViewEvents_OnRMouseDownEvent) Handles mmv.OnRMouseDown
        ' Saves the clicked frequency for the channel menu handler, which opens a channel there.
        SelectedFreq = e.wFreq
        ' Converts hertz to pixels using the waterfall span. For example, with 1500 Hz on a
        ' 600-pixel view spanning 3000 Hz, 1500 × 0.2 = 300, so the menu opens at x = 305.
        Dim freqPixel As Double = e.wFreq * (mmv.Width / mmv.wWidthFreq)
        Dim x As Integer
        Dim y As Integer = 30
        x = CInt(freqPixel) + 5
        ContextMenuStrip1.Show(mmv, x, y)
    End Sub

    ''' <summary>
    ''' The menu item's Tag is the 0-based channel slot; the modem channel index is Tag + 1, because
    ''' index 0 is the main channel. A channel already checked is left as it is.
    ''' </summary>
    Private Sub Channel1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChannel1.Click, mnuChannel2.Click, mnuChannel3.Click, mnuChannel4.Click
        Dim mnuitem As ToolStripMenuItem
        mm.wFFTType = 1
        mnuitem = CType(sender, ToolStripMenuItem)

        If Not mnuitem.Checked Then
            mnuitem.Checked = True
            ' The new channel takes its mode and AFC setting from the main channel, and its
            ' carrier from the right-clicked frequency.
            mm.bRxEnabled(mnuitem.Tag + 1) = 1
            mm.wRxCarrier(mnuitem.Tag + 1) = SelectedFreq
            mm.strMode(mnuitem.Tag + 1) = mm.strMode(0)
            mm.bAFC(mnuitem.Tag + 1) = mm.bAFC(0)
            frmChannelEnable(mnuitem.Tag) = True
            frmChannels(mnuitem.Tag) = New Channels
            frmChannels(mnuitem.Tag).channel = mnuitem.Tag + 1
            ' The channel's view starts 400 Hz below the chosen frequency, so the cursor sits 400
            ' Hz in from the left edge. For example, a choice of 1200 Hz gives a base of 800 Hz.
            frmChannels(mnuitem.Tag).AxXMMVView1.wBaseFreq = SelectedFreq - 400
            frmChannels(mnuitem.Tag).AxXMMVView1.wCursorFreq = SelectedFreq
            frmChannels(mnuitem.Tag).channel = mnuitem.Tag
            frmChannels(mnuitem.Tag).Timer1.Enabled = True
            frmChannels(mnuitem.Tag).StatusFreq.Text = mm.wRxCenter(mnuitem.Tag + 1).ToString & " HZ"
            frmChannels(mnuitem.Tag).cboMode.Items.AddRange(modelist)
            frmChannels(mnuitem.Tag).cboMode.SelectedItem = mm.strMode(mnuitem.Tag + 1)
            ' Gives the channel window's snap-to-TX item the same shortcut as the matching TX1 to
            ' TX4 item in the main menu.
            Select Case mnuitem.Tag + 1
                Case 1
                    frmChannels(mnuitem.Tag).mnuSnapTX.ShortcutKeys = TX1ToolStripMenuItem.ShortcutKeys
                Case 2
                    frmChannels(mnuitem.Tag).mnuSnapTX.ShortcutKeys = TX2ToolStripMenuItem.ShortcutKeys
                Case 3
                    frmChannels(mnuitem.Tag).mnuSnapTX.ShortcutKeys = TX3ToolStripMenuItem.ShortcutKeys
                Case 4
                    frmChannels(mnuitem.Tag).mnuSnapTX.ShortcutKeys = TX4ToolStripMenuItem.ShortcutKeys
            End Select

            frmChannels(mnuitem.Tag).Show()
        End If
    End Sub

End Class
