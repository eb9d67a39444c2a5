Imports System.Net.Sockets
Imports PSKExpress

''' <summary>
''' The Awards menu on a log filled for each test; the Digital award application goes to an SMTP
''' server of Debian's python3-aiosmtpd started by the test, and to the default printer (cups-pdf).
''' </summary>
Public Class AwardsTests

    ''' <summary>
    ''' Each contact is "call,country,state,tenten,mode".
    ''' </summary>
    Private Sub AddContacts(ByVal contacts As IEnumerable(Of String))
        ' The counter spaces the contacts one hour apart from a fixed start, so every record gets
        ' a distinct time and the first comes one hour after the start.
        Dim i As Integer = 0
        For Each c As String In contacts
            Dim v As String() = c.Split(","c)
            i += 1
            ' Each contact must have all five comma-separated fields. An empty field becomes an
            ' empty string, as in "W2XYZ,United States,NY,,PSK31", which has no ten-ten number.
            ' Band is always 10M, and each record goes into the log and database named by
            ' mySettings.
            myData.AddRecord(New DataAccess.tLogRec With {.Callsign = v(0), .Country = v(1), .State = v(2), .tenten = v(3), .Mode = v(4),
                             .Band = "10M", .datetime = Format(New Date(2024, 1, 1).AddHours(i), "yyyy-MM-dd HH:mm:ss")}, mySettings.Logname, mySettings.DataBaseName)
        Next
    End Sub

    Private Function DigitalContacts(ByVal n As Integer) As IEnumerable(Of String)
        ' For example, n = 3 gives W1TT, W2TT and W3TT, all in CT, numbered 1001 to 1003, all
        ' PSK31.
        Return Enumerable.Range(1, n).Select(Function(i) "W" & i & "TT,United States,CT," & (1000 + i) & ",PSK31")
    End Function

    Private Function OpenAward(ByVal item As ToolStripMenuItem) As frmAwards
        item.PerformClick()
        ' The newest open frmAwards is taken as the one the click just showed.
        Return Application.OpenForms.OfType(Of frmAwards).Last
    End Function

    Private Function Column(ByVal aw As frmAwards, ByVal name As String) As String()
        ' The column's values are read in grid order; a cell with no value would throw here.
        Return aw.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(name).Value.ToString).ToArray
    End Function

    Private Function FreePort() As Integer
        ' Port 0 lets the system pick a free loopback port. The listener is stopped so the port is
        ' left unbound for the server or for a refused connection.
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    Private Function Listening(ByVal port As Integer) As Boolean
        Try
            ' The connection succeeds only while something accepts on the port; a refusal raises
            ' SocketException and gives False.
            Using c As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub DxccListsEachCountryOnceAndExportsIt()
        SaveStation()
        ' W2XYZ is logged twice and Germany is worked twice, yet the grid lists each of the three
        ' countries once, in alphabetical order. The CSV therefore has a header and three rows.
        AddContacts({"W2XYZ,United States,NY,,PSK31", "DL1XX,Germany,,,RTTY", "W2XYZ,United States,NY,,PSK31", "G4AAA,England,,,PSK31", "DL2AA,Germany,,,PSK63"})
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim aw As frmAwards = OpenAward(f.DXCCToolStripMenuItem)
                Assert.Equal({"England", "Germany", "United States"}, Column(aw, "country"))
                ' Germany's row names DL1XX, the earlier of its two contacts.
                Assert.Equal("DL1XX", aw.DataGridView1.Rows(1).Cells("callsign").Value)
                Assert.False(aw.mnuProcessDigital.Visible)
                aw.btnProcessToFile.PerformClick()
                Dim csv As String() = File.ReadAllLines(Path.Combine(MyDocumentsFolder, "ARRL DXCC.csv"))
                Assert.Equal(4, csv.Length)
                Assert.StartsWith("Country,Callsign", csv(0))
                aw.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub TenTenWasLeavesOutContactsWithoutANumber()
        SaveStation()
        ' Plain WAS lists CT, NY and OH, while the ten-ten grid drops W2XYZ (no number) and shows
        ' CT only once. CT keeps its earlier number, 100, not K1ABC's 400. DL1XX has no state, yet
        ' it still counts for ten-ten DXCC.
        AddContacts({"W1AW,United States,CT,100,PSK31", "W2XYZ,United States,NY,,PSK31", "N8XYZ,United States,OH,300,CW", "K1ABC,United States,CT,400,RTTY", "DL1XX,Germany,,500,PSK31"})
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim aw As frmAwards = OpenAward(f.WASToolStripMenuItem)
                Assert.Equal({"CT", "NY", "OH"}, Column(aw, "state"))
                aw.Close()
                aw = OpenAward(f.WASToolStripMenuItem1)
                Assert.Equal({"CT", "OH"}, Column(aw, "state"))
                Assert.Equal({"100", "300"}, Column(aw, "tenten"))
                aw.Close()
                aw = OpenAward(f.DXCCToolStripMenuItem1)
                Assert.Equal({"Germany", "United States"}, Column(aw, "country"))
                aw.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub WorkedTakesTheDigitalTenTenContactsAndEnablesTheBarsTheyReach()
        SaveStation()
        ' The CW contact and the numberless PSK31 contact are both left out, which gives 25 rows.
        ' That reaches the 25 bar but not the 50.
        AddContacts(DigitalContacts(25).Concat({"N8XYZ,United States,OH,300,CW", "W2XYZ,United States,NY,,PSK31"}))
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim aw As frmAwards = OpenAward(f.WorkedToolStripMenuItem)
                Assert.True(aw.mnuProcessDigital.Visible)
                Assert.Equal(25, aw.DataGridView1.RowCount)
                Assert.True(aw.mnu25bar.Enabled)
                Assert.False(aw.mnu50bar.Enabled)
                aw.Close()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub Basic25SavesTheApplicationAndMailsIt()
        SaveStation()
        mySettings.Email = "k1abc@example.com"
        mySettings.DigitalAwardDirector = "director@example.com"
        mySettings.SMTPServer = "127.0.0.1"
        Dim port As Integer = FreePort()
        mySettings.SMTPPort = port
        ' The settings are written before the program starts so that it reads the test's mail
        ' server and addresses.
        mySettings.WriteData()
        AddContacts(DigitalContacts(26))
        Dim maildir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        ' The Mailbox handler stores each received message as a file under maildir's "new" folder,
        ' which the assertions below read.
        Dim smtp As Process = Process.Start("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & port & " -c aiosmtpd.handlers.Mailbox " & maildir)
        Dim f As Form1 = StartProgram()
        Dim said As New List(Of String)
        Try
            Run(Sub()
                    Assert.True(WaitFor(Function() Listening(port), 15))
                    Dim aw As frmAwards = OpenAward(f.WorkedToolStripMenuItem)
                    Assert.False(aw.mnu50bar.Enabled)
                    Dim answer As DialogResult = DialogResult.Cancel
                    ' The handler sees the current value of answer, so the first 25-bar click is
                    ' cancelled and the second gets Yes. Every other dialog is simply confirmed.
                    Dim t = AnswerDialogs(Sub(d)
                                              said.Add(d.Text)
                                              d.DialogResult = If(d.Text = "Process Application", answer, DialogResult.OK)
                                          End Sub)
                    aw.mnu25bar.PerformClick()
                    Dim app As String = Path.Combine(MyDocumentsFolder, "K1ABCDigitalAwardApplication.txt")
                    Dim lines As String() = File.ReadAllLines(app)
                    ' Each of the first 25 contacts appears on exactly one numbered line; the 26th
                    ' is past the bar and is left out.
                    For i As Integer = 1 To 25
                        Assert.Single(lines, Function(l) l.StartsWith(i & " ") AndAlso l.Contains("W" & i & "TT"))
                    Next
                    Assert.DoesNotContain(lines, Function(l) l.Contains("W26TT"))
                    ' Cancel still saves the application file but mails nothing.
                    Assert.Empty(Directory.GetFiles(Path.Combine(maildir, "new")))
                    answer = DialogResult.Yes
                    aw.mnu25bar.PerformClick()
                    t.Stop()
                    Assert.Equal({"Process Application", "Process Application", "Email Success"}, said)
                    Dim mail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(maildir, "new")).Single)
                    Assert.Contains("To: director@example.com", mail)
                    Assert.Contains("K1ABCDigitalAwardApplication.txt", mail)
                    ' The attachment is base64 text wrapped over many lines, so line breaks are
                    ' removed before comparing.
                    Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(app)), mail.Replace(vbCrLf, "").Replace(vbLf, ""))
                    aw.Close()
                End Sub)
        Finally
            ' The server is killed even when an assertion fails.
            smtp.Kill()
        End Try
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub NoPrintsTheApplicationOnTheDefaultPrinter()
        SaveStation()
        AddContacts(DigitalContacts(200))
        ' cups-pdf writes into the PDF folder of the user's home as the system knows it.
        Dim home As String = File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).First(Function(p) p(0) = Environment.UserName)(5)
        ' Only PDFs written after this moment, with one second of slack, count as the one this
        ' test prints.
        Dim before As Date = Date.Now
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim aw As frmAwards = OpenAward(f.WorkedToolStripMenuItem)
                ' The entries from 200 up ask first too, and Cancel sends nothing.
                Dim said As New List(Of String)
                Dim t = AnswerDialogs(Sub(d)
                                          said.Add(d.Text)
                                          d.DialogResult = DialogResult.Cancel
                                      End Sub)
                ' Cancelling the first question must end the 200-bar run; no other dialog follows.
                aw.mnu200bar.PerformClick()
                Assert.Equal({"Process Application"}, said)
                ' Answering No to the 25 bar sends the application to the printer instead of mail.
                t = AnswerDialogs(Sub(d) d.DialogResult = DialogResult.No)
                aw.mnu25bar.PerformClick()
                t.Stop()
                aw.Close()
            End Sub)
        CloseProgram(f)
        Dim pdf As Func(Of FileInfo) = Function() New DirectoryInfo(Path.Combine(home, "PDF")).GetFiles("*.pdf").FirstOrDefault(Function(p) p.LastWriteTime >= before.AddSeconds(-1))
        ' The printer writes asynchronously, so the test waits up to 30 for the file to appear.
        Run(Sub() Assert.True(WaitFor(Function() Directory.Exists(Path.Combine(home, "PDF")) AndAlso pdf() IsNot Nothing, 30)))
        Assert.True(pdf().Length > 0)
    End Sub

    <Fact>
    Public Sub SendMailToARefusingServerReturnsFalseAndSaysWhy()
        mySettings.SMTPServer = "127.0.0.1"
        ' Nothing listens on a freshly freed port, so the connection is refused.
        mySettings.SMTPPort = FreePort()
        LastErrorMsg = ""
        Dim file As String = Path.GetTempFileName
        Assert.False(SendMail("k1abc@example.com", "director@example.com", "Digital Award Submission", "text", file))
        Assert.NotEqual("", LastErrorMsg)
    End Sub
End Class
