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

End Class
