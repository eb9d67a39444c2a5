Imports PSKExpress

''' <summary>
''' Drives the log panel, the File menu's database and log items and the Windows menu's log
''' windows; helpers shared with ImportExportTests.
''' </summary>
Public Module LogHelpers
    ''' <summary>
    ''' Binds the C library's readlink, which copies a symbolic link's target into buf without a
    ''' terminating zero and returns the byte count, or -1 on failure.
    ''' </summary>
    <Runtime.InteropServices.DllImport("libc")>
    Private Function readlink(ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' The files this process holds open.
    ''' </summary>
    Public Function OpenFiles() As String()
        ' Each entry under /proc/self/fd is a link from one of this process's descriptors to what
        ' it has open, so reading every link lists the open paths. A path longer than the
        ' 4096-byte buffer comes back cut short.
        Return Directory.GetFiles("/proc/self/fd").Select(Function(fd)
                                                              Dim buf(4095) As Byte
                                                              ' Math.Max turns a failed readlink (-1) into an
                                                              ' empty string instead of a negative count, which
                                                              ' GetString would reject.
                                                              Return Text.Encoding.UTF8.GetString(buf, 0, Math.Max(0, readlink(fd, buf, New IntPtr(buf.Length)).ToInt32))
                                                          End Function).ToArray
    End Function

    ''' <summary>
    ''' A new file name in a folder of its own, which a file dialog lists quickly.
    ''' </summary>
    Public Function TempFile(ByVal ext As String) As String
        ' The folder named by a new GUID is created empty; the returned file inside it is not
        ' created.
        Return Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName, "log" & ext)
    End Function

    ''' <summary>
    ''' Answers the next modal windows in turn: an Action(Of Form) is run on the window; text goes
    ''' into a file dialog's name box, or names the message box button to press.
    ''' </summary>
    Public Function Answers(ByVal ParamArray list As Object()) As Answering
        ' The queue is shared by every window the handler sees, so answers are used up strictly in
        ' the order the windows appear.
        Dim q As New Queue(Of Object)(list)
        Return AnswerDialogs(Sub(d)
                                 ' A window with no answer left has its title recorded in
                                 ' Unexpected and is closed, so the program cannot block on it.
                                 If q.Count = 0 Then
                                     Unexpected.Add(d.Text)
                                     d.Close()
                                     Return
                                 End If
                                 Dim a As Object = q.Dequeue
                                 Try
                                     If TypeOf a Is Action(Of Form) Then
                                         CType(a, Action(Of Form))(d)
                                         Return
                                     End If
                                     ' A file dialog is recognised by a ComboBox of exactly that
                                     ' type whose style is DropDown, which is its editable name
                                     ' box. When there is none, the window is treated as a message
                                     ' box.
                                     Dim name As Control = d.Controls.Cast(Of Control).FirstOrDefault(Function(c) c.GetType Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
                                     If name IsNot Nothing Then name.Text = CStr(a)
                                     ' A file dialog fills its list of the folder first; a click before that can hang.
                                     If name IsNot Nothing Then WaitFor(Function() False, 0.3)
                                     ' In a file dialog the Save or Open button is pressed.
                                     ' Otherwise the button whose caption, with its "&" mnemonic
                                     ' marker removed, equals the answer is pressed, so "No"
                                     ' matches "&No". If no button matches, First throws, and the
                                     ' Catch records the window and closes it.
                                     d.Controls.OfType(Of Button).First(Function(b) If(name Is Nothing, b.Text.Replace("&", "") = CStr(a), b.Text = "Save" Or b.Text = "Open")).PerformClick()
                                 Catch ex As Exception
                                     Unexpected.Add(d.Text & ": " & ex.Message)
                                     d.Close()
                                 End Try
                             End Sub)
    End Function

    ''' <summary>
    ''' Wraps a typed action so Answers can queue it as an Action(Of Form). If the window is of
    ''' another type, the cast throws, and Answers records and closes that window.
    ''' </summary>
    Public Function Act(Of T As Form)(ByVal a As Action(Of T)) As Action(Of Form)
        Return Sub(d) a(CType(d, T))
    End Function

    ''' <summary>
    ''' The optional parameters default to empty strings, so boxes left over from an earlier contact
    ''' are cleared before the log button is pressed.
    ''' </summary>
    Public Sub LogContact(ByVal f As Form1, ByVal callsign As String, Optional ByVal name As String = "", Optional ByVal grid As String = "", Optional ByVal epc As String = "")
        f.edcall.Text = callsign
        f.edname.Text = name
        f.edgrid.Text = grid
        f.edepc.Text = epc
        f.btnlog.PerformClick()
    End Sub

    Public Function LogRows() As DataTable
        ' Ordering by date_time and then pkey keeps the rows in logging order even when two
        ' contacts share a timestamp.
        Return myData.GetDataTable("select * from [" & mySettings.Logname & "] order by date_time, pkey", mySettings.DataBaseName, mySettings.Logname)
    End Function

    ''' <summary>
    ''' Moves the focus out of the call box, as a user does after typing a call.
    ''' </summary>
    Public Sub LeaveCall(ByVal f As Form1, ByVal callsign As String)
        ' Setting the call box active, then its text, then moving the active control away makes
        ' the call box lose focus. This runs the same handling as a user leaving it.
        f.ActiveControl = f.edcall
        f.edcall.Text = callsign
        f.ActiveControl = f.edname
    End Sub
End Module

Public Class LogbookTests

    <Fact>
    Public Sub LoggingTwoContactsAddsTwoRowsAndAnEmptyCallNone()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim lt As logtable = Nothing
        Run(Sub()
                f.cboband.SelectedItem = "40M"
                f.edrsnt.Text = "579"
                f.edrstrcv.Text = "589"
                f.cbostate.SelectedItem = "CT"
                f.cbocounty.SelectedItem = "Hartford"
                f.edcomments.Text = "first"
                LogContact(f, "K1ABC", "Bob", "FN31pr", "123")
                ' The call box is emptied after a successful log, which shows the contact was
                ' taken.
                Assert.Equal("", f.edcall.Text)
                ' Choosing DX lets a country be picked. The second row then carries that country
                ' and an empty state.
                f.rbdx.PerformClick()
                f.cbocountry.SelectedItem = "Germany"
                LogContact(f, "DL1XYZ", "Hans")
                ' Logging with an empty call must add no row; the count of 2 below checks this.
                LogContact(f, "")
                ' Each statement closes its connection again.
                Assert.DoesNotContain(mySettings.DataBaseName, OpenFiles)
                f.LoogbookToolStripMenuItem.PerformClick()
                lt = Application.OpenForms.OfType(Of logtable).Single
            End Sub)
        Dim rows As DataTable = LogRows()
        Assert.Equal(2, rows.Rows.Count)
        Dim r As DataRow = rows.Rows(0)
        ' Mode and country were never set on the panel, so the first row takes them from the
        ' program's defaults.
        Assert.Equal({"K1ABC", "Bob", "579", "589", "40M", "PSK31", "United States", "CT", "Hartford", "FN31pr", "123", "first"},
                     {r("callsign"), r("name"), r("rstsnt"), r("rstrcv"), r("band"), r("mode"), r("country"), r("state"), r("county"), r("grid"), r("epc"), r("comments")})
        Assert.Equal({"DL1XYZ", "Hans", "Germany", ""}, {rows.Rows(1)("callsign"), rows.Rows(1)("name"), rows.Rows(1)("country"), rows.Rows(1)("state")})
        Assert.Equal(2, mySettings.Band)
        Run(Sub()
                ' The grid's placeholder row for new entries is left out of the count.
                Assert.Equal(2, lt.dgv.Rows.Cast(Of DataGridViewRow).Count(Function(x) Not x.IsNewRow))
                ' A name edited in the grid cell reaches the database only through the Update
                ' button; reading the rows again confirms the write.
                lt.dgv.Rows(0).Cells("Name").Value = "Robert"
                lt.btnUpdate.PerformClick()
            End Sub)
        Assert.Equal("Robert", LogRows.Rows(0)("name"))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub LogbookDeleteThenUpdateAddsNoEmptyRowAndExportStillWorks()
        SaveStation()
        Dim out As String = TempFile(".adi")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                LogContact(f, "K1ABC")
                LogContact(f, "W2XYZ")
                f.LoogbookToolStripMenuItem.PerformClick()
                Dim lt As logtable = Application.OpenForms.OfType(Of logtable).Single
                ' Focusing the grid, setting the current cell and selecting row 1 makes the Delete
                ' key act on the second contact.
                lt.dgv.Focus()
                lt.dgv.CurrentCell = lt.dgv.Rows(1).Cells("callsign")
                lt.dgv.Rows(1).Selected = True
                ' The Delete key, as the keyboard's WM_KEYDOWN message.
                Send(lt.dgv, &H100, Keys.Delete, 0)
                ' Update after the delete must write the deletion and add no empty row; only one
                ' row may remain.
                lt.btnUpdate.PerformClick()
                ' The export raises three windows in this order: a message box answered No, a file
                ' dialog given the output path, then a message box closed with OK.
                Dim t = Answers("No", out, "OK")
                lt.ToolStripButton1.PerformClick()
                t.Stop()
            End Sub)
        Assert.Equal({"K1ABC"}, LogRows.Rows.Cast(Of DataRow).Select(Function(r) r("callsign")))
        ' In ADIF each field gives its name and data length, so a five-character call is written
        ' as CALL:5.
        Assert.Contains("<CALL:5>K1ABC", File.ReadAllText(out))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub NewDatabaseStartsEmptyAndOpenDatabaseGoesBack()
        SaveStation()
        ' The first database's path is kept so the test can reopen it later.
        Dim first As String = mySettings.DataBaseName
        Dim second As String = TempFile(".db")
        Dim f As Form1 = StartProgram()
        Run(Sub()
                LogContact(f, "K1ABC")
                ' File, New first asks for the file name in a file dialog, then for the log name
                ' in an InputDialog.
                Dim t = Answers(second, Act(Of InputDialog)(Sub(d)
                                                                 d.TextBox1.Text = "Second"
                                                                 d.OK_Button.PerformClick()
                                                             End Sub))
                f.mnuFileNew.PerformClick()
                t.Stop()
                ' The title names both the database file and the log now in use.
                Assert.Equal("PSKExpress - Database: " & second & " - Log: Second", f.Text)
                Assert.Equal(0, LogRows.Rows.Count)
                ' This contact goes into the second database, so it must not appear once the first
                ' is reopened.
                LogContact(f, "W2XYZ")
                ' Opening the first database again shows its list of logs, which must hold only
                ' the one log before it is chosen.
                t = Answers(first, Act(Of frmTableList)(Sub(d)
                                                             Assert.Equal({"MainLog"}, d.ListBox1.Items.Cast(Of String))
                                                             d.ListBox1.SelectedItem = "MainLog"
                                                             d.OK_Button.PerformClick()
                                                         End Sub))
                f.mnuOpen.PerformClick()
                t.Stop()
                Assert.Equal("PSKExpress - Database: " & first & " - Log: MainLog", f.Text)
            End Sub)
        ' Only the contact logged before the switch remains, which shows the second contact went
        ' to the other database.
        Assert.Equal("K1ABC", LogRows.Rows.Cast(Of DataRow).Single()("callsign"))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ClearCurrentLogAsksThenEmptiesIt()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                LogContact(f, "K1ABC")
                ' The first clear is refused, so the row must still be there; the second is
                ' accepted and empties the log.
                Dim t = Answers("No", "Yes")
                f.ClearCurrentLogToolStripMenuItem.PerformClick()
                Assert.Equal(1, LogRows.Rows.Count)
                f.ClearCurrentLogToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Assert.Equal(0, LogRows.Rows.Count)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub PreviouslyWorkedListsTheCallsEarlierRows()
        SaveStation()
        Dim f As Form1 = StartProgram()
        ' Reads the call column of the previously-worked window, reached through its default
        ' instance, and skips the grid's new-row placeholder.
        Dim calls As Func(Of String()) = Function() PSKExpress.My.MyProject.Forms.pwork.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("callsign").Value.ToString).ToArray
        Run(Sub()
                LogContact(f, "K1ABC")
                LogContact(f, "W2XYZ")
                LogContact(f, "K1ABC/P")
                ' The call is set without leaving the box; the menu item alone builds the list. It
                ' holds both the plain call and the same call with a portable suffix.
                f.edcall.Text = "K1ABC"
                f.PreviouslyWorkedToolStripMenuItem.PerformClick()
                Assert.Equal({"K1ABC", "K1ABC/P"}, calls())
                ' With the window open, leaving the call box refreshes its list. The lowercase
                ' call still finds the row logged in capitals.
                LeaveCall(f, "w2xyz")
                Assert.Equal({"W2XYZ"}, calls())
                ' A call with no earlier row leaves the list empty.
                LeaveCall(f, "N0NE")
                Assert.Empty(calls())
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub AutofillFillsTheCallFromItsEarlierRow()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.cbostate.SelectedItem = "CT"
                f.cbocounty.SelectedItem = "New Haven"
                LogContact(f, "W1AW", "Hiram", "FN31pr", "77")
                ' Leaving the box with a lowercase portable form of a logged call fills the panel
                ' from that call's earlier row, with the entry shown in capitals.
                LeaveCall(f, "w1aw/p")
                Assert.Equal({"W1AW/P", "Hiram", "FN31pr", "77", "CT", "New Haven"}, {f.edcall.Text, f.edname.Text, f.edgrid.Text, f.edepc.Text, f.cbostate.Text, f.cbocounty.Text})
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub FloatingLogLogsItsPanel()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' The band is set on the main panel only; the floating log's row must take it from
                ' there.
                f.cboband.SelectedItem = "10M"
                f.FloatingLogToolStripMenuItem.PerformClick()
                Dim fl As FloatLog = PSKExpress.My.MyProject.Forms.FloatLog
                fl.cboState.SelectedItem = "CT"
                fl.edcall.Text = "K1ABC"
                fl.edname.Text = "Bob"
                ' Each report goes into the box that stands under its label.
                Dim under = Function(label As String) fl.GroupBox5.Controls.OfType(Of TextBox).OrderBy(Function(b) Math.Abs(b.Left - fl.GroupBox5.Controls.OfType(Of Label).Single(Function(l) l.Text = label).Left)).First
                under("RptSnt").Text = "579"
                under("RptRcv").Text = "559"
                fl.btnLog.PerformClick()
            End Sub)
        Dim r As DataRow = LogRows.Rows.Cast(Of DataRow).Single
        ' Mode and country come from defaults, as with the main panel.
        Assert.Equal({"K1ABC", "Bob", "579", "559", "10M", "PSK31", "United States", "CT"}, {r("callsign"), r("name"), r("rstsnt"), r("rstrcv"), r("band"), r("mode"), r("country"), r("state")})
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub PortableCallsGiveTheBaseCallAndTheCountry()
        ' Loads the program's data with no form started, before the call parsing and country
        ' lookups are used.
        Module1.ReadData()
        Assert.Equal("K1ABC", ParseCallsign("K1ABC/P"))
        ' A slash prefix is stripped the same as a slash suffix, and the result is given in
        ' capitals.
        Assert.Equal("K1ABC", ParseCallsign("ve3/k1abc"))
        Assert.Equal("United States", LocateCountry(GetPrefix("K1ABC/P")))
        ' With a slash prefix, the part before the slash decides the country.
        Assert.Equal("Canada", LocateCountry(GetPrefix("VE3/K1ABC")))
        Assert.Equal("Hawaii", LocateCountry(GetPrefix("KH6ABC")))
        ' A call whose prefix matches no country gives the literal "NOTHING".
        Assert.Equal("NOTHING", LocateCountry(GetPrefix("QQ9ZZ")))
    End Sub
    <Fact>
    Public Sub LogPanelFontsAndColoursApplyAndLast()
        SaveStation()
        ' The settings are read, changed and written by a separate object before the program
        ' starts, so the program picks them up as it loads.
        Dim s As New clsSettings
        s.ReadData()
        s.LogLabelFont = SerializeFontObject(New Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold))
        s.LogTextBoxFontColor = Color.Red.ToArgb
        s.WriteData()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' The label font reaches the panel labels and the text colour reaches the panel's
                ' text boxes.
                Assert.Equal(12, f.lblCallSign.Font.Size)
                Assert.True(f.lblGrid.Font.Bold)
                Assert.Equal(Color.Red.ToArgb, f.edcall.ForeColor.ToArgb)
            End Sub)
        CloseProgram(f)
    End Sub

End Class
