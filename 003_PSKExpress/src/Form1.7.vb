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
        If res.grid <> "" Then
            lblGeo.Text = CInt(MaidenheadLocator.Distance(mySettings.Grid, res.grid)).ToString & " KM @ " & CInt(MaidenheadLocator.Azimuth(mySettings.Grid, res.grid)).ToString & " Degrees"
            lblGeo.Left = 650 - lblGeo.Width
        End If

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

End Class
