' Provides a floating log-entry window: the user types a contact's call and details, and Log saves
' them as one record through DataAccess. Leaving the call field can start a lookup on another
' thread. Its ThreadComplete result is sent back to the form to fill the fields and to pick the
' country from the call's longest known prefix. After each record the serial number advances and
' Form1's copy is kept in step, and an optional background thread reads the newest row back and
' sends it to eQSL as ADIF. On load the window copies Form1's state and country lists, and on
' close it selects Form1's RBMain again.
Imports System.Net
Imports System.IO
Imports System.Threading

Public Class FloatLog
    ''' <summary>
    ''' Shared by btnLog_Click, which adds the record, and RealTimeEQSL, which reads it back on its
    ''' own thread.
    ''' </summary>
    Public myData As New DataAccess
    ''' <summary>
    ''' Declared WithEvents so its ThreadComplete event reaches LookupEventHandler.
    ''' </summary>
    Private WithEvents oLookup As New LookupClass
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        edcall.Text = ""
        edname.Text = ""
        edrstsnt.Text = ""
        edrstrcv.Text = ""
        cboState.Text = ""
        cboCounty.Text = ""
        edgrid.Text = ""
        edtenten.Text = ""
        edbvp.Text = ""
        edepc.Text = ""
        ed070.Text = ""
        edcomments.Text = ""
        lblGeo.Text = ""
        txtExRcvd.Text = ""
        ' Cleared fields get the same 599 defaults that FloatLog_Load sets, so the RST boxes are
        ' not left blank while AutoFillRST is on.
        If mySettings.AutoFillRST Then
            edrstsnt.Text = "599"
            edrstrcv.Text = "599"
        End If
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
        Dim fn As String
        ' Clearing the selection, as rbdx_Click does, raises this handler with -1, and it returns
        ' before touching the county list.
        If cboState.SelectedIndex = -1 Then Exit Sub
        cboCounty.Items.Clear()
        cboCounty.Text = ""
        ' Each state has its own list file with one county per line, e.g. state CT reads
        ' county/CT.txt.
        fn = CommonFolder + "county/" + cboState.SelectedItem + ".txt"
        cboCounty.Items.AddRange(File.ReadAllLines(fn))
    End Sub

    Private Sub rbUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUS.Click
        cboCountry.SelectedItem = "United States"
        cboCountry.Enabled = False
        cboState.Enabled = True
        cboCounty.Enabled = True
    End Sub
    ''' <summary>
    ''' DX calls take a country picked by hand, and state and county are cleared and locked.
    ''' </summary>
    Private Sub rbdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbdx.Click
        cboCountry.Enabled = True
        cboCountry.SelectedIndex = -1
        cboState.Enabled = False
        cboState.SelectedIndex = -1
        cboCounty.Enabled = False
        cboCounty.SelectedIndex = -1
    End Sub

    Private Sub FloatLog_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CheckForIllegalCrossThreadCalls = False
        ' Undoes what FloatLog_Load did on Form1: rbFloat is disabled again and RBMain is
        ' selected, then the position is saved for ReadWindowLocation next time.
        Form1.RBMain.Checked = True
        Form1.rbFloat.Enabled = False
        WriteWindowLocation(Me)
    End Sub

    Private Sub FloatLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeColors()
        Dim stateItem As Object
        Dim countryItem As Object

        cboState.Items.Clear()
        ' Items are copied from Form1 so both forms offer the same states and countries.
        For Each stateItem In Form1.cbostate.Items
            cboState.Items.Add(stateItem)
        Next
        For Each countryItem In Form1.cbocountry.Items
            cboCountry.Items.Add(countryItem)
        Next
        Form1.rbFloat.Enabled = True
        Call ReadWindowLocation(Me)
        lblexsent.Visible = Form1.UseSerialNumber
        lblexrcvd.Visible = Form1.UseSerialNumber
        txtExRcvd.Visible = Form1.UseSerialNumber
        txtExSent.Visible = Form1.UseSerialNumber
        ' Starts from Form1's current serial text so both forms show the same next number.
        txtExSent.Text = Form1.txtExSent.Text
        If mySettings.AutoFillRST Then
            edrstsnt.Text = "599"
            edrstrcv.Text = "599"
        End If
    End Sub

    Public Sub edcall_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles edcall.Leave
        If edcall.Text = "" Then Exit Sub
        ' The call is uppercased and trailing spaces are removed before the previous-work search,
        ' the lookup and the prefix loop in LookupEventHandler use it.
        edcall.Text = edcall.Text.ToUpper.TrimEnd(" "c)
        If pworkIsHandleCreated Then
            Form1.GetPreviousWork(edcall.Text)
        End If
        If mySettings.AutoFill Then
            Call DoLookup()
        End If
    End Sub

    Private Sub cboBand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBand.SelectedIndexChanged
        ' Only index 8 of the band list enables the tenten and bvp fields, and LookupEventHandler
        ' fills them under the same test.
        edtenten.Enabled = (cboBand.SelectedIndex = 8)
        edbvp.Enabled = edtenten.Enabled
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        Dim r As New DataAccess.tLogRec
        r.Callsign = edcall.Text
        r.Name = edname.Text
        r.RstRcv = edrstrcv.Text
        r.RstSnt = edrstsnt.Text
        r.Band = cboBand.Text
        ' Mode is built from Form1's mode and speed choices, since this form has none of its own.
        r.Mode = Form1.FormatMode(Form1.cboMode.SelectedItem, Form1.cboSpeed.SelectedItem)
        r.Country = cboCountry.Text
        r.State = cboState.Text
        r.County = cboCounty.Text
        r.grid = edgrid.Text
        r.tenten = edtenten.Text
        r.vp = edbvp.Text
        r.epc = edepc.Text
        r.p070 = ed070.Text
        r.comments = edcomments.Text
        If Form1.UseSerialNumber Then
            r.ExchangeRcvd = txtExRcvd.Text
            r.ExchangeSent = txtExSent.Text
        End If
        ' The record keeps the number already shown, and only afterwards is the counter advanced
        ' for the next contact, e.g. SerialNumber 41 becomes 42 and both boxes show 042. The
        ' {0:000} format pads to three digits, but 1000 stays 1000.
        mySettings.SerialNumber += 1
        txtExSent.Text = String.Format("{0:000}", mySettings.SerialNumber)
        Form1.txtExSent.Text = String.Format("{0:000}", mySettings.SerialNumber)
        ' AddRecord returns before the eQSL thread starts, so that thread's query for the highest
        ' pkey runs after this record is added.
        myData.AddRecord(r, mySettings.Logname, mySettings.DataBaseName)

        If mySettings.EQSLAutoUpload Then
            ' The upload runs on its own thread so the network wait does not hold up the form.
            Dim eqsl As New Thread(AddressOf RealTimeEQSL)
            eqsl.Start()
        End If
        ' btnClear_Click uses neither argument, so Me and Nothing serve.
        If mySettings.AutoClearLogFields Then btnClear_Click(Me, Nothing)
        edcall.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the call on its own thread; ThreadComplete brings the result.
    ''' </summary>
    Private Sub DoLookup()
        ' Set before each start so a changed LookUpType applies to the next lookup.
        oLookup.LookupType = mySettings.LookUpType
        oLookup.StartLookup(edcall.Text)
    End Sub

    Public Sub LookupEventHandler(ByVal res As tfccrec) Handles oLookup.ThreadComplete
        ' ThreadComplete is raised on the lookup thread, so the call is re-posted to the form's
        ' thread with the same result before any control is touched.
        If InvokeRequired Then
            BeginInvoke(New Action(Of tfccrec)(AddressOf LookupEventHandler), res)
            Exit Sub
        End If
        Dim grid, Dist, az, pcall As String
        Dim countryPrefix As String
        Dim ctry As String

        edname.Text = res.firstname
        ' State is set before county because selecting a state reloads cboCounty from its file
        ' through cboState_SelectedIndexChanged. In the other order the county would be wiped.
        cboState.SelectedItem = res.state
        cboCounty.SelectedItem = res.county
        If cboBand.SelectedIndex = 8 Then
            edtenten.Text = res.tenten
            edbvp.Text = res.vp
        End If
        edgrid.Text = res.grid
        ed070.Text = res.P070
        edepc.Text = res.EPC
        edcomments.Text = res.comments

        ' An empty grid leaves lblGeo with its earlier text.
        If res.grid <> "" Then
            Dist = CInt(MaidenheadLocator.Distance(mySettings.grid, res.grid)).ToString
            az = CInt(MaidenheadLocator.Azimuth(mySettings.grid, res.grid)).ToString
            lblGeo.Text = Dist + " KM @ " + az + " Degrees"
            ' Keeps the label's right edge at x 317 whatever its width, e.g. width 120 puts Left
            ' at 197.
            lblGeo.Left = 317 - lblGeo.Width
        End If

        pcall = edcall.Text
        Dim ln As Integer = pcall.Length
        pcall = pcall.Substring(0, ln)
        ' Tries ever shorter prefixes of the callsign, e.g. K1ABC, K1AB, K1A, K1, K. The longest
        ' prefix with a country wins, so KH6 gives Hawaii before K gives the United States. It ends
        ' once ln reaches 0.
        While ln > 0
            If pfx.Contains(pcall) Then
                countryPrefix = pfx.Item(pcall)
                ctry = LocateCountry(countryPrefix)
                ' LocateCountry returns NOTHING for an unmapped prefix, and the loop then keeps
                ' shortening the call.
                If ctry <> "NOTHING" Then
                    If ctry = "United States" Then
                        rbUS.Checked = True
                        rbUS_Click(Me, Nothing)
                        cboCountry.SelectedItem = ctry
                    Else
                        rbdx.Checked = True
                        ' For a DX country, rbdx_Click clears the state and county just filled
                        ' from the lookup.
                        rbdx_Click(Me, Nothing)
                        cboCountry.SelectedItem = ctry
                    End If
                    Exit While
                End If
            End If
            ln -= 1
            ' When ln reaches 0, pcall becomes empty and the loop ends without a country.
            pcall = pcall.Substring(0, ln)
        End While
    End Sub

    Private Sub edgrid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edgrid.Leave
        Dim az As String
        Dim Dist As String

        If edgrid.Text = "" Then Exit Sub
        ' Gives the same figures as LookupEventHandler, but for a typed grid. CInt rounds to the
        ' nearest whole number with halves to even, e.g. 1234.6 gives 1235.
        Dist = CInt(MaidenheadLocator.Distance(mySettings.grid, edgrid.Text)).ToString
        az = CInt(MaidenheadLocator.Azimuth(mySettings.grid, edgrid.Text)).ToString
        lblGeo.Text = Dist + " KM @ " + az + " Degrees"
        lblGeo.Left = 317 - lblGeo.Width

    End Sub

    Public Sub RealTimeEQSL()
        Dim adiflist As New ArrayList
        Dim str As String = "", adifText As String
        Dim wc As WebClient
        Dim rs As Stream
        Dim reader As StreamReader
        Dim reply As String
        Dim dt As DataTable
        Dim lastrow As DataRow
        Dim sql As String
        Dim url As String

        Dim adiflogentry As New ArrayList

        ' Each ADIF field is written as <NAME:length>value, where length is the value's character
        ' count, e.g. a five-letter user gives <EQSL_USER:5> followed by the user.
        adiflist.Add("<ADIF_VER:4>2.00")
        adiflist.Add("<EQSL_USER:" + mySettings.EQSLuser.Length.ToString + ">" + mySettings.EQSLuser)
        adiflist.Add("<EQSL_PSWD:" + mySettings.EQSLPass.Length.ToString + ">" + mySettings.EQSLPass)
        If mySettings.EQSLQTHName <> "" Then
            adiflist.Add("<APP_EQSL_QTH_NICKNAME:" + mySettings.EQSLQTHName.Length.ToString + ">" + mySettings.EQSLQTHName)
        End If
        adiflist.Add("<EOH>") 'end of header marker. 

        'log entry starts here
        sql = "SELECT * from " + mySettings.Logname + " order by pkey desc limit 1"
        ' The query takes only the row with the highest pkey, so the loop adds at most one record,
        ' and an empty log sends the header alone.
        dt = myData.GetDataTable(sql, mySettings.DataBaseName, mySettings.Logname)

        For Each lastrow In dt.Rows
            adiflist.Add(DoRowToADIF(lastrow))
        Next

        adifText = ""
        ' str is reused here as the loop variable and later for the error message.
        For Each str In adiflist
            adifText += str
        Next

        url = FlushADIFSymbols(adifText)

        wc = New WebClient
        wc.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
        ' The whole ADIF string, after FlushADIFSymbols, is used as the request address. An
        ' exception left on this thread would end the program, so no service is shown as well.
        Try
            rs = wc.OpenRead(url)
        Catch ex As WebException
            MessageBox.Show("An error has occured sending data to the EQSL server" + vbCrLf + ex.Message, "EQSL Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        reader = New StreamReader(rs)
        reply = reader.ReadToEnd
        ' Closing the reply frees its connection; only two to one host are open at a time.
        reader.Close()
        ' Any reply without the text 1 records added counts as a failure and is shown in full.
        If Not reply.Contains("1 records added") Then
            str = "An error has occured sending data to the EQSL server" + vbCrLf
            str = str + "The server returned the follow message" + vbCrLf
            str = str + reply
            MessageBox.Show(str, "EQSL Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub rbUS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUS.CheckedChanged

    End Sub

    Public Sub ChangeColors()
        ' FormBackground holds a packed ARGB integer, which FromArgb unpacks into the colour.
        BackColor = Color.FromArgb(mySettings.FormBackground)
    End Sub


End Class
