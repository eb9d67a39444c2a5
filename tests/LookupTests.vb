Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports PSKExpress

''' <summary>
''' Callsign lookup against the fccuser database on the local MariaDB (LookUpType 1).
''' </summary>
Public Class LookupTests

    Private Function StartWithLookup() As Form1
        ' The lookup type is written to the settings before the program starts, so the program
        ' reads it on startup.
        SaveStation()
        mySettings.LookUpType = 1
        mySettings.WriteData()
        Return StartProgram()
    End Function

    Private Function Query(ByVal sql As String) As List(Of String)
        Dim rows As New List(Of String)
        ' Each query opens its own connection to the local fccuser database and closes it when the
        ' Using block ends.
        Using cn As New MySqlConnection("Server=127.0.0.1;Uid=fccuser;Database=fccuser;")
            cn.Open()
            Using rd = New MySqlCommand(sql, cn).ExecuteReader
                While rd.Read
                    ' Only the first two columns are read and joined with a comma, so every query
                    ' passed here must select at least two columns.
                    rows.Add(rd(0).ToString & "," & rd(1).ToString)
                End While
            End Using
        End Using
        Return rows
    End Function

    <Fact>
    Public Sub LookupCallGivesTheRecordAndNothingForAnUnknownCall()
        mySettings.LookUpType = 1
        ' Both the setting and the shared lookup object are set, so the call goes through the
        ' database lookup.
        mylookup.LookupType = 1
        Dim r As tfccrec = mylookup.LookupCall("K1ABC")
        Assert.Equal({"K1ABC", "John", "Hartford", "CT", "FN31ps", "41.7637", "1234", "701", "45678", "12"},
                     {r.callsign, r.firstname, r.county, r.state, r.grid, r.latitude, r.EPC, r.P070, r.tenten, r.vp})
        r = mylookup.LookupCall("N0CALL")
        ' An unknown call gives a record with empty fields, not Nothing.
        Assert.Equal({"", "", "", ""}, {r.callsign, r.firstname, r.grid, r.EPC})
        ' Lookup types 0 and 3 are both checked to answer with the "!ERROR" call.
        For Each t As Integer In {0, 3}
            mySettings.LookUpType = t
            mylookup.LookupType = t
            Assert.Equal("!ERROR", mylookup.LookupCall("K1ABC").callsign)
        Next
    End Sub

    <Fact>
    Public Sub LeavingANewCallFillsThePanelAndTheLookupWindow()
        Dim f As Form1 = StartWithLookup()
        Run(Sub()
                ' Focusing the call box, typing and moving focus to the name box runs the lookup.
                ' WaitFor allows for the panel being filled after the focus moves.
                f.edcall.Focus()
                f.edcall.Text = "w2xyz"
                f.edname.Focus()
                Assert.True(WaitFor(Function() f.edname.Text = "Mary"))
                Assert.Equal({"FN32cp", "NY", "2345", "United States"}, {f.edgrid.Text, f.cbostate.Text, f.edepc.Text, f.cbocountry.Text})
                ' The geo label must read as a whole number of kilometres followed by a whole
                ' number of degrees.
                Assert.Matches("^\d+ KM @ \d+ Degrees$", f.lblGeo.Text)

                f.LookupToolStripMenuItem.PerformClick()
                ' Field reads the form's private MyLookupForm so the test holds the same window
                ' the menu opened.
                Dim look As frmlook = Field(f, "MyLookupForm")
                Assert.Contains("W2XYZ  Example, Mary A", look.TextBox1.Text)
                ' On 10M the 10-10 number and VP come too; the open window follows the lookup.
                f.cboband.SelectedItem = "10M"
                f.edcall.Focus()
                f.edcall.Text = "K1ABC"
                f.edname.Focus()
                Assert.True(WaitFor(Function() f.edname.Text = "John"))
                Assert.Equal({"45678", "12", "701"}, {f.edtenten.Text, f.edvp.Text, f.ed070.Text})
                Assert.Contains("Sample, John Q", look.TextBox1.Text)
                ' Once the window is closed, the menu must create a new one, and it still shows
                ' the last lookup.
                look.Close()
                f.LookupToolStripMenuItem.PerformClick()
                Assert.NotSame(look, Field(f, "MyLookupForm"))
                Assert.Contains("Sample, John Q", CType(Field(f, "MyLookupForm"), frmlook).TextBox1.Text)
                CType(Field(f, "MyLookupForm"), frmlook).Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub FloatingLogLookupFillsItsPanelOnTheWindowsThread()
        Dim f As Form1 = StartWithLookup()
        Run(Sub()
                f.FloatingLogToolStripMenuItem.PerformClick()
                Dim fl As FloatLog = PSKExpress.My.MyProject.Forms.FloatLog
                Dim filledOn As Threading.Thread = Nothing
                ' Records which thread changes the name box, so the test can check the lookup
                ' fills the panel on the test's own window thread.
                AddHandler fl.edname.TextChanged, Sub() filledOn = Threading.Thread.CurrentThread
                fl.edcall.Focus()
                fl.edcall.Text = "w2xyz"
                fl.edname.Focus()
                Assert.True(WaitFor(Function() fl.edname.Text = "Mary"))
                Assert.Same(Threading.Thread.CurrentThread, filledOn)
                Assert.Equal({"FN32cp", "NY", "2345", "United States"}, {fl.edgrid.Text, fl.cboState.Text, fl.edepc.Text, fl.cboCountry.Text})
                ' The longest prefix gives the country.
                fl.edcall.Focus()
                fl.edcall.Text = "KH6ZZZ"
                fl.edname.Focus()
                Assert.True(WaitFor(Function() fl.cboCountry.Text = "Hawaii"))
                fl.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub QuickLookupShowsARecordAndSaysWhenThereIsNone()
        Dim f As Form1 = StartWithLookup()
        Run(Sub()
                f.QuickLookupToolStripMenuItem.PerformClick()
                Dim q As QuickLook = PSKExpress.My.MyProject.Forms.QuickLook
                q.TextBox1.Text = "AA5PO"
                q.Button1.PerformClick()
                Assert.True(q.Panel1.Visible)
                Assert.Equal({"AA5PO", "PO Box 1234", "Austin TX 78701"}, {q.lblFirstName.Text, q.lblAddress.Text, q.lblQTH.Text})
                q.TextBox1.Text = "N0CALL"
                ' Calls the protected OnKeyUp with Enter, as a key press would. This runs the
                ' lookup without the button and reports the missing call in the name label.
                GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(q.TextBox1, {New KeyEventArgs(Keys.Enter)})
                Assert.Equal("N0CALL not found", q.lblFirstName.Text)
                q.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub PushToServersFillsTheListsAndAWrongPasswordSaysSo()
        Dim f As Form1 = StartWithLookup()
        Dim said As New List(Of String)
        Dim seen As New List(Of Form)
        Dim password As String = "wrong"
        Try
            Run(Sub()
                    ' Password prompts are answered with the current value of the password
                    ' variable. Every other window has its title and private message text recorded
                    ' and is closed by setting its result.
                    Dim t = AnswerDialogs(Sub(d)
                                              If TypeOf d Is InputDialog Then
                                                  CType(d, InputDialog).TextBox1.Text = password
                                                  CType(d, InputDialog).OK_Button.PerformClick()
                                              Else
                                                  said.Add(d.Text & ": " & CStr(Field(d, "msgbox_text")))
                                                  d.DialogResult = DialogResult.OK
                                              End If
                                          End Sub, seen)
                    f.PushToServersToolStripMenuItem.PerformClick()
                    ' A wrong password must give exactly one message and start no update.
                    Assert.Equal("ERROR!: Incorrect Password", said.Single)
                    password = "YOUR_MAINTENANCE_PASSWORD"
                    f.PushToServersToolStripMenuItem.PerformClick()
                    ' The push runs for a while; this waits up to 30 for the second message and
                    ' for every window seen to be hidden.
                    Assert.True(WaitFor(Function() said.Count = 2 AndAlso seen.All(Function(d) Not d.Visible), 30))
                    t.Stop()
                End Sub)
            Assert.StartsWith(": Update is complete", said(1))
            ' The push closed the shared connection; the next lookup opens it again.
            Assert.Equal("John", (New LookupClass With {.LookupType = 1}).LookupCall("K1ABC").firstname)
            ' After the push, the three lookup tables hold the rows listed, sorted by call.
            Assert.Equal({"G4AAA,3456", "K1ABC,1234", "W2XYZ,2345"}, Query("select callsign, epc from epc order by callsign"))
            Assert.Equal({"DL1XX,702", "K1ABC,701"}, Query("select callsign, p070 from p070 order by callsign"))
            Assert.Equal({"K1ABC,12", "N5TT,7"}, Query("select `call`, vp from tenten order by `call`"))
        Finally
            ' The Finally block reloads the database from fccuser.sql even when an assertion
            ' fails, so the push's changes do not reach other tests.
            Using cn As New MySqlConnection("Server=127.0.0.1;Uid=fccuser;Database=fccuser;")
                cn.Open()
                Call New MySqlScript(cn, File.ReadAllText(CommonFolder & "fccuser.sql")).Execute()
            End Using
        End Try
        CloseProgram(f)
    End Sub
End Class
