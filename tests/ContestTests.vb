Imports PSKExpress

''' <summary>
''' Contest-mode tests on a program started with two temporary files. Lines appended to air appear
''' in the receive window, and what goes out to the modem is read back from tx; both tests see lines
''' that begin with 1000.
''' </summary>
Public Class ContestTests
    Private ReadOnly tx As String = Path.GetTempFileName
    Private ReadOnly air As String = Path.GetTempFileName

    Private Function Start() As Form1
        Return StartOnAir(tx, air)
    End Function

    <Fact>
    Public Sub ContestSerialNumbersCountUpOverLoggedContacts()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                Assert.False(f.ContestSetupToolStripMenuItem.Enabled)
                ' Contest setup is disabled before contest mode is turned on, and turning contest
                ' mode on shows the contest-mode label.
                f.ActivateContestModeToolStripMenuItem.PerformClick()
                Assert.True(f.lblContestMode.Visible)
                ' The answer types 7 as the first serial number. The three contacts logged below
                ' get 007, 008 and 009, zero-padded to three digits, and the sent field then shows
                ' 010.
                Dim t = AnswerDialogs(Sub(d)
                                          d.Controls.OfType(Of TextBox).Single.Text = "7"
                                          d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                      End Sub)
                f.UseSerialNumberToolStripMenuItem.PerformClick()
                t.Stop()
                Assert.True(f.txtExSent.Visible)
                File.AppendAllText(air, "1000 ur 599 012" & vbLf)
                Assert.True(WaitFor(Function() f.RxBuffer.Text.Contains("012")))
                ' Selecting exactly the three characters of 012 before the right click lets the
                ' popup's Exchange Rcvd item copy them into the received-exchange field.
                f.RxBuffer.Select(f.RxBuffer.Text.IndexOf("012"), 3)
                RightClick(f.RxBuffer)
                Assert.True(f.LogPopup.Visible)
                f.ExchangeRcvdToolStripMenuItem.PerformClick()
                f.LogPopup.Close()
                Assert.Equal("012", f.txtExRcvd.Text)
                f.edcall.Text = "W2XYZ"
                f.btnlog.PerformClick()
                f.edcall.Text = "N5TT"
                f.btnlog.PerformClick()
                ' The floating log shares the main window's counter. Its contact takes 009, and
                ' the main window's sent field moves on to 010.
                f.FloatingLogToolStripMenuItem.PerformClick()
                Dim fl As FloatLog = PSKExpress.My.MyProject.Forms.FloatLog
                Assert.True(fl.txtExSent.Visible)
                fl.edcall.Text = "G4AAA"
                fl.btnLog.PerformClick()
                Assert.Equal("010", f.txtExSent.Text)
                fl.Close()
            End Sub)
        CloseProgram(f)
        ' The log is read after the program closes, ordered by pkey so rows come back in logging
        ' order. The first contact carries the received exchange 012.
        Dim rows = myData.GetDataTable("select Exchange_Sent, Exchange_Rcvd from MainLog order by pkey", mySettings.DataBaseName, "MainLog").Rows.Cast(Of DataRow)
        Assert.Equal({"007", "008", "009"}, rows.Select(Function(r) r(0).ToString))
        Assert.Equal("012", rows(0)(1).ToString)
    End Sub

    <Fact>
    Public Sub TxWindowPopupEditsAndPasteSendsToTheModem()
        SaveStation()
        Dim f As Form1 = Start()
        Run(Sub()
                Clipboard.SetText("CQ TEST")
                RightClick(f.TxBuffer)
                Assert.True(f.mnuTXBufferPopup.Visible)
                f.mnuTXbufferPaste.PerformClick()
                Assert.Equal("CQ TEST", f.TxBuffer.Text)
                ' Select(3, 4) covers TEST in CQ TEST, so Delete leaves CQ and its trailing space.
                f.TxBuffer.Select(3, 4)
                f.mnuTXBufferCopy.PerformClick()
                Assert.Equal("TEST", Clipboard.GetText)
                f.mnuTXBufferDelete.PerformClick()
                Assert.Equal("CQ ", f.TxBuffer.Text)
                f.SelectAllToolStripMenuItem.PerformClick()
                f.mnuTXBufferCut.PerformClick()
                Assert.Equal("", f.TxBuffer.Text)
                Assert.Equal("CQ ", Clipboard.GetText)
                f.TXToolStripMenuItem.PerformClick()
                f.RXToolStripMenuItem.PerformClick()
                f.edcall.Text = "W2XYZ"
                f.edname.Text = "Joe"
                f.ClearAllToolStripMenuItem.PerformClick()
                Assert.Equal("", f.edcall.Text & f.edname.Text)
            End Sub)
        Assert.Equal({"1000 CQ TEST"}, File.ReadAllLines(tx))
        CloseProgram(f)
    End Sub
End Class
