Imports System.Data.SQLite
Imports System.Reflection
Imports PSKExpress

''' <summary>
''' eQSL upload against the stand-in service of stubs/EqslService, started for each test with the
''' one account "K1ABC secret".
''' </summary>
Public Class EqslTests
    Implements IDisposable

    ''' <summary>
    ''' These hold the service process, the file it stores accepted uploads in, and the upload
    ''' address the program is pointed at.
    ''' </summary>
    Private ReadOnly service As Process
    Private ReadOnly store As String = Path.GetTempFileName
    Private ReadOnly url As String

    Public Sub New()
        Dim accounts As String = Path.GetTempFileName
        File.WriteAllText(accounts, "K1ABC secret" & vbLf)
        ' Binding to port 0 makes the system pick a free port. The listener is then stopped so the
        ' service can bind that port itself.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim exe As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(EqslTests).Assembly.Location), "../../../../stubs/EqslService/bin/Release/net48/EqslService.exe"))
        service = Process.Start(New ProcessStartInfo("mono", String.Join(" ", exe, accounts, store, port)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' This blocks until the service writes its first line of output, before any test sends to
        ' it.
        service.StandardOutput.ReadLine()
        url = "http://127.0.0.1:" & port & "/qslcard/ImportADIF.cfm"
    End Sub

    ''' <summary>
    ''' xUnit disposes the class after each test. Tests that already killed the service find
    ''' HasExited true and only wait.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not service.HasExited Then service.Kill()
        service.WaitForExit()
    End Sub

    ''' <summary>
    ''' Station data and eQSL settings are written to disk before the program is started.
    ''' </summary>
    Private Function StartStation(ByVal user As String, ByVal pass As String) As Form1
        SaveStation()
        mySettings.EQSLUrl = url
        mySettings.EQSLuser = user
        mySettings.EQSLPass = pass
        mySettings.WriteData()
        Return StartProgram()
    End Function

    Private Sub LogContact(ByVal f As Form1)
        f.edcall.Text = "W2XYZ"
        f.edname.Text = "Mary"
        ' The comment is 9 characters long, which gives the COMMENT:9 tag the service stores. It
        ' also holds characters that need escaping in a URL.
        f.edcomments.Text = "a <b> & c"
        f.btnlog.PerformClick()
    End Sub

    ''' <summary>
    ''' The current log in the Logbook window, as the program's table windows are filled.
    ''' </summary>
    Private Function OpenLogbook() As logtable
        ' The table is loaded through a data adapter. The SQLiteCommandBuilder attaches itself to
        ' that adapter and generates the update commands used when the window's changes are saved.
        Dim lt As New logtable
        lt.sql = "select * from " & mySettings.Logname
        lt.cn = New SQLiteConnection("Data Source=" & mySettings.DataBaseName)
        lt.cn.Open()
        lt.ds = New DataSet(mySettings.Logname)
        lt.da.SelectCommand = New SQLiteCommand(lt.sql, lt.cn)
        lt.da.Fill(lt.ds, mySettings.Logname)
        Dim builder As New SQLiteCommandBuilder(lt.da)
        lt.BindingSource1.DataSource = lt.ds.Tables(mySettings.Logname)
        lt.dgv.DataSource = lt.BindingSource1
        lt.Show()
        Return lt
    End Function

    Private Sub SendRow(ByVal lt As logtable, ByVal row As Integer)
        ' OnCellMouseDown is protected, so reflection raises it with a right-button event on
        ' column 0 of the given row, as a right click on that row would. Send to eQSL is clicked
        ' afterwards.
        GetType(DataGridView).GetMethod("OnCellMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lt.dgv,
            {New DataGridViewCellMouseEventArgs(0, row, 1, 1, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))})
        lt.SendToEQSLToolStripMenuItem.PerformClick()
    End Sub

    Private Function Stored() As String
        Return File.ReadAllText(store)
    End Function

    <Fact>
    Public Sub FlushADIFSymbolsEscapesTheAdifForTheAddress()
        mySettings.EQSLUrl = "http://127.0.0.1:8088/qslcard/ImportADIF.cfm"
        ' The value of EQSLUrl gets ?ADIFData= and the percent-encoded record: < becomes %3C, :
        ' becomes %3A, > becomes %3E, a space becomes %20 and & becomes %26.
        Assert.Equal("http://127.0.0.1:8088/qslcard/ImportADIF.cfm?ADIFData=%3CCOMMENT%3A9%3Ea%20%3Cb%3E%20%26%20c%3CEOR%3E",
                     FlushADIFSymbols("<COMMENT:9>a <b> & c<EOR>"))
    End Sub

    <Fact>
    Public Sub AutoUploadSetInTheEqslDialogSendsEachLoggedContact()
        ' The program starts with no account. The eQSL dialog below fills in user, password and
        ' QTH and turns on automatic upload.
        Dim f As Form1 = StartStation("", "")
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim q = CType(d, frmeqslvb)
                                          q.txtEQSLUser.Text = "K1ABC"
                                          q.txtEQSLPass.Text = "secret"
                                          q.txtEQSLQTH.Text = "Home"
                                          q.cbAutoLoad.Checked = True
                                          q.btnOK.PerformClick()
                                      End Sub)
                f.EQSLToolStripMenuItem.PerformClick()
                t.Stop()
                Assert.Equal({"K1ABC", "secret", "Home"}, {mySettings.EQSLuser, mySettings.EQSLPass, mySettings.EQSLQTHName})
                Assert.True(mySettings.EQSLAutoUpload)
                For n As Integer = 1 To 3
                    LogContact(f)
                    ' The lambda captures count, a copy of this pass's n. Splitting Stored on the
                    ' call and name gives n + 1 pieces once the service holds n uploads, for
                    ' example 3 pieces after the second pass.
                    Dim count As Integer = n
                    Assert.True(WaitFor(Function() Stored.Split({"<CALL:5>W2XYZ<NAME:4>Mary"}, StringSplitOptions.None).Length = count + 1, 15))
                Next
                Assert.Contains("<COMMENT:9>a <b> & c", Stored)
                ' A fourth with a wrong password is refused, and the Logbook still sends.
                Dim said As New List(Of String)
                t = AnswerDialogs(Sub(d)
                                      said.Add(CStr(Field(d, "msgbox_text")))
                                      d.DialogResult = DialogResult.OK
                                  End Sub)
                mySettings.EQSLPass = "wrong"
                LogContact(f)
                Assert.True(WaitFor(Function() said.Count = 1, 15))
                Assert.Contains("No match on EQSL_USER/EQSL_PSWD", said(0))
                mySettings.EQSLPass = "secret"
                Dim lt As logtable = OpenLogbook()
                SendRow(lt, 0)
                ' Five pieces means four stored copies of the call: the three automatic uploads
                ' and the Logbook send. The refused upload adds none.
                Assert.Equal(5, Stored.Split({"<CALL:5>W2XYZ"}, StringSplitOptions.None).Length)
                lt.Close()
                t.Stop()
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub AutoUploadRefusedOrWithoutServiceSaysWhyAndTheProgramGoesOn()
        ' The refused upload, and the failed one after the service is killed, each raise one
        ' message. The wait also requires every dialog seen to be hidden again, and nothing
        ' reaches the store.
        Dim f As Form1 = StartStation("K1ABC", "wrong")
        Dim said As New List(Of String)
        Dim seen As New List(Of Form)
        Run(Sub()
                mySettings.EQSLAutoUpload = True
                Dim t = AnswerDialogs(Sub(d)
                                          said.Add(CStr(Field(d, "msgbox_text")))
                                          d.DialogResult = DialogResult.OK
                                      End Sub, seen)
                LogContact(f)
                Assert.True(WaitFor(Function() said.Count = 1, 15))
                service.Kill()
                service.WaitForExit()
                LogContact(f)
                Assert.True(WaitFor(Function() said.Count = 2 AndAlso seen.All(Function(d) Not d.Visible), 15))
                t.Stop()
                Assert.Contains("No match on EQSL_USER/EQSL_PSWD", said(0))
                Assert.Contains("error has occured sending data", said(1))
                Assert.Equal("", Stored)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub SendToEqslFromTheLogbookStoresAndMarksTheRow()
        ' Sending from the Logbook marks the grid row with EQSLSent 1 and the current UTC date as
        ' yyyy-MM-dd. The change stays in the DataSet until the window closes.
        Dim f As Form1 = StartStation("K1ABC", "secret")
        Run(Sub()
                LogContact(f)
                Dim lt As logtable = OpenLogbook()
                SendRow(lt, 0)
                Assert.Contains("<CALL:5>W2XYZ", Stored)
                Assert.Contains("<COMMENT:9>a <b> & c", Stored)
                Assert.Equal(1, CInt(lt.dgv.Rows(0).Cells("EQSLSent").Value))
                Assert.Equal(Format(Date.UtcNow, "yyyy-MM-dd"), lt.dgv.Rows(0).Cells("EQSLSentDate").Value)
                Assert.True(lt.ds.HasChanges)
                ' Closing the window with changes pending raises a dialog. Answering OK leads to
                ' the save that the database query after CloseProgram sees.
                Dim t = AnswerDialogs(Sub(d) d.DialogResult = DialogResult.OK)
                lt.Close()
                t.Stop()
            End Sub)
        CloseProgram(f)
        Assert.Equal("1", myData.ExecuteScalar("select EQSLSent from " & mySettings.Logname, mySettings.DataBaseName))
    End Sub

    <Fact>
    Public Sub AWrongPasswordOrNoServiceIsRefusedAndNothingIsMarked()
        ' Here the refused send and the failed send each give one message. Neither marks the row,
        ' so the DataSet has no changes.
        Dim f As Form1 = StartStation("K1ABC", "wrong")
        Dim said As New List(Of String)
        Run(Sub()
                LogContact(f)
                Dim lt As logtable = OpenLogbook()
                Dim t = AnswerDialogs(Sub(d)
                                          said.Add(CStr(Field(d, "msgbox_text")))
                                          d.DialogResult = DialogResult.OK
                                      End Sub)
                SendRow(lt, 0)
                service.Kill()
                service.WaitForExit()
                SendRow(lt, 0)
                t.Stop()
                Assert.Contains("No match on EQSL_USER/EQSL_PSWD", said(0))
                Assert.Contains("error has occured sending data", said(1))
                Assert.Equal(2, said.Count)
                Assert.Equal("", Stored)
                Assert.False(lt.ds.HasChanges)
                lt.Close()
            End Sub)
        CloseProgram(f)
    End Sub
End Class
