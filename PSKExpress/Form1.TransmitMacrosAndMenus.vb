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

#Region "Transmit"

    ''' <summary>
    ''' Each key typed in the TX window goes to the modem, backspace and control codes included.
    ''' </summary>
    Private Sub TxBuffer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxBuffer.KeyPress
        queue_Char(AscW(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Switches the modem to transmit or back to receive and shows the state. Back to receive
    ''' waits, taking the window's messages, until the modem has sent what is queued.
    ''' </summary>
    Public Sub TXRX(ByVal state As Boolean)
        If Not state Then
            While MM.bTX And MM.wBufferCount > 0
                Application.DoEvents()
                Thread.Sleep(10)
            End While
        End If
        MM.bTX = state
        lblTXRXStatus.Text = If(state, "TX", "RX")
        lblTXRXStatus.BackColor = If(state, Color.Red, Color.LimeGreen)
    End Sub

    Private Sub lblTXRXStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTXRXStatus.Click
        TXRX(Not MM.bTX)
    End Sub

    Private Sub TXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXToolStripMenuItem.Click
        TXRX(True)
    End Sub

    Private Sub RXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RXToolStripMenuItem.Click
        TXRX(False)
    End Sub

    ''' <summary>
    ''' Drops what is queued and goes back to receive at once.
    ''' </summary>
    Private Sub AbortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbortToolStripMenuItem.Click
        MM.wBufferCount = 0
        TXRX(False)
    End Sub

#End Region

#Region "Macros"

    ''' <summary>
    ''' The control tokens of macros and the queue_Char codes they stand for.
    ''' </summary>
    Private ReadOnly MacroCodes As New Dictionary(Of String, UInt16) From {{"<RX>", 3}, {"<HALT>", 4}, {"<CWID>", 5}, {"<LOG>", 248}, {"<LOGCLEAR>", 249}}

    ''' <summary>
    ''' The guest operator's call, name, QTH, 10-10, 070, VP and EPC, or Nothing.
    ''' </summary>
    Private GuestOperator As String()

    ''' <summary>
    ''' A left click sends the button's macro of the current bank; a right click edits it. The
    ''' first 30 macros are kept in MacroId and MacroText, the next 30 in NewMacroId and
    ''' NewMacroText.
    ''' </summary>
    Private Sub btnMacro_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnMacro0.MouseUp, btnMacro1.MouseUp, btnMacro2.MouseUp, btnMacro3.MouseUp, btnMacro4.MouseUp, btnMacro5.MouseUp, btnMacro6.MouseUp, btnMacro7.MouseUp, btnMacro8.MouseUp, btnMacro9.MouseUp
        Dim i As Integer = Array.IndexOf(MacroButtons, sender) + mySettings.MacroIndex
        Dim ids As String() = If(i < 30, mySettings.MacroId, mySettings.NewMacroId)
        Dim texts As String() = If(i < 30, mySettings.MacroText, mySettings.NewMacroText)
        i = i Mod 30
        If e.Button = MouseButtons.Left Then
            SendMacro(texts(i))
        ElseIf e.Button = MouseButtons.Right Then
            Dim editor As New MacroEditor
            editor.TextBoxLabel.Text = ids(i)
            editor.TextBoxText.Text = texts(i).Replace(vbCr, vbCrLf)
            If editor.ShowDialog = DialogResult.OK Then
                ids(i) = editor.TextBoxLabel.Text
                texts(i) = editor.TextBoxText.Text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
                CType(sender, Button).Text = ids(i)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends a macro through the TX window with its fields filled in; each control token does
    ''' its queue_Char code in its place, and &lt;TX&gt; keys the transmitter. A macro clicked
    ''' while one is being sent is not taken.
    ''' </summary>
    Private Sub SendMacro(ByVal text As String)
        If ProcessingMacro Then Exit Sub
        ProcessingMacro = True
        For Each field As KeyValuePair(Of String, String) In MacroFields()
            text = text.Replace(field.Key, field.Value)
        Next
        For Each part As String In System.Text.RegularExpressions.Regex.Split(text, "(<TX>|" & String.Join("|", MacroCodes.Keys) & ")")
            If part = "<TX>" Then
                TXRX(True)
            ElseIf MacroCodes.ContainsKey(part) Then
                queue_Char(MacroCodes(part))
            Else
                For Each c As Char In part
                    TxBuffer.AppendText(If(c = vbCr, vbCrLf, c))
                    queue_Char(AscW(c))
                Next
            End If
        Next
        ProcessingMacro = False
    End Sub

    ''' <summary>
    ''' The field tokens of macros and their values: the station's own, or the guest operator's
    ''' while one is set, and the contact's from the log panel.
    ''' </summary>
    Private Function MacroFields() As Dictionary(Of String, String)
        Dim own As String() = {mySettings.Callsign, mySettings.FirstName, mySettings.QTH, mySettings.TenTen, ListValue(p070, mySettings.Callsign), ListValue(vp, mySettings.TenTen), ListValue(EPC, mySettings.Callsign)}
        If GuestOperator IsNot Nothing Then own = GuestOperator
        Return New Dictionary(Of String, String) From {
            {"<MYCALL>", own(0)}, {"<MYNAME>", own(1)}, {"<MYQTH>", own(2)}, {"<MYTENTEN>", own(3)}, {"<MY070>", own(4)}, {"<MYVP>", own(5)}, {"<MYEPC>", own(6)},
            {"<CALL>", edcall.Text}, {"<NAME>", edname.Text}, {"<RST>", edrsnt.Text}, {"<GRID>", edgrid.Text}, {"<TENTEN>", edtenten.Text},
            {"<VP>", edvp.Text}, {"<070>", ed070.Text}, {"<EPC>", edepc.Text}, {"<SERIAL>", txtExSent.Text}}
    End Function

    Private Function ListValue(ByVal list As Dictionary(Of String, String), ByVal key As String) As String
        Return If(list.ContainsKey(key), list(key), "")
    End Function

    ''' <summary>
    ''' On OK the guest's values stand in for the station's own in macros until the program ends;
    ''' an empty call gives the station its own back.
    ''' </summary>
    Private Sub GuestOperatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuestOperatorToolStripMenuItem.Click
        Dim guest As New DialogGuest
        If guest.ShowDialog <> DialogResult.OK Then Exit Sub
        GuestOperator = {guest.TextBoxCallSign.Text, guest.TextBoxName.Text, guest.TextBoxQTH.Text, guest.TextBoxTenTen.Text, guest.TextBox070.Text, guest.TextBoxVP.Text, guest.TextBoxEPC.Text}
        If guest.TextBoxCallSign.Text = "" Then GuestOperator = Nothing
    End Sub

#End Region

#Region "Auto CQ"

    ''' <summary>
    ''' Starts Auto CQ, which sends the CQ macro (the first) and again each time AutoCQTime
    ''' seconds have passed after it, or stops it.
    ''' </summary>
    Private Sub AutoCQToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCQToolStripMenuItem.Click, pnlAutoCQ.Click, lblAutoCqTime.Click
        If AutoCQEnable Then
            DoAutoCQ()
            Exit Sub
        End If
        AutoCQEnable = True
        AutoCQToolStripMenuItem.Checked = True
        lblAutoCqTime.Visible = True
        AutoCqTimer.Enabled = True
        SendAutoCQ()
    End Sub

    Private Sub AutoCqTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCqTimer.Tick
        If AutoCQTimeOut <= 0 And Not ProcessingMacro Then SendAutoCQ()
    End Sub

    Private Sub SendAutoCQ()
        SendMacro(mySettings.MacroText(0))
        AutoCQTimeOut = mySettings.AutoCQTime
        lblAutoCqTime.Text = AutoCQTimeOut.ToString
    End Sub

    ''' <summary>
    ''' Stops Auto CQ, so the operator can answer the station that replied.
    ''' </summary>
    Private Sub DoAutoCQ()
        AutoCQEnable = False
        AutoCqTimer.Enabled = False
        AutoCQToolStripMenuItem.Checked = False
        lblAutoCqTime.Visible = False
    End Sub

#End Region

#Region "Receive and transmit windows"

    ''' <summary>
    ''' Font and font colour from the font dialog, then the background from the colour dialog;
    ''' False when the font dialog is cancelled.
    ''' </summary>
    Private Function ChooseDisplay(ByVal box As TextBox) As Boolean
        Dim fd As New FontDialog With {.Font = box.Font, .Color = box.ForeColor, .ShowColor = True}
        Dim cd As New ColorDialog With {.Color = box.BackColor}
        If fd.ShowDialog <> DialogResult.OK Then Return False
        box.Font = fd.Font
        box.ForeColor = fd.Color
        If cd.ShowDialog = DialogResult.OK Then box.BackColor = cd.Color
        Return True
    End Function

    Public Sub RXDisplayPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RXDisplayPropertiesToolStripMenuItem.Click
        If Not ChooseDisplay(RxBuffer) Then Exit Sub
        mySettings.RXFont = SerializeFontObject(RxBuffer.Font)
        mySettings.RXFontColor = RxBuffer.ForeColor.ToArgb
        mySettings.RXColor = RxBuffer.BackColor.ToArgb
    End Sub

    Public Sub TXDisplayPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXDisplayPropertiesToolStripMenuItem.Click
        If Not ChooseDisplay(TxBuffer) Then Exit Sub
        mySettings.TXFont = SerializeFontObject(TxBuffer.Font)
        mySettings.TXFontColor = TxBuffer.ForeColor.ToArgb
        mySettings.TXColor = TxBuffer.BackColor.ToArgb
    End Sub

    Private Sub ClearRXDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearRXDisplayToolStripMenuItem.Click
        RxBuffer.Clear()
    End Sub

    ''' <summary>
    ''' Clears the TX window and drops what it had queued.
    ''' </summary>
    Private Sub ClearTXDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearTXDisplayToolStripMenuItem.Click
        TxBuffer.Clear()
        MM.wBufferCount = 0
    End Sub

    ''' <summary>
    ''' The text selected in the receive window goes to the clipboard as the window's pop-up
    ''' opens; the pop-up's items paste it into the log fields.
    ''' </summary>
    Private Sub LogPopup_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles LogPopup.Opening
        If RxBuffer.SelectionLength > 0 Then RxBuffer.Copy()
    End Sub

    Private Sub CallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CallToolStripMenuItem.Click
        edcall.Clear()
        edcall.Paste()
        edcall_Leave(Me, Nothing)
    End Sub

    Private Sub GridSquareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridSquareToolStripMenuItem.Click
        edgrid.Clear()
        edgrid.Paste()
        edgrid_Leave_1(Me, Nothing)
    End Sub

    Private Sub LogPopupField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameToolStripMenuItem.Click, RSTToolStripMenuItem.Click, ToolStripMenuItem7.Click, VPToolStripMenuItem.Click, ToolStripMenuItem8.Click, EPCToolStripMenuItem1.Click
        Dim fields As New Dictionary(Of Object, TextBox) From {{NameToolStripMenuItem, edname}, {RSTToolStripMenuItem, edrstrcv}, {ToolStripMenuItem7, edtenten}, {VPToolStripMenuItem, edvp}, {ToolStripMenuItem8, ed070}, {EPCToolStripMenuItem1, edepc}}
        fields(sender).Clear()
        fields(sender).Paste()
    End Sub

#End Region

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

#Region "Logbook"

    Private Sub cboband_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboband.SelectedIndexChanged
        mySettings.Band = cboband.SelectedIndex
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        CreateNewDatabase()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        OpenDataBase()
    End Sub

    Private Sub ClearCurrentLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearCurrentLogToolStripMenuItem.Click
        myData.ClearTable(mySettings.Logname, mySettings.DataBaseName)
    End Sub

    Private Sub PreviouslyWorkedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviouslyWorkedToolStripMenuItem.Click
        pwork.Show()
        If edcall.Text <> "" Then GetPreviousWork(edcall.Text)
    End Sub

    ''' <summary>
    ''' Opens the current log in the log table window, where its rows are edited, filtered and
    ''' exported.
    ''' </summary>
    Private Sub LoogbookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoogbookToolStripMenuItem.Click
        Dim lt As New logtable
        Dim builder As SQLiteCommandBuilder

        With lt
            .sql = "select * from [" & mySettings.Logname & "] order by `date_time`"
            .cn = New SQLiteConnection("Data Source=" & mySettings.DataBaseName)
            .cn.Open()
            .ds = New DataSet(mySettings.Logname)
            .da.SelectCommand = New SQLiteCommand(.sql, .cn)
            .da.Fill(.ds, mySettings.Logname)
            builder = New SQLiteCommandBuilder(.da)

            .BindingSource1.DataSource = .ds.Tables(mySettings.Logname)
            .dgv.DataSource = .BindingSource1

            .Show()

            For i As Integer = 0 To .dgv.Columns.Count - 1
                .cboFilter.Items.Add(.dgv.Columns(i).Name)
            Next
            .dgv.Columns("pkey").Visible = False
        End With
    End Sub

#End Region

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

#Region "Lookup"

    ''' <summary>
    ''' Fills the log panel with the record that DoLookup's thread brings, on the window's own
    ''' thread, and shows it in the lookup window when that is open.
    ''' </summary>
    Private Sub LookupEventHandler(ByVal res As tfccrec) Handles oLookup.ThreadComplete
        If InvokeRequired Then
            BeginInvoke(New Action(Of tfccrec)(AddressOf LookupEventHandler), res)
            Exit Sub
        End If
        edname.Text = res.firstname
        cbostate.SelectedItem = res.state
        cbocounty.SelectedItem = res.county
        ' Ten Ten and VP values are only filled in on 10M.
        If cboband.SelectedItem = "10M" Then
            edtenten.Text = res.tenten
            edvp.Text = res.vp
        End If
        edgrid.Text = res.grid
        ed070.Text = res.P070
        edepc.Text = res.EPC
        edcomments.Text = res.comments
        PostBearingDistance()

        Dim ctry As String = LocateCountry(GetPrefix(edcall.Text))
        If ctry <> "NOTHING" Then
            If ctry = "United States" Then
                rbus.Checked = True
                rbus_Click(Me, Nothing)
            Else
                rbdx.Checked = True
                rbdx_Click(Me, Nothing)
            End If
            cbocountry.SelectedItem = ctry
        End If

        LastLookupResults = LookupText(res)
        If frmlookIsHandleCreated Then MyLookupForm.Process(LastLookupResults)
    End Sub

    ''' <summary>
    ''' The record as the lookup window shows it, one item a line.
    ''' </summary>
    Private Function LookupText(ByVal res As tfccrec) As String
        Dim lines As New List(Of String)
        lines.Add(res.callsign & "  " & res.entityname)
        lines.Add(If(res.address <> "", res.address, "PO Box " & res.pobox))
        lines.Add(res.city & " " & res.state & " " & res.zipcode)
        lines.Add(res.county & "  County " & res.grid)
        lines.Add("Lat: " & res.latitude & "   Lon: " & res.longitude)
        lines.Add("TenTen: " & res.tenten & "  VP: " & res.vp)
        lines.Add("EPC: " & res.EPC & "  070: " & res.P070)
        lines.Add(res.comments)
        Return String.Join(vbCrLf, lines)
    End Function

    Private Sub QuickLookupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickLookupToolStripMenuItem.Click
        QuickLook.Show()
    End Sub

    Private Sub LookupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookupToolStripMenuItem.Click
        If MyLookupForm Is Nothing OrElse MyLookupForm.IsDisposed Then MyLookupForm = New frmlook
        MyLookupForm.Show()
        MyLookupForm.Process(LastLookupResults)
    End Sub

#End Region

#Region "Help"

    Private Sub VersionInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionInfoToolStripMenuItem.Click
        MessageBox.Show(MyVersionInfo, "Version Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "eQSL"

    ''' <summary>
    ''' The eQSL account and auto-upload; the dialog keeps them in mySettings on OK.
    ''' </summary>
    Private Sub EQSLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EQSLToolStripMenuItem.Click
        frmeqslvb.ShowDialog()
    End Sub

#End Region

#Region "Awards"

    ''' <summary>
    ''' Shows the rows of the current log that sql selects in a new awards window; digital shows
    ''' its Process Digital Award menu.
    ''' </summary>
    Private Sub ShowAward(ByVal name As String, ByVal sql As String, ByVal digital As Boolean)
        Dim aw As New frmAwards
        aw.AwardName = name
        aw.Text = name
        aw.sql = sql
        aw.mnuProcessDigital.Visible = digital
        aw.Show()
    End Sub

    ''' <summary>
    ''' One row per country or state worked, the first contact with it. With tentenOnly only
    ''' contacts with a 10-10 number count.
    ''' </summary>
    Private Function AwardSql(ByVal column As String, ByVal tentenOnly As Boolean) As String
        Dim sql As String = "select " & column & ", callsign, tenten, band, mode, min(date_time) as date_time from " & mySettings.Logname
        sql &= " where " & column & " <> ''"
        If tentenOnly Then sql &= " and tenten <> ''"
        Return sql & " group by " & column & " order by " & column
    End Function

    Private Sub DXCCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXCCToolStripMenuItem.Click
        ShowAward("ARRL DXCC", AwardSql("country", False), False)
    End Sub

    Private Sub WASToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WASToolStripMenuItem.Click
        ShowAward("ARRL WAS", AwardSql("state", False), False)
    End Sub

    Private Sub DXCCToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DXCCToolStripMenuItem1.Click
        ShowAward("TenTen DXCC", AwardSql("country", True), False)
    End Sub

    Private Sub WASToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WASToolStripMenuItem1.Click
        ShowAward("TenTen WAS", AwardSql("state", True), False)
    End Sub

    ''' <summary>
    ''' The 10-10 contacts made in the program's digital modes (PSK, RTTY, MFSK), oldest first,
    ''' with the columns the award application reads.
    ''' </summary>
    Private Sub WorkedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkedToolStripMenuItem.Click
        Dim sql As String = "select callsign, tenten, state, country, date_time, mode, band from " & mySettings.Logname
        sql &= " where tenten <> '' and (mode like 'PSK%' or mode like 'RTTY%' or mode like 'MFSK%') order by date_time"
        ShowAward("TenTen Digital", sql, True)
    End Sub

#End Region

#Region "Import and Export"

    ''' <summary>
    ''' Reads an ADIF file into the current log: the header up to &lt;EOH&gt; is skipped, each record
    ''' ends in &lt;EOR&gt;, and each field is &lt;NAME:length&gt;value in any case.
    ''' </summary>
    Private Sub mnuADIFImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuADIFImport.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "ADIF files (*.adi;*.adif)|*.adi;*.adif|All files (*.*)|*.*"
        ofd.InitialDirectory = mySettings.LastPath
        ofd.Title = "Import an ADIF file"
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        mySettings.LastPath = IO.Path.GetDirectoryName(IO.Path.GetFullPath(ofd.FileName))

        Dim text As String = IO.File.ReadAllText(ofd.FileName, System.Text.Encoding.Default)
        Dim records As New List(Of Dictionary(Of String, String))
        Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim p As Integer = 0
        ' A file that does not start with a field starts with a header.
        If Not text.TrimStart.StartsWith("<") Then p = Math.Max(0, text.IndexOf("<EOH>", StringComparison.OrdinalIgnoreCase))
        Do
            Dim a As Integer = text.IndexOf("<", p)
            Dim b As Integer = If(a < 0, -1, text.IndexOf(">", a))
            If b < 0 Then Exit Do
            Dim tag As String() = text.Substring(a + 1, b - a - 1).Split(":"c)
            p = b + 1
            Select Case tag(0).Trim.ToUpper
                Case "EOH"
                    fields.Clear()
                Case "EOR"
                    Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    For Each f As String() In AdifFields
                        If fields.ContainsKey(f(0)) Then row(f(1)) = fields(f(0))
                        ' ADIF dates are YYYYMMDD; the log keeps yyyy-MM-dd.
                        If f(1).EndsWith("Date") AndAlso row.ContainsKey(f(1)) AndAlso row(f(1)).Length = 8 Then row(f(1)) = row(f(1)).Insert(6, "-").Insert(4, "-")
                    Next
                    If fields.ContainsKey("QSO_DATE") Then
                        Dim t As String = If(fields.ContainsKey("TIME_ON"), fields("TIME_ON"), "").PadRight(6, "0"c)
                        row("date_time") = fields("QSO_DATE").Insert(6, "-").Insert(4, "-") & " " & t.Substring(0, 2) & ":" & t.Substring(2, 2) & ":" & t.Substring(4, 2)
                    End If
                    records.Add(row)
                    fields.Clear()
                Case Else
                    If tag.Length > 1 Then
                        Dim n As Integer = Math.Min(CInt(Val(tag(1))), text.Length - p)
                        fields(tag(0).Trim) = text.Substring(p, n)
                        p += n
                    End If
            End Select
        Loop
        ImportRecords(records, ofd.FileName)
    End Sub

    ''' <summary>
    ''' Reads a log of the program's own format into the current log: a CSV file whose first line
    ''' names the log's columns, as the log table window exports it.
    ''' </summary>
    Private Sub mnuYGPSKImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYGPSKImport.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        ofd.InitialDirectory = mySettings.LastPath
        ofd.Title = "Import a YGPSK log"
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        mySettings.LastPath = IO.Path.GetDirectoryName(IO.Path.GetFullPath(ofd.FileName))

        Dim records As New List(Of Dictionary(Of String, String))
        Using parser As New FileIO.TextFieldParser(ofd.FileName)
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            Dim header As String() = parser.ReadFields
            While Not parser.EndOfData
                Dim values As String() = parser.ReadFields
                Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For i As Integer = 0 To Math.Min(header.Length, values.Length) - 1
                    row(header(i)) = values(i)
                Next
                records.Add(row)
            End While
        End Using
        ImportRecords(records, ofd.FileName)
    End Sub

    ''' <summary>
    ''' Adds rows given as column name and value to the current log, showing progress; a row
    ''' without a call is skipped. Ends by saying how many were imported.
    ''' </summary>
    Private Sub ImportRecords(ByVal records As List(Of Dictionary(Of String, String)), ByVal filename As String)
        Dim pf As New ProgressForm
        Dim count As Integer = 0
        pf.Text = "Importing " & IO.Path.GetFileName(filename)
        pf.ProgressBar1.Maximum = Math.Max(1, records.Count)
        pf.Show(Me)
        For i As Integer = 0 To records.Count - 1
            Dim row As Dictionary(Of String, String) = records(i)
            Dim v = Function(name As String) If(row.ContainsKey(name), row(name).Trim, "")
            Dim flag = Function(name As String) If(v(name).ToUpper = "Y" Or v(name) = "1", 1, 0)
            If v("callsign") <> "" Then
                Dim r As New DataAccess.tLogRec
                r.datetime = v("date_time")
                r.Callsign = v("callsign").ToUpper
                r.Name = v("name")
                r.RstRcv = v("rstrcv")
                r.RstSnt = v("rstsnt")
                r.Band = v("band")
                r.Mode = v("mode")
                r.Country = v("country")
                r.State = v("state")
                r.County = v("county")
                r.grid = v("grid")
                r.tenten = v("tenten")
                r.vp = v("vp")
                r.epc = v("epc")
                r.p070 = v("p070")
                r.comments = v("comments")
                r.QSLSent = flag("QSLSent")
                r.QSLSentDate = v("QSLSentDate")
                r.QSLRcvd = flag("QSLRcvd")
                r.QSLRcvdDate = v("QSLRcvdDate")
                r.EQSLSent = flag("EQSLSent")
                r.EQSLSentDate = v("EQSLSentDate")
                r.EQSLRcvd = flag("EQSLRcvd")
                r.EQSLRcvdDate = v("EQSLRcvdDate")
                r.LOTWSent = flag("LOTWSent")
                r.LOTWSentDate = v("LOTWSentDate")
                r.LOTWRcvd = flag("LOTWRcvd")
                r.LOTWRcvdDate = v("LOTWRcvdDate")
                r.ExchangeSent = v("Exchange_Sent")
                r.ExchangeRcvd = v("Exchange_Rcvd")
                myData.AddRecord(r, mySettings.Logname, mySettings.DataBaseName)
                count += 1
            End If
            pf.ProgressBar1.Value = i + 1
            pf.Label2.Text = count.ToString & " records imported"
            Application.DoEvents()
        Next
        pf.Close()
        MessageBox.Show(count.ToString & " records imported from " & filename, "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Writes the contacts between the dates chosen in ExportType to an ADIF file, and marks them
    ''' as sent to eQSL or LoTW today when asked.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        Dim et As New ExportType
        If et.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim sfd As New SaveFileDialog
        sfd.Filter = "ADIF files (*.adi)|*.adi|All files (*.*)|*.*"
        sfd.DefaultExt = "adi"
        sfd.AddExtension = True
        sfd.InitialDirectory = mySettings.LastPath
        sfd.FileName = mySettings.Callsign & ".adi"
        sfd.Title = "Save to ADIF file"
        If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        mySettings.LastPath = IO.Path.GetDirectoryName(IO.Path.GetFullPath(sfd.FileName))

        Dim dt As New DataTable
        Using cn As New SQLiteConnection("Data Source=" & mySettings.DataBaseName)
            Dim da As New SQLiteDataAdapter("select * from [" & mySettings.Logname & "] where date_time between @start and @stop order by date_time", cn)
            da.SelectCommand.Parameters.AddWithValue("@start", et.ExportDateStart)
            da.SelectCommand.Parameters.AddWithValue("@stop", et.ExportDateStop)
            da.Fill(dt)
        End Using
        Dim lines As New List(Of String)
        lines.Add("ADIF Export from PSK Express Version " & My.Application.Info.Version.ToString)
        lines.Add("<ADIF_VER:4>1.00")
        lines.Add("<EOH>")
        For Each row As DataRow In dt.Rows
            lines.Add(DoRowToADIF(row))
        Next
        IO.File.WriteAllLines(sfd.FileName, lines, System.Text.Encoding.Default)

        ' service is EQSL or LOTW, the start of the log's flag and date columns.
        Dim markSent = Sub(service As String)
                           Using cn As New SQLiteConnection("Data Source=" & mySettings.DataBaseName)
                               cn.Open()
                               Dim cmd As New SQLiteCommand("update [" & mySettings.Logname & "] set " & service & "Sent = 1, " & service & "SentDate = @today where date_time between @start and @stop", cn)
                               cmd.Parameters.AddWithValue("@today", Format(Date.UtcNow, "yyyy-MM-dd"))
                               cmd.Parameters.AddWithValue("@start", et.ExportDateStart)
                               cmd.Parameters.AddWithValue("@stop", et.ExportDateStop)
                               cmd.ExecuteNonQuery()
                           End Using
                       End Sub
        If et.cbUpdateEQSL.Checked Then markSent("EQSL")
        If et.cbUpdateLOTW.Checked Then markSent("LOTW")
        MessageBox.Show(dt.Rows.Count.ToString & " records saved as: " & sfd.FileName, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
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
    ''' The help is a page in CommonFolder, handed to the browser as a file address.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        ShowInWebBrowser(New Uri(CommonFolder & "help.html").AbsoluteUri)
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
