Imports System.Runtime.InteropServices
Imports PSKExpress

Public Class TransmitTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own temp files: tx collects
    ''' what the program sends, and air feeds what it receives.
    ''' </summary>
    Private ReadOnly tx As String = Path.GetTempFileName
    Private ReadOnly air As String = Path.GetTempFileName

    Private Function Start() As Form1
        Return StartOnAir(tx, air)
    End Function

    ''' <summary>
    ''' Each sent line carries the 1000 prefix, as do the received lines written to air.
    ''' </summary>
    Private Function Sent() As String()
        Return File.ReadAllLines(tx)
    End Function

    Private Sub Mouse(ByVal b As Button, ByVal which As MouseButtons)
        ' A mouse-up at (5, 5) with one click; left sends a macro button's text and right opens
        ' its editor.
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {New MouseEventArgs(which, 1, 5, 5, 0)})
    End Sub

    ''' <summary>
    ''' Keys typed into a text box: each character as the keyboard's WM_CHAR message.
    ''' </summary>
    Private Sub Type(ByVal box As TextBox, ByVal text As String)
        For Each c As Char In text
            ' Characters go one message each, so a backspace is typed as a key and edits the text
            ' as a user's would.
            Send(box, &H102, AscW(c), 0)
        Next
    End Sub

    <Fact>
    Public Sub TypedLineIsSentAtTheTxCarrier()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                f.Activate()
                f.TxBuffer.Focus()
                ' "CQ DE K1ABC", a backspace, then X leaves "CQ DE K1ABX".
                Type(f.TxBuffer, "CQ DE K1ABC" & vbBack & "X")
                ' The wait gives the key messages time to be processed before the text is checked.
                WaitFor(Function() f.TxBuffer.Text = "CQ DE K1ABX", 3)
                Assert.Equal("CQ DE K1ABX", f.TxBuffer.Text)
                f.TXToolStripMenuItem.PerformClick()
                Assert.Equal("TX", f.lblTXRXStatus.Text)
                f.RXToolStripMenuItem.PerformClick()
                Assert.False(f.MM.bTX)
                Assert.Equal("RX", f.lblTXRXStatus.Text)
            End Sub)
        ' Exactly one line was sent: the edited text, with no trace of the backspace.
        Assert.Equal({"1000 CQ DE K1ABX"}, Sent())
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub EditedMacroSendsItsFieldsAndGoesBackToReceive()
        SaveStation()
        ' FirstName is written before start so that the <MYNAME> field can read it.
        mySettings.FirstName = "Al"
        mySettings.WriteData()
        Dim f As Form1 = Start()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim m = CType(d, MacroEditor)
                                          ' Right-clicking macro 4 opens its editor, which holds
                                          ' the current label.
                                          Assert.Equal("Rig", m.TextBoxLabel.Text)
                                          m.TextBoxLabel.Text = "Hello"
                                          m.TextBoxText.Text = "<TX>" & vbCrLf & "<CALL> de <MYCALL> <MYNAME> <RST>" & vbCrLf & "<RX>"
                                          m.OK_Button.PerformClick()
                                      End Sub)
                Mouse(f.btnMacro4, MouseButtons.Right)
                t.Stop()
                Assert.Equal("Hello", f.btnMacro4.Text)
                f.edcall.Text = "W2XYZ"
                ' A left click sends the edited macro, and its <RX> line returns the program to
                ' receive.
                Mouse(f.btnMacro4, MouseButtons.Left)
                Assert.False(f.MM.bTX)
                Assert.Equal("RX", f.lblTXRXStatus.Text)
                ' Expanded, the text holds the call typed in edcall, the station's call, the first
                ' name and 599 for <RST>.
                Assert.Equal("W2XYZ de K1ABC Al 599" & vbCrLf, f.TxBuffer.Text.TrimStart)
            End Sub)
        Assert.Equal({"1000 W2XYZ de K1ABC Al 599"}, Sent())
        CloseProgram(f)
        Dim kept As New clsSettings
        kept.ReadData()
        Assert.Equal("Hello", kept.MacroId(4))
        ' Line breaks are kept as a single carriage return.
        Assert.Equal("<TX>" & vbCr & "<CALL> de <MYCALL> <MYNAME> <RST>" & vbCr & "<RX>", kept.MacroText(4))
    End Sub

    <Fact>
    Public Sub EmptyMacroSendsNothing()
        SaveStation()
        ' A saved index inside a bank opens that bank.
        mySettings.MacroIndex = 47
        mySettings.WriteData()
        Dim f As Form1 = Start()
        Run(Sub()
                ' Index 47 selects the bank at index 4, whose first button shows F1.
                Assert.Equal(4, f.cboMacroBanks.SelectedIndex)
                Assert.Equal("F1", f.btnMacro0.Text)
                Mouse(f.btnMacro0, MouseButtons.Left)
                Assert.False(f.MM.bTX)
                ' Nothing is queued, typed or keyed, and after close tx stays empty.
                Assert.Equal(0, f.MM.wBufferCount)
                Assert.Equal("", f.TxBuffer.Text)
            End Sub)
        CloseProgram(f)
        Assert.Empty(Sent())
    End Sub

    <Fact>
    Public Sub CwIdMacroSendsTheId()
        SaveStation()
        mySettings.CWID = "K1ABC"
        ' The CW ID and speed are written before start so that macro 9 sends them.
        mySettings.CWSpeed = 200
        mySettings.WriteData()
        Dim f As Form1 = Start()
        Run(Sub()
                Mouse(f.btnMacro9, MouseButtons.Left)
                ' Sending CW takes time, so the wait allows 5 for the first line.
                Assert.True(WaitFor(Function() Sent().Length > 0, 5))
            End Sub)
        Assert.Equal({"1000 K1ABC"}, Sent())
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub GuestValuesStandInForTheStationsOwn()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim g = CType(d, DialogGuest)
                                          g.TextBoxCallSign.Text = "W9GST"
                                          g.OK_Button.PerformClick()
                                      End Sub)
                f.GuestOperatorToolStripMenuItem.PerformClick()
                t.Stop()
                t = AnswerDialogs(Sub(d)
                                      ' A second guest edit is cancelled, so W9GST stays in force.
                                      CType(d, DialogGuest).TextBoxCallSign.Text = "N0PE"
                                      CType(d, DialogGuest).Cancel_Button.PerformClick()
                                  End Sub)
                f.GuestOperatorToolStripMenuItem.PerformClick()
                t.Stop()
                Mouse(f.btnMacro0, MouseButtons.Left)
            End Sub)
        ' Macro 0 sends two lines, both with the guest call in place of the station's own.
        Assert.Equal({"1000 CQ CQ CQ de W9GST W9GST W9GST", "1000 CQ CQ CQ de W9GST W9GST W9GST pse k"}, Sent())
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub AutoCqRepeatsUntilAReplyCalls()
        SaveStation()
        mySettings.AutoCQTime = 2
        mySettings.WriteData()
        Dim f As Form1 = Start()
        Run(Sub()
                f.AutoCQToolStripMenuItem.PerformClick()
                ' Starting auto CQ sends the first round at once, as two lines.
                Assert.Equal(2, Sent().Length)
                Assert.True(f.lblAutoCqTime.Visible)
                ' A second round brings the count to four and ends back in receive.
                Assert.True(WaitFor(Function() Sent().Length = 4 And Not f.MM.bTX, 10))
                ' A received line calling the station stops auto CQ and hides its timer.
                File.AppendAllText(air, "1000 K1ABC DE W2XYZ" & vbLf)
                Assert.True(WaitFor(Function() Not f.lblAutoCqTime.Visible, 3))
                ' A condition that never holds makes this a plain wait of 3, time in which a third
                ' round would be sent if auto CQ were still running.
                WaitFor(Function() False, 3)
            End Sub)
        Assert.Equal(4, Sent().Length)
        CloseProgram(f)
    End Sub

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function

    ''' <summary>
    ''' The modem-control lines of a terminal (TIOCMGET), read through the tests' pty shim.
    ''' </summary>
    <DllImport("ptylines")>
    Private Shared Function ioctl(ByVal fd As Integer, ByVal request As UInteger, ByRef lines As Integer) As Integer
    End Function

    <Fact>
    Public Sub KeyingRaisesRtsOnASocatPty()
        ' A fresh directory holds the pty links so that runs do not collide.
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        ' socat joins two ptys and links them as ptt and rig in that directory.
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & dir & "/ptt pty,raw,echo=0,link=" & dir & "/rig")
        Try
            ' The link appears only once socat has made the ptys.
            Assert.True(WaitFor(Function() File.Exists(dir & "/ptt")))
            SaveStation()
            mySettings.PTTPort = dir & "/ptt"
            mySettings.WriteData()
            ' The test opens the same pty that the program keys, so it can read that terminal's
            ' modem lines.
            Dim fd As Integer = open(dir & "/ptt", 2 Or &H100)
            Dim lines As Integer
            Dim f As Form1 = Start()
            ' Clicking the status label keys the transmitter.
            Run(Sub() f.lblTXRXStatus.PerformClick())
            Assert.Equal(0, ioctl(fd, &H5415, lines))
            ' Of the two bits masked by 6, only 4 is set while keyed.
            Assert.Equal(4, lines And 6)
            Run(Sub() f.lblTXRXStatus.PerformClick())
            ioctl(fd, &H5415, lines)
            ' Unkeying clears both bits.
            Assert.Equal(0, lines And 6)
            CloseProgram(f)
        Finally
            ' Killing socat closes both ptys.
            socat.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ReceivedTextGoesToTheLogFromThePopup()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                ' W2XYY, a backspace and Z arrive; the display applies the backspace and shows
                ' W2XYZ.
                File.AppendAllText(air, "1000 CQ de W2XYY" & vbBack & "Z FN42" & vbLf)
                Assert.True(WaitFor(Function() f.RxBuffer.Text.Contains("FN42")))
                Assert.Contains("CQ de W2XYZ FN42", f.RxBuffer.Text)
                For Each word In {"W2XYZ", "FN42"}
                    ' Each word is selected before the right-click so that the popup's item copies
                    ' that selection.
                    f.RxBuffer.Select(f.RxBuffer.Text.IndexOf(word), word.Length)
                    RightClick(f.RxBuffer)
                    Assert.True(f.LogPopup.Visible)
                    ' The grid item fills edgrid and the call item fills edcall; the grid also
                    ' sets the distance and bearing label.
                    If word = "FN42" Then f.GridSquareToolStripMenuItem.PerformClick() Else f.CallToolStripMenuItem.PerformClick()
                    f.LogPopup.Close()
                Next
                Assert.Equal("W2XYZ", f.edcall.Text)
                Assert.Equal("FN42", f.edgrid.Text)
                Assert.Matches("^\d+ KM @ \d+ Degrees$", f.lblGeo.Text)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub DisplayPropertiesAreAppliedAndKept()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          ' On the font dialog, the size list box reading 10 is
                                          ' set to 14; every dialog, font or not, is then closed
                                          ' with OK.
                                          If d.Text = "Font" Then d.Controls.OfType(Of ListBox).First(Function(b) b.Text = "10").Text = "14"
                                          d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                      End Sub)
                f.RXDisplayPropertiesToolStripMenuItem.PerformClick()
                t.Stop()
                Assert.Equal(14.0F, f.RxBuffer.Font.Size)
                ' Cancelling every TX dialog leaves the TX font at 10.
                t = AnswerDialogs(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
                f.TXDisplayPropertiesToolStripMenuItem.PerformClick()
                t.Stop()
                Assert.Equal(10.0F, f.TxBuffer.Font.Size)
                File.AppendAllText(air, "1000 CQ" & vbLf)
                Assert.True(WaitFor(Function() f.RxBuffer.Text <> ""))
                ' Clearing RX empties the display once a received line has arrived.
                f.ClearRXDisplayToolStripMenuItem.PerformClick()
                Assert.Equal("", f.RxBuffer.Text)
                Type(f.TxBuffer, "TEST")
                f.ClearTXDisplayToolStripMenuItem.PerformClick()
                Assert.Equal("", f.TxBuffer.Text)
                ' Clearing TX also empties the modem's queued count.
                Assert.Equal(0, f.MM.wBufferCount)
            End Sub)
        CloseProgram(f)
        Dim kept As New clsSettings
        kept.ReadData()
        Assert.Equal(14.0F, DeserializeFontObject(kept.RXFont).Size)
        Assert.Equal(Color.White.ToArgb, kept.RXColor)
        Assert.Equal(10.0F, DeserializeFontObject(kept.TXFont).Size)
    End Sub

End Class
