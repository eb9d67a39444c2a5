' Keeps the main form's mode and speed choices in step with the MMVARI control, fills in a grid
' square and distance and bearing from a chosen county, and saves the waterfall palette. Choosing
' a mode refills cboSpeed from one of the speed arrays and sets MM.strMode(0). Choosing a speed
' writes MM.dblSpeed(0), and the control's OnSpeed event writes its speed back into cboSpeed. The
' constructor sets the mode first and the speed second, so the speed list is already filled when
' index 2 is chosen.
Imports AxMMVARILib

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These arrays are the cboSpeed items for each group of modes, so their order decides what an
    ''' index picks; index 2 of the PSK list is 31.25.
    ''' </summary>
    Dim pskspeeds() As String = {"15.625", "20.0", "31.25", "62.5", "93.75", "125.0", "250.0"}
    Dim rttyspeeds() As String = {"45.45", "75.0", "110.0"}
    Dim mfskspeeds() As String = {"3.9063", "7.8125", "10.767", "15.625", "21.533", "31.25", "32.0", "62.5"}

    Private ftp As New FTPclient
    Private LastLookupResults As String = ""
    Private ManualUpdateCheck As Boolean = False
    Private ProcessingMacro As Boolean = False

    Public WithEvents myrig As New rigAPI(0)

    Dim CWMode As Boolean = False
    Dim MySerialPort As New PTTPort
    Private osPlatform As String = My.Computer.Info.OSPlatform
    Private osVersion As String = My.Computer.Info.OSVersion

    Dim appEnabled As Boolean = False

    Private WithEvents oLookup As New LookupClass

    Dim MacroButtons(9) As System.Windows.Forms.Button
    Dim Notches(6) As ToolStripMenuItem
    Dim ContestMode = False
    Dim ContestClient_Username As String = ""

    Public MacroBtn(9) As Button
    Public frmChannelEnable(4) As Boolean
    Public previousChar(4) As Integer
    Public frmChannels(4) As Channels

    Dim RTTYShift(6) As ToolStripMenuItem

    'AutoCQ variables
    Dim AutoCQEnable As Boolean = False
    Dim AutoCQPortEnable As Boolean = False
    Dim AutoCQPortTimer As Integer = 0
    Dim AutoCQTimeOut As Integer = 0
    Public UseSerialNumber As Boolean = False

    Private Sub cbocounty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbocounty.SelectedIndexChanged
        Dim County_Lat As Single
        Dim County_Lon As Single
        Dim County_Grid As String
        Dim DistanceString As String
        Dim AzimuthString As String
        Dim sqlstring As String
        Dim dtgeo As DataTable

        ' Nothing happens when no county is selected or a grid is already in edgrid, so a grid
        ' typed by hand is never overwritten.
        If cbocounty.SelectedIndex = -1 Then
            Exit Sub
        End If

        If edgrid.Text <> "" Then
            Exit Sub
        End If

        Dim State_CountyLookup As String = cbostate.SelectedItem.ToString.ToLower
        ' The state name is lowercased, and single quotes in both names are doubled so they stay
        ' inside the SQL string literals.
        sqlstring = "select * from county where state='" & Replace(State_CountyLookup, "'", "''") & "' and name = '" & Replace(CStr(cbocounty.SelectedItem), "'", "''") & "'"
        dtgeo = myData.GetDataTable(sqlstring, PKDB, "county")
        ' When no county row matches, the grid and the distance label keep their old values.
        If dtgeo.Rows.Count > 0 Then
            County_Lat = dtgeo.Rows(0)("latitude")
            County_Lon = dtgeo.Rows(0)("longitude")
            County_Grid = Module1.LatLon2Grid(County_Lat, County_Lon)
            Me.edgrid.Text = County_Grid

            ' CInt rounds both figures to whole numbers, measured from the station's own grid to
            ' the county's grid.
            DistanceString = CInt(MaidenheadLocator.Distance(Module1.mySettings.Grid, County_Grid)).ToString
            AzimuthString = CInt(MaidenheadLocator.Azimuth(Module1.mySettings.Grid, County_Grid)).ToString
            Me.lblGeo.Text = DistanceString & " KM @ " & AzimuthString & " Degrees"
            ' This keeps the label's right edge at x 650; a label 150 wide gets Left 500.
            Me.lblGeo.Left = 650 - Me.lblGeo.Width
        End If

    End Sub

    Private Sub SaveWaterPlateleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveWaterPlateleToolStripMenuItem.Click
        Dim wp(254) As String

        Dim Alpha As Byte
        Dim Red As Byte
        Dim Green As Byte
        Dim Blue As Byte

        ' Palette entries 0 to 254 become 255 lines of the form "A,R,G,B", so opaque red is
        ' written as "255,255,0,0".
        For i = 0 To 254
            Alpha = mmv.WaterPalette(i).A
            Red = mmv.WaterPalette(i).R
            Green = mmv.WaterPalette(i).G
            Blue = mmv.WaterPalette(i).B
            wp(i) = Alpha.ToString & "," & Red.ToString & "," & Green.ToString & "," & Blue.ToString

        Next

        ' The file name is added straight onto UserDataFolder, so that folder path must end with a
        ' separator.
        IO.File.WriteAllLines(UserDataFolder & "WaterPalette", wp)

    End Sub

    Public Sub New()
        InitializeComponent()
        cboMode.SelectedIndex = 0
        ' Index 2 picks 31.25 from the PSK list that the mode change has just loaded.
        cboSpeed.SelectedIndex = 2
        lblmmVersion.Text = "MMVARI " & MM.strVersion
    End Sub

    Private Sub cboMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMode.SelectedIndexChanged
        cboSpeed.Items.Clear()

        ' Indexes 0, 5 and 6 use the PSK list, 1 and 2 the RTTY list, and 3 and 4 the MFSK list.
        ' Any other index counts as CW, which leaves cboSpeed empty and hidden and sets the engine
        ' mode to "bpsk".
        Select Case cboMode.SelectedIndex
            Case 0, 5, 6
                cboSpeed.Items.AddRange(pskspeeds)
                CWMode = False
            Case 1, 2
                cboSpeed.Items.AddRange(rttyspeeds)
                CWMode = False
            Case 3, 4
                cboSpeed.Items.AddRange(mfskspeeds)
                CWMode = False
            Case Else
                CWMode = True
        End Select

        If CWMode = False Then
            MM.strMode(0) = cboMode.SelectedItem
        Else
            MM.strMode(0) = "bpsk"
        End If

        cboSpeed.Visible = Not CWMode
    End Sub

    Private Sub MM_OnSpeed(sender As Object, e As _DMMVARIEvents_OnSpeedEvent) Handles MM.OnSpeed
        ' Str adds a leading space to positive numbers, so 31.25 is shown as " 31.25".
        cboSpeed.Text = Str(e.dblSpeed)
    End Sub

    Private Sub cboSpeed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSpeed.SelectedIndexChanged
        ' Val reads the listed speeds with a dot as the decimal separator whatever the culture.
        MM.dblSpeed(0) = Val(cboSpeed.SelectedItem)
    End Sub

End Class
