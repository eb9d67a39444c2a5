Imports Microsoft.Win32
Imports PSKExpress

Public Class StartTests

    <Fact>
    Public Sub FirstStartOpensTheSettingsDialogAndReachesTheMainWindow()
        ' Passing False lets the delete pass when the key is missing; removing it makes the
        ' program see a first start.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Dim seen As New List(Of Form)
        Dim f As Form1 = Nothing
        Run(Sub()
                ' The settings dialog gets a callsign and grid through its private edited field
                ' and OK; any other dialog is cancelled, and seen records them all.
                Dim t = AnswerDialogs(Sub(d)
                                          If TypeOf d Is userConfig Then
                                              Field(d, "edited").Callsign = "K1ABC"
                                              Field(d, "edited").Grid = "FN31pr"
                                              CType(d, userConfig).OK_Button.PerformClick()
                                          Else
                                              d.DialogResult = DialogResult.Cancel
                                          End If
                                      End Sub, seen)
                ' StartProgram runs inside Run because the first-start dialog opens during
                ' startup.
                f = StartProgram()
                t.Stop()
            End Sub)
        Assert.Contains(seen, Function(d) TypeOf d Is userConfig)
        ' The private appEnabled flag shows the start reached the main window.
        Assert.True(CBool(Field(f, "appEnabled")))
        Assert.Equal("K1ABC", mySettings.Callsign)
        Assert.True(IO.File.Exists(mySettings.DataBaseName))
        CloseProgram(f)
        ' Closing writes the NewConfig value to the ConfigFile section of the program's VB
        ' settings.
        Assert.Equal("2", Interaction.GetSetting("PSKExpress", "ConfigFile", "NewConfig", ""))
    End Sub

    <Fact>
    Public Sub SettingsDialogKeepsWhatOkSaysAndCancelLeaves()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Dim t = AnswerDialogs(Sub(d)
                                          Dim c = CType(d, userConfig)
                                          Field(c, "edited").Callsign = "W2XYZ"
                                          c.OK_Button.PerformClick()
                                      End Sub)
                f.ProgramToolStripMenuItem.PerformClick()
                t.Stop()
                ' The same field change made with Cancel must not reach the settings.
                t = AnswerDialogs(Sub(d)
                                      Field(d, "edited").Callsign = "N0NE"
                                      CType(d, userConfig).Cancel_Button.PerformClick()
                                  End Sub)
                f.ProgramToolStripMenuItem.PerformClick()
                t.Stop()
            End Sub)
        Assert.Equal("W2XYZ", mySettings.Callsign)
        CloseProgram(f)
        ' A fresh clsSettings reading storage shows OK wrote through, not only into the in-memory
        ' settings.
        Dim kept As New clsSettings
        kept.ReadData()
        Assert.Equal("W2XYZ", kept.Callsign)
    End Sub

    <Fact>
    Public Sub SettingsLastBetweenRuns()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' A string, an integer, a boolean and a fractional double check that each kind of value
        ' survives the round trip.
        Dim s As New clsSettings With {.Callsign = "K1ABC", .Band = 8, .AutoFill = False, .SampleFreq = 11100.5}
        s.MacroId(3) = "Name, QTH"
        ' Bank names are filled before writing so there are names to compare after reading.
        s.FillBankNames()
        s.WriteData()
        Dim r As New clsSettings
        r.ReadData()
        Assert.Equal("K1ABC", r.Callsign)
        Assert.Equal(8, r.Band)
        Assert.False(r.AutoFill)
        Assert.Equal(11100.5, r.SampleFreq)
        Assert.Equal(s.MacroId, r.MacroId)
        Assert.Equal(s.MacorBankNames, r.MacorBankNames)
        ' RXFont is never set, so this checks that the default font is written and read back, at
        ' size 10.
        Assert.Equal(s.RXFont, r.RXFont)
        Assert.Equal(10, DeserializeFontObject(r.RXFont).Size)
    End Sub

    <Fact>
    Public Sub ExportedSettingsImportBack()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' Quotes and a backslash in the address are characters an exported .reg file has to
        ' escape.
        Dim s As New clsSettings With {.Callsign = "K1ABC", .Address = "1 Main St ""A"" \ B"}
        s.WriteData()
        Dim file As String = Path.GetTempFileName
        PSKExpress.ExportRegistry(file, "HKEY_CURRENT_USER\" & SettingsKey)
        ' Deleting the key leaves the import as the only source of what is read next.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        PSKExpress.ImportRegistry(file, True)
        Dim r As New clsSettings
        r.ReadData()
        Assert.Equal("K1ABC", r.Callsign)
        Assert.Equal(s.Address, r.Address)
        ' Values left at their defaults before export come back too.
        Assert.Equal(s.MacroId, r.MacroId)
    End Sub

    <Fact>
    Public Sub StateAndCountryFillTheGridAndBearing()
        SaveStation()
        Dim f As Form1 = StartProgram()
        Run(Sub()
                Assert.Contains("Japan", f.cbocountry.Items.Cast(Of String))
                ' Choosing a state fills its grid square, its counties and the distance and
                ' bearing label.
                f.cbostate.SelectedItem = "CT"
                Assert.Equal("FN31po", f.edgrid.Text)
                Assert.Contains("Hartford", f.cbocounty.Items.Cast(Of String))
                Assert.Matches("^\d+ KM @ \d+ Degrees$", f.lblGeo.Text)
                ' The grid is cleared before each choice so the assertion sees only what that
                ' choice wrote.
                f.edgrid.Text = ""
                f.cbocounty.SelectedItem = "Fairfield"
                ' Fairfield county gives the grid computed from 41.2, -73.4.
                Assert.Equal(LatLon2Grid(41.2, -73.4), f.edgrid.Text)
                f.edgrid.Text = ""
                f.cbocountry.SelectedItem = "Japan"
                Assert.Equal("PM95uq", f.edgrid.Text)
            End Sub)
        CloseProgram(f)
    End Sub

    <Fact>
    Public Sub MainWindowPlaceIsKept()
        SaveStation()
        Dim f As Form1 = StartProgram()
        ' Bounds are set on the form's thread; closing saves them and the next start restores
        ' them.
        Run(Sub() f.SetBounds(40, 50, 900, 700))
        CloseProgram(f)
        f = StartProgram()
        Dim b As Rectangle
        Run(Sub() b = f.Bounds)
        CloseProgram(f)
        Assert.Equal(New Rectangle(40, 50, 900, 700), b)
    End Sub
End Class
