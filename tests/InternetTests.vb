Imports System.Reflection
Imports System.Reflection.Emit
Imports PSKExpress

''' <summary>
''' The web and FTP sites of the solar data and the updates, on this machine: a web server on port
''' 80 and an FTP server on port 21 serve Root. The run points their host names at 127.0.0.1.
''' </summary>
Public Class LocalSites
    Implements IDisposable
    ''' <summary>
    ''' This is a fresh directory under the temp path, and files written here are served by both
    ''' servers.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
    Private ReadOnly web, ftp As Process

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Root, "files"))
        Directory.CreateDirectory(Path.Combine(Root, "ftpdir", "latest"))
        ' The web server serves Root on port 80, and the FTP server on port 21 uses Root as the
        ' home of the ftpuser account. A file under files/ is therefore reachable both ways.
        web = StartService("/usr/bin/python3", "-m http.server 80 --bind 127.0.0.1 --directory " & Root, 80)
        ftp = StartService("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 21 -d " & Root & " -u ftpuser -P YOUR_FTP_PASSWORD", 21)
    End Sub

    ''' <summary>
    ''' The name is relative to Root and may hold a subdirectory, which must already exist. Only
    ''' files and ftpdir/latest are created.
    ''' </summary>
    Public Sub Put(ByVal name As String, ByVal text As String)
        File.WriteAllText(Path.Combine(Root, name), text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopService(web)
        StopService(ftp)
    End Sub
End Class

''' <summary>
''' As a class fixture, one LocalSites serves every test of this class and is disposed after the
''' last one. Files Put by one test stay for the next, so each test writes the files it reads.
''' </summary>
Public Class InternetTests
    Implements IClassFixture(Of LocalSites)
    Private ReadOnly sites As LocalSites

    Public Sub New(ByVal sites As LocalSites)
        Me.sites = sites
    End Sub

    ''' <summary>
    ''' The message gives flux 152, A-index 6 and K-index 2 for the labels, and its Issued value for
    ''' the date label.
    ''' </summary>
    Private Const Wwv As String = ":Product: Geophysical Alert Message wwv.txt" & vbLf & ":Issued: 2024 Mar 04 2110 UTC" & vbLf &
        "# Prepared by the US Dept. of Commerce, NOAA, Space Weather Prediction Center" & vbLf & "#" & vbLf &
        "#          Geophysical Alert Message" & vbLf & "#" & vbLf & "Solar-terrestrial indices for 04 March follow." & vbLf &
        "Solar flux 152 and estimated planetary A-index 6." & vbLf & "The estimated planetary K-index at 2100 UTC on 04 March was 2." & vbLf & vbLf &
        "No space weather storms were observed for the past 24 hours." & vbLf

    <Fact>
    Public Sub SolarDataShowsOnStartAndFromTheMenu()
        sites.Put("ftpdir/latest/wwv.txt", Wwv)
        SaveStation()
        ' AutoSolar makes the program fetch the message at start, so the labels fill without a
        ' menu click.
        mySettings.AutoSolar = True
        mySettings.WriteData()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Assert.True(WaitFor(Function() f.lblKindex.Text = "2"))
                Assert.Equal({"152", "6", "2024 Mar 04 2110 UTC"}, {f.lblFlux.Text, f.lblAIndex.Text, f.lblSolarDate.Text})
                ' The second message uses mid-latitude wording and a K-index line ending in (4
                ' nT). The labels must still read 68, 3 and 1.
                sites.Put("ftpdir/latest/wwv.txt", Wwv.Replace("152", "68").Replace("estimated planetary A-index 6", "mid-latitude A-index 3").Replace("estimated planetary K-index", "mid-latitude K-index").Replace("was 2.", "was 1 (4 nT)."))
                ' The labels are set on the window's thread.
                Dim setOn As Threading.Thread = Nothing
                ' The handler records the thread that changes lblFlux, so it can be compared with
                ' the thread the test runs on.
                AddHandler f.lblFlux.TextChanged, Sub() setOn = Threading.Thread.CurrentThread
                f.UpdateSolarForcastToolStripMenuItem.PerformClick()
                Assert.True(WaitFor(Function() f.lblKindex.Text = "1"))
                Assert.Same(Threading.Thread.CurrentThread, setOn)
                Assert.Equal({"68", "3"}, {f.lblFlux.Text, f.lblAIndex.Text})
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub SameVersionIsTheLatestAndANewerOneIsDownloadedAndStarted()
        ' The served version equals the running program's version, which the check reports as the
        ' latest.
        sites.Put("files/pskexpressversion.txt", Application.ProductVersion)
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim seen As New List(Of Form)
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d) d.Close(), seen)
                f.CheckForUpdateToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Assert.Equal("You have the latest version", Field(seen.Single, "msgbox_text"))
        ' An update whose file is not served is reported, and the program goes on.
        sites.Put("files/pskexpressversion.txt", "9.9.8")
        Dim said As New List(Of String)
        Run(Sub()
                ' A ten-second timer on the window's thread throws if the download hangs. The
                ' message assertion below shows the reported error is not this one.
                Dim stuck As New System.Windows.Forms.Timer With {.Interval = 10000}
                AddHandler stuck.Tick, Sub()
                                           stuck.Stop()
                                           Throw New TimeoutException("the download never ended")
                                       End Sub
                Dim t = AnswerDialogs(Sub(d)
                                          ' The update offer is accepted and the timer armed. Any
                                          ' other dialog is the program's exception window, whose
                                          ' msg2 text is kept before it is closed.
                                          If TypeOf d Is UpdateDialog Then
                                              stuck.Start()
                                              CType(d, UpdateDialog).OK_Button.PerformClick()
                                          Else
                                              said.Add(CType(d, PSKExpress.ExceptionHandler).msg2.Text)
                                              d.Close()
                                          End If
                                      End Sub)
                f.CheckForUpdateToolStripMenuItem.PerformClick()
                t.Stop()
                stuck.Stop()
            End Sub)
        Assert.DoesNotContain("never ended", said.Single)
        ' The failed download was reported, and the main window stays open.
        Assert.False(f.IsDisposed)
        ' With version 9.9.9 the dialog shows 999 with the dots dropped, and the served installer
        ' is named after that number.
        sites.Put("files/pskexpressversion.txt", "9.9.9")
        SaveInstaller(Path.Combine(sites.Root, "files"), "pskexpress_update_999.exe")
        Dim installed As String = Path.Combine(TempFolder, "pskexpress_update_999.exe")
        ' The installer is deleted first, so equal bytes after the run show it was downloaded
        ' again into TempFolder.
        File.Delete(installed)
        seen.Clear()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim u = CType(d, UpdateDialog)
                                          Assert.Equal("The updated version is: 999", u.Label3.Text)
                                          u.OK_Button.PerformClick()
                                      End Sub, seen)
                f.CheckForUpdateToolStripMenuItem.PerformClick()
                t.Stop()
                PSKExpress.My.MyProject.Forms.Form1 = Nothing
            End Sub)
        Assert.IsType(Of UpdateDialog)(seen.Single)
        Assert.Equal(File.ReadAllBytes(Path.Combine(sites.Root, "files", "pskexpress_update_999.exe")), File.ReadAllBytes(installed))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub FtpClientDownloadsAndKeepsAnExistingFileUnlessToldToOverwrite()
        sites.Put("files/data.txt", "served")
        Dim local As String = Path.GetTempFileName
        ' The host name resolves to this machine for the run, where the FTP server serves Root.
        Dim ftp As New FTPclient With {.Hostname = "ftp.updates.example", .Username = "ftpuser", .Password = "YOUR_FTP_PASSWORD"}
        ' GetTempFileName has already created the local file empty. Without overwrite the download
        ' returns False and leaves it empty; with overwrite it returns True and replaces the
        ' contents.
        Assert.False(ftp.Download("/files/data.txt", local, False))
        Assert.Equal("", File.ReadAllText(local))
        Assert.True(ftp.Download("/files/data.txt", local, True))
        Assert.Equal("served", File.ReadAllText(local))
        ' A missing remote file and a wrong password both give False.
        Assert.False(ftp.Download("/files/none.txt", local, True))
        ftp.Password = "wrong"
        Assert.False(ftp.Download("/files/data.txt", local, True))
    End Sub

    <Fact>
    Public Sub UpdateDatafileUnpacksTheServedZipAndReadsTheNewCountry()
        Dim countries As String = CommonFolder & "countries.txt"
        ' The country list is kept here and restored in Finally, where ReadData reloads it for
        ' later tests.
        Dim kept As String = File.ReadAllText(countries)
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        ' The zipped copy adds Zambia as a last line. The update must unpack it over countries.txt
        ' and refresh CountryList.
        File.WriteAllText(Path.Combine(dir, "countries.txt"), kept.TrimEnd & vbLf & "Zambia" & vbLf)
        ' Passing False for recurse zips only the files directly in dir, so the archive holds
        ' countries.txt at its top level.
        Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(Path.Combine(sites.Root, "files", "pskexpress_data.zip"), dir, False, "")
        SaveStation()
        Dim f As Form1 = StartProgram()
        Try
            Run(Sub() f.UpdateDatafileToolStripMenuItem.PerformClick())
            Assert.Contains("Zambia", CountryList)
            Assert.Contains("Zambia", File.ReadAllLines(countries))
            CloseProgram(f)
        Finally
            File.WriteAllText(countries, kept)
            ReadData()
        End Try
    End Sub

    ''' <summary>
    ''' An installer that does nothing: a program that ends as soon as it starts.
    ''' </summary>
    Private Sub SaveInstaller(ByVal dir As String, ByVal name As String)
        ' Save access lets the assembly be written to dir, and the module's file name is the
        ' installer's name.
        Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("setup"), AssemblyBuilderAccess.Save, dir)
        Dim type As TypeBuilder = asm.DefineDynamicModule("setup", name).DefineType("Setup")
        ' Main is static, takes no arguments and returns nothing. Its body is a single ret, so the
        ' program ends at once.
        Dim main As MethodBuilder = type.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, Nothing, Type.EmptyTypes)
        main.GetILGenerator.Emit(OpCodes.Ret)
        type.CreateType()
        ' Setting the entry point makes Save write a runnable executable rather than a library.
        asm.SetEntryPoint(main)
        asm.Save(name)
    End Sub
End Class

''' <summary>
''' These tests cover the registration dialog, tray behaviour, About and the browser-opening menu
''' items, each on a freshly started program.
''' </summary>
Public Class RegistrationAndTrayTests

    <Fact>
    Public Sub MadeUpCodeIsRefusedAndClearsTheRegistration()
        SaveStation()
        SaveSetting("PSKExpress", "Registration", "Callsign", "K1ABC")
        SaveSetting("PSKExpress", "Registration", "Registered", "True")
        ' A new clsRegistration picks up the Registered flag and call just saved, so the dialog
        ' first reports the program as registered.
        MyRegistration = New clsRegistration
        Dim f As Form1 = StartProgram()
        Dim said As String = ""
        Dim status As String = ""
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          If TypeOf d Is Register Then
                                              Dim r = CType(d, Register)
                                              status = r.lblRegistered.Text
                                              r.txtCallSign.Text = "K1ABC"
                                              r.txtEmail.Text = "k1abc@example.com"
                                              r.txtFirstName.Text = "Ann"
                                              r.txtLastName.Text = "Smith"
                                              ' Every code box gets AB12, which the program
                                              ' refuses. Afterwards both saved settings are
                                              ' cleared: Registered is False and the call is
                                              ' empty.
                                              For Each box In {r.txtRegByte1, r.txtRegByte2, r.txtRegByte3, r.txtRegByte4, r.txtRegByte5, r.txtRegByte6, r.txtRegByte7, r.txtRegByte8}
                                                  box.Text = "AB12"
                                              Next
                                              ' BeginInvoke queues the two clicks on the dialog's
                                              ' message loop to run after this handler returns.
                                              ' The message they lead to then reaches the Else
                                              ' branch.
                                              r.BeginInvoke(Sub()
                                                                r.Button1.PerformClick()
                                                                r.OK_Button.PerformClick()
                                                            End Sub)
                                          Else
                                              said = Field(d, "msgbox_text")
                                              d.Close()
                                          End If
                                      End Sub)
                f.RegisterToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Assert.Equal("This applicaiton is registered", status)
        Assert.Equal("Registration has been unsuccesfull", said)
        Assert.False(MyRegistration.Registered)
        Assert.Equal("False", GetSetting("PSKExpress", "Registration", "Registered", ""))
        Assert.Equal("", GetSetting("PSKExpress", "Registration", "Callsign", "?"))
        CloseProgram(f)
    End Sub

    ''' <summary>
    ''' Minimizing needs a window manager: the test runs one on the display while it lasts.
    ''' </summary>
    <Fact>
    Public Sub MinimizedWindowGoesToTheTrayAndComesBackOrEnds()
        SaveStation()
        Dim rc As String = Path.GetTempFileName
        File.WriteAllText(rc, "<JWM/>")
        ' jwm runs with a minimal configuration. The one-second sleep gives it time to take the
        ' display before the window is minimized.
        Dim wm As Process = Process.Start(New ProcessStartInfo("jwm", "-f " & rc) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True})
        Try
            Threading.Thread.Sleep(1000)
            Dim f As Form1 = StartProgram()
            Run(Sub()
                    f.WindowState = FormWindowState.Minimized
                    ' Minimizing hides the window and shows the tray icon. Restore brings back a
                    ' normal, visible window and hides the icon.
                    Assert.True(WaitFor(Function() Not f.Visible))
                    Assert.True(f.NotifyIcon1.Visible)
                    f.RestoreToolStripMenuItem.PerformClick()
                    Assert.True(WaitFor(Function() f.WindowState = FormWindowState.Normal))
                    Assert.True(f.Visible And Not f.NotifyIcon1.Visible)
                    f.WindowState = FormWindowState.Minimized
                    Assert.True(WaitFor(Function() Not f.Visible))
                    ' Exit from the tray menu disposes the window even while it is minimized.
                    f.ExitToolStripMenuItem1.PerformClick()
                    Assert.True(f.IsDisposed)
                    PSKExpress.My.MyProject.Forms.Form1 = Nothing
                End Sub)
        Finally
            ' The window manager is stopped in Finally, so a failed assertion still leaves the
            ' display without it.
            StopService(wm)
        End Try
        Assert.Equal("2", GetSetting("PSKExpress", "ConfigFile", "NewConfig", ""))
        Assert.Empty(Unexpected)
    End Sub
    <Fact>
    Public Sub AboutShowsTheProgramsNameVersionAndCopyright()
        SaveStation()
        Dim about As String = ""
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          about = d.Text & ": " & CStr(Field(d, "msgbox_text"))
                                          d.Close()
                                      End Sub)
                f.AboutToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        CloseProgram(f)
        Assert.StartsWith("About PSKExpress: PSK Express 1.0.0.0", about)
        Assert.Contains("Copyright", about)
    End Sub
    <Fact>
    Public Sub HelpContentsAndPropNetCallTheBrowser()
        ' No browser opens here (Mono runs no opener for an address): Process.Start fails, and its
        ' error shows that ShowInWebBrowser made the call.
        SaveStation()
        Dim f As Form1 = StartProgram()
        Dim errors As New List(Of Exception)
        Run(Sub()
                ' Each click is caught separately, so the second item still runs after the first
                ' one fails.
                For Each item As ToolStripMenuItem In {f.ContentsToolStripMenuItem, f.CheckPropNETToolStripMenuItem}
                    Try
                        item.PerformClick()
                    Catch ex As Exception
                        errors.Add(ex)
                    End Try
                Next
            End Sub)
        CloseProgram(f)
        Assert.Equal(2, errors.Count)
        Assert.All(errors, Sub(ex)
                               Assert.IsType(Of ComponentModel.Win32Exception)(ex)
                               ' The stack trace must run from Process.Start(String) back to
                               ' Form1.ShowInWebBrowser, which shows both items reached the
                               ' browser call.
                               Assert.Matches("Process\.Start \(System\.String fileName\).*\n.*Form1\.ShowInWebBrowser", ex.StackTrace)
                           End Sub)
        ' The help page file must be present in CommonFolder after the run.
        Assert.True(File.Exists(CommonFolder & "help.html"))
    End Sub

End Class
