Imports PSKExpress

''' <summary>
''' File > Import and Export, Awards > EPC/070 and the Logbook window's exports.
''' </summary>
Public Class ImportExportTests

    ''' <summary>
    ''' There are four records after the header. The second has no CALL and is skipped, so imports
    ''' of this text count 3. Tag names mix upper and lower case, TIME_ON comes with 4 or 6 digits,
    ''' and the third record's 8-character comment contains angle brackets inside its value.
    ''' </summary>
    Private Const Adif As String = "Made by hand <adif_ver:5>3.1.4" & vbCrLf & "<EOH>" & vbCrLf &
        "<CALL:5>K1ABC<qso_date:8>20240101<Time_On:4>0000<BAND:3>20M<MODE:5>PSK31<NAME:3>Bob<QSL_RCVD:1>Y<QSLRDATE:8>20240110<STATE:2>CT<EOR>" & vbCrLf &
        "<QSO_DATE:8>20240102<TIME_ON:6>120000<NAME:4>Nobody<EOR>" & vbCrLf &
        "<CALL:6>DL1XYZ<QSO_DATE:8>20240102<TIME_ON:6>123456<BAND:3>40M<COMMENT:8>a <b> c!<GRIDSQUARE:4>JO62<eor>" & vbCrLf &
        "<CALL:6>VE3AAA<QSO_DATE:8>20240103<TIME_ON:6>000000<EOR>" & vbCrLf

    ''' <summary>
    ''' The log without its keys, one line a row.
    ''' </summary>
    Private Function LogText() As String()
        ' Take keeps the columns left of pkey, so a row whose pkey sits at ordinal 20 contributes
        ' columns 0 to 19 joined with |. The key and any columns after it are left out, so rows
        ' compare across a re-import.
        Return LogRows.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Take(r.Table.Columns("pkey").Ordinal))).ToArray
    End Function

    ''' <summary>
    ''' The import reports through one message form, which is recorded and closed. The test expects
    ''' exactly one text, for example 3 records imported from the file's path.
    ''' </summary>
    Private Sub Import(ByVal f As Form1, ByVal item As ToolStripMenuItem, ByVal file As String, ByVal count As Integer)
        Dim seen As New List(Of String)
        Dim t = Answers(file, Act(Of Form)(Sub(d)
                                               seen.Add(CStr(Field(d, "msgbox_text")))
                                               d.Close()
                                           End Sub))
        item.PerformClick()
        t.Stop()
        Assert.Equal({count & " records imported from " & file}, seen)
    End Sub

    <Fact>
    Public Sub AdifImportAddsEachRecordWithACall()
        SaveStation()
        Dim file As String = TempFile(".adi")
        IO.File.WriteAllText(file, Adif)
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Import(f, f.mnuADIFImport, file, 3)
                f.edcall.Text = "K1ABC"
                ' With the call and band of the first record entered, the QSL status dialog shows
                ' its QSL_RCVD Y as checked and its QSLRDATE reformatted as yyyy-MM-dd.
                f.cboband.SelectedItem = "20M"
                f.QSLStatusToolStripMenuItem.PerformClick()
                Assert.True(PSKExpress.My.MyProject.Forms.frmQSLStatus.cbQSLRcvd.Checked)
                Assert.Equal("2024-01-10", PSKExpress.My.MyProject.Forms.frmQSLStatus.edQSLRcvdDate.Text)
                Assert.False(PSKExpress.My.MyProject.Forms.frmQSLStatus.cbQSLSnt.Checked)
            End Sub)
        Dim rows As DataTable = LogRows()
        Assert.Equal({"K1ABC", "DL1XYZ", "VE3AAA"}, rows.Rows.Cast(Of DataRow).Select(Function(r) r("callsign").ToString))
        Dim r0 As DataRow = rows.Rows(0)
        ' A 4-digit Time_On gets :00 seconds, and QSL_RCVD Y is stored as 1. QSLSent, which is
        ' absent from the record, is 0.
        Assert.Equal({"2024-01-01 00:00:00", "20M", "PSK31", "Bob", "CT", "1", "2024-01-10", "0"},
                     {r0("date_time"), r0("band"), r0("mode"), r0("name"), r0("state"), r0("QSLRcvd").ToString, r0("QSLRcvdDate"), r0("QSLSent").ToString})
        ' A 6-digit TIME_ON splits into hours, minutes and seconds, and the comment keeps its
        ' angle brackets.
        Assert.Equal({"2024-01-02 12:34:56", "a <b> c!", "JO62"}, {rows.Rows(1)("date_time"), rows.Rows(1)("comments"), rows.Rows(1)("grid")})
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ExportedAdifImportsBackToTheSameRows()
        SaveStation()
        Dim file As String = TempFile(".adi")
        IO.File.WriteAllText(file, Adif)
        Dim out As String = TempFile(".adi")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' A comment with an apostrophe, a comma and double quotes tests the export's
                ' quoting. This contact plus the 3 imported ones make the 4 records read back.
                f.edcomments.Text = "it's, ""quoted"""
                f.edrsnt.Text = "579"
                LogContact(f, "W1AW/P", "Hiram", "FN31pr", "77")
                Import(f, f.mnuADIFImport, file, 3)
            End Sub)
        Dim before As String() = LogText()
        Run(Sub()
                ' Answers are taken in the order the dialogs come: the export options' Button1,
                ' the output file name, then OK and Yes for the messages that follow.
                Dim t = Answers(Act(Of ExportType)(Sub(d) d.Button1.PerformClick()), out, "OK", "Yes")
                f.ExportToolStripMenuItem.PerformClick()
                f.ClearCurrentLogToolStripMenuItem.PerformClick()
                t.Stop()
                Assert.Empty(LogText)
                Import(f, f.mnuADIFImport, out, 4)
            End Sub)
        ' The rows are compared sorted, since the re-imported rows need not keep their order.
        Assert.Equal(before.OrderBy(Function(s) s), LogText.OrderBy(Function(s) s))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub LogbookCsvImportsBackAsAYgpskLog()
        SaveStation()
        Dim file As String = TempFile(".adi")
        IO.File.WriteAllText(file, Adif)
        Dim csv As String = TempFile(".csv")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.edcomments.Text = "line one, ""two"""
                LogContact(f, "W1AW", "Hiram")
                Import(f, f.mnuADIFImport, file, 3)
            End Sub)
        Dim before As String() = LogText()
        Run(Sub()
                f.LoogbookToolStripMenuItem.PerformClick()
                Dim lt As logtable = Application.OpenForms.OfType(Of logtable).Single
                ' Answering Yes to the Logbook export's first question writes CSV here. The ADIF
                ' export test answers No to the same question.
                Dim t = Answers("Yes", csv, "Yes")
                lt.ToolStripButton1.PerformClick()
                lt.Close()
                f.ClearCurrentLogToolStripMenuItem.PerformClick()
                t.Stop()
                Import(f, f.mnuYGPSKImport, csv, 4)
            End Sub)
        ' Unlike the ADIF round trip, the CSV round trip is compared in order.
        Assert.Equal(before, LogText)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ExportOfADateRangeLeavesOutTheRestAndMarksEqsl()
        SaveStation()
        Dim file As String = TempFile(".adi")
        ' The replacement moves the second and third records back before the chosen range. That
        ' leaves K1ABC as the only contact between the two picked days, and the fourth record
        ' falls after them.
        IO.File.WriteAllText(file, Adif.Replace("20240102", "20231231"))
        Dim out As String = TempFile(".adi")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Import(f, f.mnuADIFImport, file, 3)
                Dim t = Answers(Act(Of ExportType)(Sub(d)
                                                       d.rbQSO.Checked = True
                                                       d.DateTimePicker1.Value = #1/1/2024#
                                                       d.DateTimePicker2.Value = #1/2/2024#
                                                       ' cbUpdateEQSL marks each exported row as sent to
                                                       ' eQSL with the current UTC date, so only K1ABC gets
                                                       ' EQSLSent 1.
                                                       d.cbUpdateEQSL.Checked = True
                                                       d.Button1.PerformClick()
                                                   End Sub), out, "OK")
                f.ExportToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Dim text As String = IO.File.ReadAllText(out)
        Assert.Contains("<CALL:5>K1ABC", text)
        Assert.DoesNotContain("DL1XYZ", text)
        Assert.DoesNotContain("VE3AAA", text)
        Dim sent = LogRows.Rows.Cast(Of DataRow).Where(Function(r) r("EQSLSent").ToString = "1")
        Assert.Equal({"K1ABC|" & Format(Date.UtcNow, "yyyy-MM-dd")}, sent.Select(Function(r) r("callsign") & "|" & r("EQSLSentDate")))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub EpcExportListsOnlyRowsWithAnEpcNumber()
        SaveStation()
        Dim out As String = TempFile(".csv")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                LogContact(f, "K1ABC", epc:="123")
                LogContact(f, "W2XYZ")
                LogContact(f, "DL1XYZ", epc:="456")
                Dim t = Answers(Act(Of epc070ExportDialog)(Sub(d)
                                                               d.rbEPC.Checked = True
                                                               d.rbCSV.Checked = True
                                                               d.cbWholeLog.Checked = True
                                                               d.OK_Button.PerformClick()
                                                           End Sub), out)
                f.EPCToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Dim lines As String() = IO.File.ReadAllLines(out)
        Assert.Equal("date_time,callsign,band,mode,country,state,epc", lines(0).ToLower)
        ' Column 1 of each data line is the call and column 6 is the EPC number. The contact
        ' without a number is absent, and the pairs are sorted before comparing.
        Assert.Equal({"DL1XYZ,456", "K1ABC,123"}, lines.Skip(1).Select(Function(l) l.Split(","c)(1) & "," & l.Split(","c)(6)).OrderBy(Function(s) s))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub LogbookAdifExportWritesTheFilteredRows()
        SaveStation()
        Dim out As String = TempFile(".adi")
        Dim all As String = TempFile(".adi")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                LogContact(f, "K1ABC")
                LogContact(f, "W2XYZ")
                LogContact(f, "AK1ABCD")
                f.LoogbookToolStripMenuItem.PerformClick()
                Dim lt As logtable = Application.OpenForms.OfType(Of logtable).Single
                lt.btnFilter.PerformClick()
                ' The filter matches K1ABC anywhere in the call, so AK1ABCD is exported with it
                ' and W2XYZ is left out.
                lt.txtFilter.Text = "K1ABC"
                lt.cboFilter.SelectedItem = "Callsign"
                ' No picks ADIF rather than CSV for each of the two exports, and each No is
                ' followed by that export's file name and an OK.
                Dim t = Answers("No", out, "OK", "No", all, "OK")
                lt.ToolStripButton1.PerformClick()
                ' With the filter turned off again, every row is exported.
                lt.btnFilter.PerformClick()
                lt.ToolStripButton1.PerformClick()
                t.Stop()
            End Sub)
        Dim text As String = IO.File.ReadAllText(out)
        Assert.Contains("<CALL:5>K1ABC", text)
        Assert.Contains("<CALL:7>AK1ABCD", text)
        Assert.DoesNotContain("W2XYZ", text)
        Assert.Contains("<CALL:5>W2XYZ", IO.File.ReadAllText(all))
        CloseProgram(f)
    End Sub
End Class
