Imports PSKExpress

Public Class ClusterTests
    ''' <summary>
    ''' The node stub is found four directories above the test output directory.
    ''' </summary>
    Private ReadOnly NodeExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/ClusterNode/bin/Release/net48/ClusterNode.exe"))
    ''' <summary>
    ''' The folder is joined by plain concatenation, so CommonFolder must end with a separator.
    ''' </summary>
    Private ReadOnly MacroFile As String = CommonFolder & "clustermacros.txt"

    ''' <summary>
    ''' The station's cluster: an entry of the cluster list, with the call it logs in with.
    ''' </summary>
    Private Sub SaveCluster(ByVal cluster As Integer, Optional ByVal tncPort As String = "")
        ' Cluster is an index into the cluster list; the tests use 0 for the node on port 7300 and
        ' 1 for a TNC line on tncPort.
        SaveStation()
        mySettings.Cluster = cluster
        mySettings.ClusterUserID = "K1ABC"
        mySettings.TNCPortName = tncPort
        mySettings.WriteData()
    End Sub

    <Fact>
    Public Sub SpotSentWithDxSpotComesBackListsAndTunesTheRig()
        SaveCluster(0)
        Dim log As New Text.StringBuilder
        ' The node stub listens on 7300, and its output is gathered in log for the logout check at
        ' the end.
        Dim node As Process = StartService("mono", """" & NodeExe & """ 7300", 7300, log)
        Dim f As Form1 = StartProgram()
        Try
            Run(Sub()
                    ' Raise calls the protected OnClick, which enables CAT so that selecting a
                    ' spot can tune the rig; the second call below turns it off again.
                    Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                    f.DXClusterToolStripMenuItem.PerformClick()
                    Dim dx As DXCluster = PSKExpress.My.MyProject.Forms.DXCluster
                    Assert.Equal(New Rectangle(100, 100, 700, 500), dx.Bounds)
                    Assert.True(WaitFor(Function() dx.rxBuffer.Text.Contains("Hello K1ABC")))
                    ' Short replies that hold "DX de" or a <call> are no spots and are passed over.
                    For Each line In {"talk <W1AW>", "hello DX de"}
                        dx.txbuffer.Text = line & vbCrLf
                        Raise(dx.txbuffer, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                        Assert.True(WaitFor(Function() dx.rxBuffer.Text.Contains("not known: " & line)))
                    Next
                    f.edcall.Text = "JA1XYZ"
                    f.mnuOptionsDXSpot.PerformClick()
                    Dim spot As dxspot = Application.OpenForms.OfType(Of dxspot).Single
                    Assert.Equal("JA1XYZ", spot.txtCallsign.Text)
                    spot.txtFreq.Text = "14070.5"
                    spot.txtComment.Text = "PSK31 loud"
                    spot.OK_Button.PerformClick()
                    ' The spot sent through the dialog comes back from the node and is listed.
                    ' Columns 0, 1, 4 and 5 hold call, frequency, comment and spotter.
                    Assert.True(WaitFor(Function() dx.ListView1.Items.Count = 1))
                    Assert.Equal({"JA1XYZ", "14070.5", "PSK31 loud", "K1ABC"}, RowOf(dx.ListView1.Items(0), 0, 1, 4, 5))
                    dx.txbuffer.Text = "sh/dx" & vbCrLf
                    Raise(dx.txbuffer, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                    Assert.True(WaitFor(Function() dx.ListView1.Items.Count = 2))
                    ' The sh/dx reply lists the same spot again, this time with its UTC date in
                    ' column 2.
                    Assert.Equal({"JA1XYZ", "14070.5", Date.UtcNow.ToString("dd-MMM-yyyy"), "PSK31 loud", "K1ABC"}, RowOf(dx.ListView1.Items(1), 0, 1, 2, 4, 5))
                    ' A spot that arrives in two pieces is listed once it is whole.
                    Dim receive = Sub(text As String) GetType(DXCluster).GetMethod("cluster_Receive", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dx, {text, text.Length, ""})
                    ' A fixed-width spot line; the first 30 characters stop partway through the
                    ' frequency.
                    Dim spot2 As String = "DX de " & "W1AW:".PadRight(10) & " " & "14074.0".PadLeft(8) & " " & "DL1XX".PadRight(13) & " " & "FT8 loud".PadRight(24) & "      1200Z"
                    receive(spot2.Substring(0, 30))
                    ' The condition is never true, so this only lets the form run for half a
                    ' second between the two pieces.
                    WaitFor(Function() False, 0.5)
                    receive(spot2.Substring(30) & vbCrLf)
                    Assert.True(WaitFor(Function() dx.ListView1.Items.Count = 3))
                    ' The newest spot goes to the top of the list, with its time in column 3.
                    Assert.Equal({"DL1XX", "14074.0", "1200Z", "FT8 loud", "W1AW"}, RowOf(dx.ListView1.Items(0), 0, 1, 3, 4, 5))
                    dx.ListView1.Items(1).Selected = True
                    ' Row 1 holds a JA1XYZ spot at 14070.5 kHz, which the rig display shows in MHz
                    ' as 14.0705.
                    Assert.True(WaitFor(Function() f.lblFreq.Text = "14.0705"))
                    Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                    dx.Close()
                    Assert.False(f.mnuOptionsDXSpot.Enabled)
                End Sub)
            ' The node logs "K1ABC: bye" once the closed window has logged out.
            Assert.True(SpinUntil(Function() log.ToString.Contains("K1ABC: bye")))
            CloseProgram(f)
        Finally
            StopService(node)
        End Try
    End Sub

    <Fact>
    Public Sub MacroLeftClickSendsRightClickEditsAndTheFileKeepsIt()
        SaveCluster(0)
        Dim log As New Text.StringBuilder
        Dim node As Process = StartService("mono", """" & NodeExe & """ 7300", 7300, log)
        ' The macro file is saved here, then restored and reloaded in Finally so that later tests
        ' see the old macros.
        Dim kept As String() = File.ReadAllLines(MacroFile)
        Dim f As Form1 = StartProgram()
        Try
            Run(Sub()
                    f.DXClusterToolStripMenuItem.PerformClick()
                    Dim dx As DXCluster = PSKExpress.My.MyProject.Forms.DXCluster
                    Assert.True(WaitFor(Function() dx.rxBuffer.Text.Contains("Hello K1ABC")))
                    ' A left click sends macro 7's text, "talk", to the node, which rejects it.
                    Raise(dx.btnMacro7, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Assert.True(WaitFor(Function() dx.rxBuffer.Text.Contains("command not known: talk")))
                    ' The right click opens the editor as a dialog. The handler checks its current
                    ' ID, enters a new ID and text, and saves with Button1.
                    Dim t = AnswerDialogs(Sub(d)
                                              Dim ed = CType(d, ClusterMacroEditorvb)
                                              Assert.Equal("Talk", ed.TextBoxMacroID.Text)
                                              ed.TextBoxMacroID.Text = "Last 5"
                                              ed.TextBoxMacroText.Text = "sh/dx 5"
                                              ed.Button1.PerformClick()
                                          End Sub)
                    Raise(dx.btnMacro7, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                    t.Stop()
                    Assert.Equal("Last 5", dx.btnMacro7.Text)
                    dx.Close()
                End Sub)
            ' Each macro is kept in the file as one "ID|text" line.
            Assert.Contains("Last 5|sh/dx 5", File.ReadAllLines(MacroFile))
            CloseProgram(f)
        Finally
            File.WriteAllLines(MacroFile, kept)
            ReadData()
            StopService(node)
        End Try
    End Sub

    <Fact>
    Public Sub TncLineShowsInTheWindowAndCommandsGoToIt()
        Dim pty As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        SaveCluster(1, pty)
        Dim line As New Text.StringBuilder
        ' socat creates a pseudo-terminal linked at pty and joins it to its own standard input and
        ' output, which stand in for the TNC.
        Dim socat As New Process With {.StartInfo = New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & pty & " -") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}}
        ' Output events arrive on another thread, so appends to line are made under a lock.
        AddHandler socat.OutputDataReceived, Sub(s, e)
                                                 SyncLock line
                                                     line.AppendLine(e.Data)
                                                 End SyncLock
                                             End Sub
        socat.Start()
        socat.BeginOutputReadLine()
        Try
            ' The link exists only once socat has set up the terminal, and the program needs it
            ' before it opens the port.
            Assert.True(SpinUntil(Function() File.Exists(pty)))
            Dim f As Form1 = StartProgram()
            Run(Sub()
                    f.DXClusterToolStripMenuItem.PerformClick()
                    Dim dx As DXCluster = PSKExpress.My.MyProject.Forms.DXCluster
                    ' Opening the window sends the TNC a command containing "restart".
                    Assert.True(WaitFor(Function() line.ToString.Contains("restart")))
                    ' Text written to socat's input reaches the program as if the TNC had sent it.
                    socat.StandardInput.Write("cmd:" & vbCrLf)
                    socat.StandardInput.Flush()
                    Assert.True(WaitFor(Function() dx.rxBuffer.Text.Contains("cmd:")))
                    Raise(dx.btnMacro1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Assert.True(WaitFor(Function() line.ToString.Contains("sh/dx")))
                End Sub)
            CloseProgram(f)
        Finally
            StopService(socat)
        End Try
    End Sub

    Private Function RowOf(ByVal item As ListViewItem, ByVal ParamArray columns As Integer()) As String()
        Return columns.Select(Function(c) item.SubItems(c).Text).ToArray
    End Function

    Private Function SpinUntil(ByVal condition As Func(Of Boolean)) As Boolean
        ' Waits at most 10000 milliseconds for the condition.
        Return Threading.SpinWait.SpinUntil(condition, 10000)
    End Function
End Class
