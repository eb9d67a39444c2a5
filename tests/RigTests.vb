Imports System.ComponentModel
Imports System.Net.Sockets
Imports PSKExpress

Public Class RigTests

    ''' <summary>
    ''' The station's radio as the settings keep it: an entry of hamlib's rig list and its port.
    ''' </summary>
    Private Sub SaveRadio(ByVal rig As String, Optional ByVal port As String = "")
        SaveStation()
        ' RadioType keeps the rig's index in rigAPI.RigList, not its text; a name absent from the
        ' list gives Array.IndexOf's -1, which is stored as is.
        mySettings.RadioType = Array.IndexOf(rigAPI.RigList, rig)
        mySettings.RadioPort = port
        ' The settings are written to storage here because each caller then runs StartProgram,
        ' which reads the radio from them.
        mySettings.WriteData()
    End Sub

    <Fact>
    Public Sub CatFollowsTheDummyRigAndTypedFrequenciesTuneIt()
        SaveRadio("1,Hamlib Dummy")
        Dim f As Form1 = StartProgram()
        Dim polls As New List(Of Integer)
        Run(Sub()
                ' PollStatus values are collected for the whole session and checked only once Run
                ' has returned, after CAT has been switched off.
                AddHandler f.myrig.PollStatus, Sub(s) polls.Add(s)
                ' Raise calls the virtual OnClick, so the check box's own override toggles Checked
                ' as a real click would, and the form's handler then starts CAT.
                Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                Assert.True(CATEnable And f.cbCATEnable.Checked)
                ' The modes offered for rig "1" are its comma-separated entry of RadioModeList, in
                ' the same order.
                Assert.Equal(RadioModeList("1").Split(","c), f.cboRadioModes.Items.Cast(Of String))
                Assert.True(WaitFor(Function() f.lblFreq.Text <> ""))
                Dim before As String = f.lblFreq.Text
                Raise(f.lblFreq, "OnDoubleClick", EventArgs.Empty)
                ' A comma and the letter O in place of a zero make this entry unreadable as a
                ' frequency, so it must be refused.
                f.edFreqEnter.Text = "14,07O"
                Raise(f.edFreqEnter, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                Dim n As Integer = polls.Count
                ' Waiting for two more polls means at least one poll began after Enter, so an
                ' accepted entry would already have reached the label; the wait's result is not
                ' asserted.
                WaitFor(Function() polls.Count > n + 1)
                Assert.Equal(before, f.lblFreq.Text)
                Assert.True(f.edFreqEnter.Visible)
                f.edFreqEnter.Text = "14.070"
                Raise(f.edFreqEnter, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                Assert.False(f.edFreqEnter.Visible)
                Assert.True(WaitFor(Function() f.lblFreq.Text = "14.070"))
                ' 14.070 lies in 20M, and the band box follows the tuned frequency.
                Assert.Equal("20M", f.cboband.SelectedItem)
                Raise(f.lblMode, "OnDoubleClick", EventArgs.Empty)
                f.cboRadioModes.SelectedItem = "CW"
                Assert.True(WaitFor(Function() f.lblMode.Text = "CW"))
                f.Button9.PerformClick()
                ' Button9 tunes to entry 3 of AnchorFreqPSK; the band check and the display
                ' frequency below tie that entry to 30M and 10142000 Hz.
                Assert.True(WaitFor(Function() f.lblFreq.Text = mySettings.AnchorFreqPSK(3)))
                Assert.Equal("30M", f.cboband.SelectedItem)
                f.mnuShowRadioFreq.PerformClick()
                Assert.Equal(10142000, f.mmv.dwFreqHz)
                Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                ' Switching CAT off also hides the frequency label and disables the menu that
                ' needs a rig.
                Assert.False(CATEnable Or f.lblFreq.Visible Or f.mnuShowRadioFreq.Enabled)
            End Sub)
        ' Zero in every collected poll means the dummy rig answered each one.
        Assert.All(polls, Sub(s) Assert.Equal(0, s))
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub RadioChosenInSettingsWithNoRigctldLeavesCatOff()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim c = CType(d, userConfig)
                                          ' Going through TypeDescriptor uses the same converter
                                          ' as the property grid, so values are listed and set as
                                          ' the user sees them.
                                          Dim radio As PropertyDescriptor = TypeDescriptor.GetProperties(c.Grid.SelectedObject)("RadioType")
                                          Dim shown = radio.Converter.GetStandardValues.Cast(Of Object).Select(Function(v) radio.Converter.ConvertToString(v))
                                          Assert.Equal(RadioList, shown)
                                          radio.SetValue(c.Grid.SelectedObject, radio.Converter.ConvertFromString("2,Hamlib NET rigctl"))
                                          ' No rigctld is started in this test, so the saved
                                          ' address has nothing to connect to.
                                          TypeDescriptor.GetProperties(c.Grid.SelectedObject)("RadioPort").SetValue(c.Grid.SelectedObject, "127.0.0.1:4533")
                                          c.OK_Button.PerformClick()
                                      End Sub)
                f.ProgramToolStripMenuItem.PerformClick()
                t.Stop()
                ' The saved index maps back to the chosen entry of RadioList.
                Assert.Equal("2,Hamlib NET rigctl", RadioList(mySettings.RadioType))
                Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                ' With no service to reach, CAT stays off, the check box stays unchecked and no
                ' mode list is loaded.
                Assert.False(CATEnable Or f.cbCATEnable.Checked Or f.lblFreq.Visible)
                Assert.Empty(f.cboRadioModes.Items)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub FailedPollTurnsCatOffAndEndsTheProgram()
        SaveRadio("2,Hamlib NET rigctl", "127.0.0.1:4532")
        Dim rigctld As Process = StartService("rigctld", "-m 1 -T 127.0.0.1 -t 4532", 4532)
        Dim f As Form1 = StartProgram()
        Dim seen As New List(Of Form)
        Try
            Run(Sub()
                    Raise(f.cbCATEnable, "OnClick", EventArgs.Empty)
                    Assert.True(WaitFor(Function() f.lblFreq.Text <> ""))
                    ' Every dialog is recorded in seen and closed so the program can go on to end
                    ' itself.
                    Dim t = AnswerDialogs(Sub(d) d.Close(), seen)
                    ' Stopping the service makes the next poll fail.
                    StopService(rigctld)
                    Assert.True(WaitFor(Function() f.IsDisposed, 20))
                    t.Stop()
                    ' Clearing the default instance lets the next test build a new Form1 instead
                    ' of reusing the disposed one.
                    PSKExpress.My.MyProject.Forms.Form1 = Nothing
                End Sub)
        Finally
            ' StopService skips Kill when the process has already exited, so this repeat only
            ' waits.
            StopService(rigctld)
        End Try
        Assert.Equal("Rig Error", seen.Single.Text)
        Assert.False(CATEnable)
    End Sub

    <Fact>
    Public Sub RadioControlOpensTheSettingsBesideTheCivAddresses()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim seen As New List(Of Form)
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d) d.Close(), seen)
                f.RadioControlToolStripMenuItem.PerformClick()
                t.Stop()
                ' frmCIV's default instance holds the model and CI-V address rows; the cells are
                ' compared as text.
                Dim rows = PSKExpress.My.MyProject.Forms.frmCIV.DataGridView1.Rows.Cast(Of DataGridViewRow)
                Assert.Contains(rows, Function(r) r.Cells(0).Value = "IC-7300" And r.Cells(1).Value = "94")
            End Sub)
        Assert.IsType(Of userConfig)(seen.Single)
        CloseProgram(f)
    End Sub
End Class

''' <summary>
''' What a user does with the mouse and keyboard, raised on a control, and the outside programs
''' the program talks to.
''' </summary>
Public Module UserAndServices

    ''' <summary>
    ''' Raises a control's event as a user's action does, through its On... method.
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' Only Control's non-public instance methods are searched; On... methods are virtual, so
        ' Invoke runs the control's own override, and a name not found gives Nothing and the call
        ' fails.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Starts a program and waits until it takes connections on the port of 127.0.0.1; what it
    ''' writes goes to output.
    ''' </summary>
    Public Function StartService(ByVal file As String, ByVal args As String, ByVal port As Integer, Optional ByVal output As Text.StringBuilder = Nothing) As Process
        If output Is Nothing Then output = New Text.StringBuilder
        Dim p As New Process With {.StartInfo = New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}}
        ' One handler serves both streams; their events arrive on separate threads, so each append
        ' is locked on the buffer.
        Dim keep As DataReceivedEventHandler = Sub(s, e)
                                                   SyncLock output
                                                       output.AppendLine(e.Data)
                                                   End SyncLock
                                               End Sub
        AddHandler p.OutputDataReceived, keep
        AddHandler p.ErrorDataReceived, keep
        p.Start()
        ' Asynchronous reading can begin only after Start; it keeps the output flowing into the
        ' buffer while the service runs.
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Dim until As Date = Date.Now.AddSeconds(15)
        Do
            Try
                ' Opening and at once closing a connection proves the port is listening; a refusal
                ' raises SocketException.
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Return p
            Catch ex As SocketException
                ' Giving up as soon as the process has exited avoids waiting out the 15 seconds
                ' for a service that failed; otherwise it retries every 100 ms, about 150 times.
                If Date.Now > until Or p.HasExited Then Throw New Exception(file & " does not listen on " & port)
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function

    Public Sub StopService(ByVal p As Process)
        ' Kill only when still running; WaitForExit then makes sure the process is gone before the
        ' caller goes on.
        If Not p.HasExited Then p.Kill()
        p.WaitForExit()
    End Sub
End Module
