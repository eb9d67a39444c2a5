Imports System.Reflection
Imports PSKExpress

Public Class ModemTests

    ''' <summary>
    ''' Raises a control's event as the control does on the user's mouse or keyboard input.
    ''' </summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' Looks up the non-public On method on the control's runtime type and invokes it, so the
        ' control's own handlers run as they would for real input.
        c.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    Private Shared Sub RightClick(ByVal f As Form1, ByVal hz As Integer)
        ' Maps a frequency to an x position, taking the left edge as 0 Hz: x = hz × width \ span.
        ' For example, with a 600-pixel view over 3000 Hz, 1800 Hz gives x = 360. The integer
        ' division can put the click slightly below the asked frequency.
        Raise(f.mmv, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, hz * f.mmv.ClientSize.Width \ f.mmv.wWidthFreq, 10, 0))
    End Sub

    Private Shared Function Modem(ByVal f As Form1) As MMVARI.Modem
        ' The control's underlying modem object exposes members, such as the air file and custom
        ' filter, that the wrapper does not.
        Return CType(f.MM.GetOcx(), MMVARI.Modem)
    End Function

    ''' <summary>
    ''' Gives the modem a fresh air file and returns its name.
    ''' </summary>
    Private Shared Function Air(ByVal f As Form1) As String
        ' GetTempFileName creates an empty file. The tests append lines of the form "<Hz> <text>",
        ' and the modem receives each line at that frequency.
        Dim file As String = Path.GetTempFileName
        Modem(f).AirFile = file
        Return file
    End Function

    <Fact>
    Public Sub AirLineAtTheMainCarrierReachesTheReceiveWindowAndRaisesSN()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Assert.Equal(1000, f.MM.wRxCarrier(0))
                ' Of the two lines, only the one at the main carrier of 1000 Hz must reach the
                ' receive window; the 1500 Hz line must not.
                File.AppendAllText(Air(f), "1500 QRZ W2XYZ" & vbLf & "1000 CQ K1ABC" & vbLf)
                Assert.True(WaitFor(Function() f.lblSNStatus.Text = "S/N: 30 dB"))
                Assert.True(WaitFor(Function() f.RxBuffer.Text.Contains("CQ K1ABC" & vbCrLf)))
                Assert.DoesNotContain("W2XYZ", f.RxBuffer.Text)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub DisplayButtonsSetTheViewAndTheModem()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.btnFFT.PerformClick()
                Assert.Equal(0, f.mmv.wType)
                f.btnWF.PerformClick()
                Assert.Equal(1, f.mmv.wType)
                f.btnSQ.PerformClick()
                Assert.Equal(1, f.MM.wFFTType)
                f.btnDB.PerformClick()
                Assert.Equal(0, f.MM.wFFTType)
                f.btn1K.PerformClick()
                Assert.Equal(1000, f.mmv.wWidthFreq)
                f.btn05K.PerformClick()
                Assert.Equal(500, f.mmv.wWidthFreq)
                ' Choosing the 0.5K width leaves the 3K button unchecked.
                Assert.False(f.btn3K.Checked)
                Assert.Equal("MMVARI " & Modem(f).strVersion, f.lblmmVersion.Text)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ModeAndSpeedCombosSetTheModemAndTheWindowFollows()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' Choosing an RTTY mode shows it in capitals and sets the speed combo to the
                ' mode's listed speed.
                f.cboMode.SelectedItem = "rtty-L"
                Assert.Equal("rtty-L", f.MM.strMode(0))
                Assert.Equal("RTTY-L", f.LabelMode.Text)
                Assert.Equal("45.45", f.cboSpeed.Text.Trim)
                f.cboSpeed.SelectedItem = "75.0"
                Assert.Equal(75.0, f.MM.dblSpeed(0))
                ' The listed speeds are read the same where a comma is the decimal separator.
                Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                Try
                    f.cboSpeed.SelectedItem = "45.45"
                    Assert.Equal(45.45, f.MM.dblSpeed(0))
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                End Try
                ' CW sets the modem's mode to bpsk and hides the speed combo.
                f.cboMode.SelectedItem = "CW"
                Assert.Equal("bpsk", f.MM.strMode(0))
                Assert.False(f.cboSpeed.Visible)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ChannelOpenedOnTheWaterfallReceivesOnItsOwnCarrierAndCopies()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' The right click at 1800 Hz sets the selected frequency and opens the context
                ' menu.
                RightClick(f, 1800)
                Assert.True(f.ContextMenuStrip1.Visible)
                f.mnuChannel2.PerformClick()
                ' Channel n's window is frmChannels(n - 1) and uses receiver n, because receiver 0
                ' belongs to the main window.
                Dim ch As Channels = f.frmChannels(1)
                Assert.True(ch.Visible)
                ' A range is used because the pixel rounding in RightClick can land up to a few
                ' hertz below the asked frequency.
                Assert.InRange(f.MM.wRxCarrier(2), 1790, 1800)
                File.AppendAllText(Air(f), f.SelectedFreq & " QRZ W2XYZ" & vbLf)
                Assert.True(WaitFor(Function() ch.RXBuffer.Text.Contains("QRZ W2XYZ")))
                Assert.DoesNotContain("W2XYZ", f.RxBuffer.Text)
                ' Characters 4 to 8 of "QRZ W2XYZ" are the call; double-clicking copies the
                ' selection to the clipboard.
                ch.RXBuffer.Select(4, 5)
                Raise(ch.RXBuffer, "OnDoubleClick", EventArgs.Empty)
                Assert.Equal("W2XYZ", Clipboard.GetText)
                ch.Close()
                ' Closing the channel window unchecks its menu item and turns its receiver off.
                Assert.False(f.mnuChannel2.Checked)
                Assert.False(f.MM.bRxEnabled(2))
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ChannelModeComboSetsItsOwnReceiverAndSnapTxMovesTheCarrier()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                ' With no channel open there is nothing to snap to.
                f.TX1ToolStripMenuItem.PerformClick()
                Assert.Equal(1000, f.MM.wTxCarrier)
                RightClick(f, 2100)
                f.mnuChannel1.PerformClick()
                Dim ch As Channels = f.frmChannels(0)
                ch.cboMode.SelectedItem = "qpsk-L"
                Assert.Equal("qpsk-L", f.MM.strMode(1))
                Assert.Equal("bpsk", f.MM.strMode(0))
                ' With a channel open, TX1 moves the transmit carrier to the channel's frequency
                ' and leaves NET off.
                f.TX1ToolStripMenuItem.PerformClick()
                Assert.Equal(f.SelectedFreq, f.MM.wTxCarrier)
                Assert.False(f.MM.bNET)
                Assert.False(f.btnNET.Checked)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub NotchAtTheCarrierStopsTheLineUntilRemoved()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                RightClick(f, 1000)
                f.AddNotchToolStripMenuItem.PerformClick()
                Assert.True(f.mnuNotches1.Available)
                ' The first notch slot shows the notched frequency, and the second slot stays
                ' hidden.
                Assert.Equal(f.SelectedFreq & " Hz", f.mnuNotches1.Text)
                Assert.False(f.mnuNotches2.Available)
                File.AppendAllText(Air(f), "1000 CQ K1ABC" & vbLf)
                ' Waits a fixed second, since the check is that nothing arrives.
                WaitFor(Function() False, 1)
                Assert.DoesNotContain("K1ABC", f.RxBuffer.Text)
                ' Clicking the notch entry removes it and clears the modem's custom filter, after
                ' which the line is received.
                f.mnuNotches1.PerformClick()
                Assert.False(f.mnuNotches1.Available)
                Assert.Null(Modem(f).CustomFilter)
                Assert.True(WaitFor(Function() f.RxBuffer.Text.Contains("CQ K1ABC")))
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub FilterAfcAndNetButtonsSetTheModem()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.btnFilterNarrow.PerformClick()
                Assert.Equal(New Double() {2, 128, 875, 1125, 60}, Modem(f).CustomFilter)
                Assert.Equal("Filter: 250 Hz", f.lblFilterStatus.Text)
                ' A second click on the narrow filter button removes the custom filter.
                f.btnFilterNarrow.PerformClick()
                Assert.Null(Modem(f).CustomFilter)
                Dim afc As Boolean = Not f.MM.bAFC(0)
                f.btnAFC.PerformClick()
                ' AFC is toggled on all five receivers, 0 through 4, together.
                Assert.All(Enumerable.Range(0, 5), Sub(i) Assert.Equal(afc, f.MM.bAFC(i)))
                f.btnNET.PerformClick()
                Assert.Equal(f.btnNET.Checked, f.MM.bNET)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ShiftMenuChecksOneItemAndSetsTheShift()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.Shift425.PerformClick()
                f.ToolStripMenuItem1.PerformClick()
                Dim items = f.RTTYShiftToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem)
                ' After both clicks, exactly one item in the shift menu is checked.
                Assert.Equal({"Shift425"}, items.Where(Function(i) i.Checked).Select(Function(i) i.Name))
                Assert.Equal(425, f.MM.dblRTTYShift)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub ResyncStartsABlankWaterfall()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim shot As New Bitmap(f.mmv.Width, f.mmv.Height)
                ' Draws the waterfall into a bitmap and treats a non-black centre pixel as signs
                ' of a picture.
                Dim lit = Function()
                              f.mmv.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                              Return shot.GetPixel(shot.Width \ 2, shot.Height \ 2).ToArgb <> Color.Black.ToArgb
                          End Function
                ' Waits until a signal is shown; resync must then leave the centre black.
                Assert.True(WaitFor(Function() f.lblSNStatus.Text.StartsWith("S/N:") AndAlso lit()))
                f.ResyncWaterfallToolStripMenuItem.PerformClick()
                Assert.False(lit())
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub GainTimingAndAtcLastBetweenRuns()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                f.TrackBar1.Value = 20000
                ' Setting Value does not raise Scroll, so OnScroll is invoked to run the handler a
                ' user's drag would.
                Raise(f.TrackBar1, "OnScroll", EventArgs.Empty)
                Assert.Equal(20000, f.MM.wModGain)
                f.udTiming.Value = 400
                Assert.Equal(400, Modem(f).ClockOffset)
                f.cbATC.Checked = True
            End Sub)
        CloseProgram(f)
        ' A second start of the program must restore the gain, timing and ATC, both on the
        ' controls and in the modem.
        f = StartProgram()
        Run(Sub()
                Assert.Equal(20000, f.TrackBar1.Value)
                Assert.Equal(20000, f.MM.wModGain)
                Assert.Equal(400, f.udTiming.Value)
                Assert.Equal(400, Modem(f).ClockOffset)
                Assert.True(f.cbATC.Checked)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub SoundDevicesAreThoseOfThisMachine()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim pcm As String = "/proc/asound/pcm"
        ' Counts the capture devices ALSA lists in /proc/asound/pcm, or 0 when the file does not
        ' exist.
        Dim capture As Integer = If(File.Exists(pcm), File.ReadAllLines(pcm).Count(Function(l) l.Contains(": capture")), 0)
        Run(Sub()
                Assert.Equal(capture, MyMixer.PublicDeviceIn.Count)
                Assert.Equal("0", MyMixer.DeviceNameIn)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub SaveWaterfallPaletteWritesItsLines()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim file As String = UserDataFolder & "WaterPalette"
        ' The palette file is deleted first, so reading it afterwards proves the menu wrote it.
        IO.File.Delete(file)
        Run(Sub() f.SaveWaterPlateleToolStripMenuItem.PerformClick())
        CloseProgram(f)
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.Equal(255, lines.Length)
        Assert.Equal("255,0,0,0", lines(0))
        ' The last line must hold four comma-separated values, the first 255 and the others from
        ' 200 to 299.
        Assert.Matches("^255,2\d\d,2\d\d,2\d\d$", lines(254))
    End Sub

    <Fact>
    Public Sub VersionInfoShowsTheProgramAndSystem()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim seen As New List(Of Form)
        Dim text As String = ""
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          ' Records the title and private message text of the one
                                          ' message box and closes it.
                                          text = d.Text & ": " & CStr(Field(d, "msgbox_text"))
                                          d.Close()
                                      End Sub, seen)
                f.VersionInfoToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        CloseProgram(f)
        Assert.Single(seen)
        Assert.Equal("Version Info: " & GetSysInfo(), text)
        ' The system text must name the Mono runtime.
        Assert.Contains("Mono", text)
    End Sub

    <Fact>
    Public Sub EventProviderAdvisesPerHandlerAndDisposeUnadvisesTheRest()
        Run(Sub()
                Dim m As New MMVARI.Modem
                Dim p As New MMVARILib._DMMVARIEvents_EventProvider(m)
                Dim heard As New List(Of String)
                Dim onMode As MMVARILib._DMMVARIEvents_OnModeEventHandler = Sub(i, s) heard.Add(s)
                Dim onSpeed As MMVARILib._DMMVARIEvents_OnSpeedEventHandler = Sub(i, v) heard.Add(v.ToString)
                p.add_OnMode(onMode)
                p.add_OnSpeed(onSpeed)
                ' One change to rtty-L raises both handlers, giving "rtty-L" and "45.45". With
                ' OnMode removed, mfsk-L gives only "15.625". With both removed, bpsk gives
                ' nothing.
                m.set_strMode(0, "rtty-L")
                p.remove_OnMode(onMode)
                m.set_strMode(0, "mfsk-L")
                p.remove_OnSpeed(onSpeed)
                m.set_strMode(0, "bpsk")
                p.add_OnMode(onMode)
                ' Adding and then removing OnSpeed leaves only OnMode, so qpsk-L gives just its
                ' mode. After Dispose, rtty-U gives nothing.
                p.add_OnSpeed(onSpeed)
                p.remove_OnSpeed(onSpeed)
                m.set_strMode(0, "qpsk-L")
                p.Dispose()
                m.set_strMode(0, "rtty-U")
                m.Dispose()
                Assert.Equal({"rtty-L", "45.45", "15.625", "qpsk-L"}, heard)
            End Sub)
    End Sub
End Class
