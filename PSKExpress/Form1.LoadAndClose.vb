' Handles the main form's startup, shutdown and spectrum redraw. Form1_Load creates folders, reads
' settings and mode lists, puts the macro buttons, notch items and shift items into arrays, and
' opens or creates the log database. It then copies saved settings into the MM control and sets
' appEnabled last. Each MM.OnDrawFFT event redraws the main displays, plus those of every enabled
' channel form, from the same MM handle. Closing first closes all other open forms; FormClosed
' then saves frequency, gain and window placement, writes the settings and turns CAT off.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Math
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.IO

Imports System.IO.Compression
Imports System.Drawing.Graphics
Imports System.Drawing.Text

#End Region

Partial Public Class Form1


#Region "Form1 Objects and Variables"

    Inherits System.Windows.Forms.Form

#Region "Class Declarations"

#End Region



#End Region

#Region "MMVARI Events"

    ''' <summary>
    ''' MM index 0 is the main receiver, and channel form x uses index x + 1, so channel forms 0 to
    ''' 3 map to MM channels 1 to 4. The frmChannelEnable check skips disabled forms. Any exception
    ''' while drawing opens a modal ExceptionHandler dialog, and the handler waits until that dialog
    ''' is dismissed.
    ''' </summary>
    Private Sub MM_OnDrawFFT(ByVal sender As System.Object, ByVal e As AxMMVARILib._DMMVARIEvents_OnDrawFFTEvent) Handles MM.OnDrawFFT

        Dim strIn(2048) As Integer

        Try
            mmv.Draw(MM.dwHandle)

            mml.Draw(MM.dwHandle, 0)
            axAFCErr.DrawFreqErr(MM.dwHandle, 0)
            lblSNStatus.Text = "S/N: " & MM.wSN(0).ToString & " dB"

            For x As Integer = 0 To 3

                If frmChannelEnable(x) Then
                    frmChannels(x).AxXMMVView1.DrawSmallWater(MM.dwHandle, x + 1)
                    frmChannels(x).AxXMMVLvl1.Draw(MM.dwHandle, x + 1)
                    frmChannels(x).statusSN.Text = "S/N: " & MM.wSN(x + 1).ToString & " dB"
                End If
            Next

        Catch ex As Exception
            Dim f As New ExceptionHandler
            f.msg2.Text = ex.Message
            f.TextBox1.Text = ex.StackTrace

            f.ShowDialog()
        End Try

    End Sub

#End Region

#Region "Form Control Events"

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Reads the live carrier and gain back from MM so the next Form1_Load can restore them.
        mySettings.Frequency = MM.wRxCarrier(0)
        mySettings.DigitalGain = MM.wModGain
        If mySettings.LookUpType = 3 Then
            StopFCCLookup()
        End If

        ' A minimized window is restored first, so Normal bounds are written and Normal is saved
        ' as the state. A maximized window skips the location write and saves Maximized, which
        ' Form1_Load checks to maximize again.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        If Me.WindowState = FormWindowState.Normal Then

            WriteWindowLocation(Me)

        End If

        mySettings.WindowsState = CInt(Me.WindowState)

        mySettings.WriteData()

        SaveSetting("PSKExpress", "ConfigFile", "NewConfig", "2")

        If CATEnable Then
            EnableCAT(False)
        End If

    End Sub


    ''' <summary>
    ''' OpenForms is copied into an ArrayList first because closing a form removes it from
    ''' OpenForms, and changing a collection while enumerating it throws. Forms are matched by Name
    ''' through late binding, so any other form with Form1's name stays open.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        Dim allForms As New ArrayList

        allForms.AddRange(My.Application.OpenForms)


        For Each f As Object In allForms
            If f.name <> Me.Name Then f.Close()
        Next

        NotifyIcon1.Visible = False

    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MenuStrip1.Renderer = New clsMenuRenderer
        ToolStrip1.Renderer = New clsToolStripRender
        ' Mono gives a text box its own edit menu, which a right-click opens before the box's
        ' ContextMenuStrip; with that menu set to Nothing, the RX and TX pop-ups open.
        RxBuffer.ContextMenu = Nothing
        TxBuffer.ContextMenu = Nothing

        ' With this set, cross-thread access to controls is no longer reported as an exception.
        ' LoadSolarData runs on its own thread, started near the end of this method.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        MyVersionInfo = GetSysInfo()

        NotifyIcon1.Icon = Icon

        ' The folders must exist before ReadData and mySettings.ReadData run.
        If Not FolderExists(CommonFolder) Then My.Computer.FileSystem.CreateDirectory(CommonFolder)
        If Not FolderExists(UserDataFolder) Then My.Computer.FileSystem.CreateDirectory(UserDataFolder)

        ReadData()
        ReadModeList()

        mySettings.ReadData()

        ' An empty callsign opens the program settings dialog through its menu handler before
        ' loading goes on.
        If mySettings.Callsign = "" Then
            ProgramToolStripMenuItem_Click(Me, Nothing)
        End If

        ' A timeout above 950 is reset to 750. For example, 1000 becomes 750, while 950 is kept.
        If mySettings.RadioTimeout > 950 Then mySettings.RadioTimeout = 750

        ' Modelist gets exactly wModeMax entries, indexed 0 to wModeMax - 1, copied from MM.
        ReDim Modelist(0 To MM.wModeMax - 1)

        For ix As Integer = 0 To MM.wModeMax - 1
            Modelist(ix) = MM.strModeList(ix)
        Next

        Dim a As Integer

        For a = 0 To 9
            MacroButtons(a) = New Button
        Next


        ' Each array index matches its macro number, so the next loop labels button a with
        ' MacroId(a).
        MacroButtons(0) = btnMacro0
        MacroButtons(1) = btnMacro1
        MacroButtons(2) = btnMacro2
        MacroButtons(3) = btnMacro3
        MacroButtons(4) = btnMacro4
        MacroButtons(5) = btnMacro5
        MacroButtons(6) = btnMacro6
        MacroButtons(7) = btnMacro7
        MacroButtons(8) = btnMacro8
        MacroButtons(9) = btnMacro9

        For a = 0 To 9
            MacroButtons(a).Text = mySettings.MacroId(a)
        Next

        If mySettings.NewMacroId Is Nothing Then mySettings.fillnewmacros()

        Notches(0) = mnuNotches1
        Notches(1) = mnuNotches2
        Notches(2) = mnuNotches3
        Notches(3) = mnuNotches4
        Notches(4) = mnuNothces5
        Notches(5) = mnuNotches6
        Notches(6) = mnuNotches7

        ' All four channel forms start disabled, so OnDrawFFT draws none of them until one is
        ' enabled.
        For a = 0 To 3
            frmChannelEnable(a) = False
        Next


        RTTYShift(0) = Shift85
        RTTYShift(1) = Shift170
        RTTYShift(2) = Shift183
        RTTYShift(3) = Shift200
        RTTYShift(4) = Shift425
        RTTYShift(5) = Shift450
        RTTYShift(6) = Shift850

        If mySettings.LastPath = Nothing Then
            mySettings.LastPath = MyDocumentsFolder
        End If


        mylookup.CDDrive = mySettings.CDDrive


        myData.CommonFolder = CommonFolder

        myData.UserDataFolder = UserDataFolder


        mnuOpen.DropDownItems.Clear()

        ' If the database file exists, only its table list is read. Otherwise the log table is
        ' created and the database is opened.
        If File.Exists(mySettings.DataBaseName) Then

            TableList = myData.GetTables

        Else
            myData.CreateNewTable(mySettings.Logname, mySettings.DataBaseName)
            OpenDataBase()

        End If

        Me.Text = "PSKExpress - Database: " & mySettings.DataBaseName & " - Log: " & mySettings.Logname

        If mySettings.AutoFillRST Then
            edrsnt.Text = "599"
            edrstrcv.Text = "599"
        End If


        ' An empty font string leaves the designer font and colors in place. Colors are stored as
        ' ARGB integers.
        If Not mySettings.RXFont = "" Then
            RxBuffer.Font = DeserializeFontObject(mySettings.RXFont)
            RxBuffer.ForeColor = Color.FromArgb(mySettings.RXFontColor)
            RxBuffer.BackColor = Color.FromArgb(mySettings.RXColor)
        End If

        tsCopyright.Text = My.Application.Info.Copyright

        If Not mySettings.TXFont = "" Then
            TxBuffer.Font = DeserializeFontObject(mySettings.TXFont)
            TxBuffer.ForeColor = Color.FromArgb(mySettings.TXFontColor)
            TxBuffer.BackColor = Color.FromArgb(mySettings.TXColor)
        End If

        UpdateLogPanelProperties()

        MM.wModGain = mySettings.DigitalGain
        TrackBar1.Value = mySettings.DigitalGain

        ' MM's own PTT port is set to "NONE", while the COM port and the DTR and RTS lines are
        ' given to MyPtt.
        MM.strPTTPort = "NONE"
        MyPtt.COMPort = mySettings.PTTPort
        MyPtt.DTR = mySettings.PTTDTR <> 0
        MyPtt.RTS = mySettings.PTTRTS <> 0

        MM.wCWSpeed = mySettings.CWSpeed
        MM.bNET = True

        MM.bAFC(0) = False
        MM.wRxCarrier(0) = mySettings.Frequency

        cbocountry.Items.AddRange(CountryList)

        ' All five MM channels, 0 to 4, follow btnAFC. This overrides the False set just above for
        ' channel 0.
        For c As Integer = 0 To 4
            MM.bAFC(c) = btnAFC.Checked
        Next

        ' The first entry of CountryList is removed from the combo box before "United States" is
        ' selected.
        cbocountry.Items.RemoveAt(0)
        cbocountry.SelectedItem = "United States"
        cbostate.Items.AddRange(USStateList)

        ' The saved location is applied first. The state is changed only when Maximized was saved.
        ReadWindowLocation(Me)

        If mySettings.WindowsState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If


        SetSoundCard()


        MM.bRxEnabled(0) = 1

        cbATC.Checked = mySettings.ATC
        udTiming.Value = mySettings.OffsetTiming

        MM.dblSampleFreq = mySettings.SampleFreq

        ' The sample frequency is assigned to MM first, and SetClockAdjust then uses the same
        ' offset and frequency.
        MM.SetClockAdjust(mySettings.OffsetTiming, mySettings.SampleFreq)

        cboband.SelectedIndex = mySettings.Band

        ' Runs after the database has been opened or created, so the log table exists.
        CheckColumns()
        btnClear_Click(Me, Nothing)

        If mySettings.MacorBankNames Is Nothing Then

            mySettings.FillBankNames()
        End If

        cboMacroBanks.Items.Clear()
        cboMacroBanks.Items.AddRange(mySettings.MacorBankNames)

        ' Integer division gives the bank of ten that holds MacroIndex: 14 and 15 give 1.
        cboMacroBanks.SelectedIndex = mySettings.MacroIndex \ 10

        ChangeColors()
        SplashScreen1.Close()

        If mySettings.AutoSolar Then
            ' Solar data loads on a background thread so the form does not wait for it.
            Dim oThread As New Thread(New ThreadStart(AddressOf LoadSolarData))
            oThread.Start()
        End If

        If mySettings.CheckForupdate Then
            ManualUpdateCheck = False
            CheckUpdate()
        End If

        ' Set only after every step above has finished.
        appEnabled = True

    End Sub

    Private Sub CheckColumns()
        Dim query As String
        ' The log name is quoted as an SQL identifier with embedded quotes doubled. For example,
        ' My"Log becomes "My""Log".
        Dim tableName As String = """" & Replace(mySettings.Logname, """", """""") & """"

        ' Only Exchange_Sent is checked. When it is missing, both columns are added; a table with
        ' Exchange_Sent but no Exchange_Rcvd is left unchanged.
        If Not myData.CheckForColumn("Exchange_Sent", mySettings.Logname, mySettings.DataBaseName) Then

            query = "ALTER TABLE " & tableName & " ADD COLUMN Exchange_Sent TEXT"
            myData.ExecuteNonQuery(query, mySettings.DataBaseName)

            query = "ALTER TABLE " & tableName & " ADD COLUMN Exchange_Rcvd TEXT"
            myData.ExecuteNonQuery(query, mySettings.DataBaseName)

        End If


    End Sub

#End Region

#Region "MMVARI Visual Controls and buttons"

    ''' <summary>
    ''' btnWF and btnFFT act as a pair: mmv.wType 1 goes with btnWF and 0 with btnFFT.
    ''' </summary>
    Private Sub btnWF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWF.Click
        btnFFT.Checked = False
        btnWF.Checked = True
        mmv.wType = 1
    End Sub

    ''' <summary>
    ''' MM.wFFTType is set to 0 with btnDB checked, and btnSQ is cleared.
    ''' </summary>
    Private Sub btnDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB.Click
        btnDB.Checked = True
        btnSQ.Checked = False
        MM.wFFTType = 0
    End Sub

    Private Sub btnFFT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFFT.Click
        btnFFT.Checked = True
        btnWF.Checked = False
        mmv.wType = 0
    End Sub

#End Region
End Class
