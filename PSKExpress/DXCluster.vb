''' <summary>
''' Connects to a DX cluster, shows its text, and turns spot lines into rows of a list. Load reads
''' the chosen cluster entry. A host containing "localhost" opens a serial TNC; any other host opens
''' a socket connection. Socket data goes to rxBuffer and to ShowDXBuffer. Timer1 then takes one
''' line per tick, parses it, and FillListView adds the spot. Typed lines, macro buttons and SendDX
''' all send through the link that isTNC selects. FormClosed saves the settings and macros and
''' closes that link, and selecting a row can tune the rig.
''' </summary>
Public Class DXCluster
    ''' <summary>
    ''' Ten macro buttons, indexed 0 to 9 to match the first ten ClusterMacros entries. Load fills
    ''' this array, so it is empty until then.
    ''' </summary>
    Private Macro(9) As Button
    Private WithEvents Cluster As New SocketClient
    ''' <summary>
    ''' Set once in Load. Every send and the shutdown in FormClosed branch on it to pick the serial
    ''' TNC or the socket.
    ''' </summary>
    Private isTNC As Boolean = False
    Private tnc As New vbSerialComm
    Private rtext As String = ""

    Private ShowDX As Boolean = False
    Private ShowDXString As String
    ''' <summary>
    ''' Starts with no entries. It holds the received text split on CR, and its last entry is the
    ''' line still arriving.
    ''' </summary>
    Private ShowDXBuffer(-1) As String

    Private Sub DXCluster_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops ticks before the link closes, so no line is parsed during teardown.
        Timer1.Enabled = False
        mySettings.DXClusterFormLeft = Me.Left
        mySettings.DXClusterFormTop = Me.Top
        mySettings.DXClusterFormHeight = Me.Height
        mySettings.DXClusterFormWidth = Me.Width

        ' Writes the macros back as one "label|command" entry per line.
        System.IO.File.WriteAllLines(CommonFolder & "clustermacros.txt", ClusterMacros)
        ' Closes only the link that Load opened. The socket gets "bye" before it disconnects.
        If isTNC Then
            tnc.ClosePort()
        Else
            Cluster.SendData("bye" & vbCrLf)
            Cluster.Disconnect()
        End If
        WriteWindowLocation(Me)
        Form1.mnuOptionsDXSpot.Enabled = False
    End Sub

    Private Sub DXCluster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeColors()
        ListView1.Columns.Add("Call", 72, HorizontalAlignment.Left)
        ListView1.Columns.Add("Frequency", 72, HorizontalAlignment.Left)
        ListView1.Columns.Add("Date", 80, HorizontalAlignment.Left)
        ListView1.Columns.Add("Time", 66, HorizontalAlignment.Left)
        ListView1.Columns.Add("Comments", 260, HorizontalAlignment.Left)
        ListView1.Columns.Add("Spotter", 80, HorizontalAlignment.Left)

        Dim hostName, Host As String
        Dim portNumber As Integer
        Dim i As Integer
        ReadWindowLocation(Me)

        ' ClusterList entries are comma-separated, and the second field is the host. An entry
        ' without a comma throws here.
        Host = ClusterList(mySettings.Cluster).Split(",")(1)


        ' Any host text containing "localhost" uses the serial TNC, and no socket is opened.
        If Host.Contains("localhost") Then
            isTNC = True
            opentnc()
        Else
            ' "host:port" splits into hostName and portNumber; without a colon portNumber defaults to
            ' 23.
            If Host.Contains(":") Then
                hostName = Host.Split(":")(0)
                ' Val gives 0 when the text after the colon is not numeric.
                portNumber = Val(Host.Split(":")(1))
            Else
                hostName = Host
                portNumber = 23
            End If

            isTNC = False
            Cluster.Connect(hostName, portNumber)
        End If

        Macro(0) = btnMacro1
        Macro(1) = btnMacro2
        Macro(2) = btnMacro3
        Macro(3) = btnMacro4
        Macro(4) = btnMacro5
        Macro(5) = btnMacro6
        Macro(6) = btnMacro7
        Macro(7) = btnMacro8
        Macro(8) = btnMacro9
        Macro(9) = btnMacro10

        For i = 0 To 9
            'find all the buttons associated with macros and label them with the macro text. Buttons start at btnMacro1
            Macro(i).Text = ClusterMacros(i).Split("|")(0)
        Next

        ' Parsing starts only after the columns exist and the link is open.
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Handles socket data only. In TNC mode the serial class writes to rxBuffer itself.
    ''' </summary>
    Private Sub cluster_Receive(ByVal receiveData As String, ByVal bytes As Integer, ByVal time As String) Handles Cluster.onDataArrival
        rxBuffer.AppendText(receiveData)

        ' Both prompts are answered with the same user ID. A chunk containing both words sends it
        ' twice.
        If receiveData.Contains("enter your call") Then
            Cluster.SendData(mySettings.ClusterUserID & vbCrLf)

        End If

        If receiveData.Contains("password") Then
            Cluster.SendData(mySettings.ClusterUserID & vbCrLf)

        End If

        ' The buffer is rejoined, the chunk is appended and the whole is split on CR. This lets a
        ' line cut across chunks be rebuilt. Example: {"abc"} plus "de"+CR+LF gives "abcde"+CR+LF,
        ' which splits to {"abcde", LF}. The leading LF is what Timer1 trims.
        ShowDXString = String.Join(vbCrLf, ShowDXBuffer)
        ShowDXString &= receiveData
        ShowDXBuffer = ShowDXString.Split(Chr(13))

        rxBuffer.SelectionStart = rxBuffer.TextLength
        rxBuffer.ScrollToCaret()
        ' Focus moves to rxBuffer on every chunk that arrives.
        rxBuffer.Focus()
    End Sub

    Private Sub txbuffer_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txbuffer.KeyUp
        ' KeyUp comes after Enter has inserted the new line. So the line just typed is second from
        ' the end of Lines, as long as the caret was at the end.
        If e.KeyData = Keys.Enter Then

            Select Case isTNC
                Case True
                    tnc.WriteData(txbuffer.Lines(txbuffer.Lines.Length - 2) & vbCrLf)
                Case False
                    Cluster.SendData(txbuffer.Lines(txbuffer.Lines.Length - 2) & vbCrLf)
            End Select

        End If
    End Sub

    Private Sub Button1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMacro1.MouseUp, btnMacro2.MouseUp, btnMacro3.MouseUp, btnMacro4.MouseUp, btnMacro5.MouseUp, btnMacro6.MouseUp, btnMacro7.MouseUp, btnMacro8.MouseUp, btnMacro9.MouseUp, btnMacro10.MouseUp
        Dim cmd As String
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Tag holds the macro index. The split count of 2 keeps any further "|" inside the
            ' command, so "Show|sh/dx 20" sends "sh/dx 20". An entry without "|" throws.
            cmd = ClusterMacros(CInt(DirectCast(sender, Button).Tag)).Split(New Char() {"|"c}, 2)(1)

            If isTNC Then
                tnc.WriteData(cmd & vbCrLf)
            Else
                Cluster.SendData(cmd & vbCrLf)
            End If

        Else
            ' Any button other than left opens the editor for that macro. On OK all ten labels are
            ' refreshed, because the editor changes ClusterMacros.
            ClusterMacroEditorvb.MacroId = CInt(DirectCast(sender, Button).Tag)
            Select Case ClusterMacroEditorvb.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    Dim m As Integer
                    For m = 0 To 9
                        'find all the buttons associated with macros and label them with the macro text. Buttons start at btnMacro1
                        Macro(m).Text = ClusterMacros(m).Split("|")(0)
                    Next
            End Select
        End If

    End Sub

    Private Sub opentnc()
        ' Received serial text is written straight into rxBuffer.
        tnc.DisplayWindow = rxBuffer
        tnc.BaudRate = mySettings.TNCBaud.ToString()
        tnc.PortName = mySettings.TNCPortName
        tnc.DataBits = mySettings.TNCBits.ToString()
        tnc.Parity = mySettings.TNCParity
        tnc.StopBits = mySettings.TNCStop.ToString()
        tnc.CurrentTransmissionType = vbSerialComm.TransmissionType.Text
        tnc.OpenPort()
        ' Sends "restart" to the TNC right after the port opens.
        tnc.WriteData("restart" & vbCrLf)
    End Sub


    ''' <summary>
    ''' spot must hold at least six entries; an empty first entry adds nothing. dir 0 appends, any
    ''' other value inserts at the top.
    ''' </summary>
    Private Sub FillListView(ByVal spot() As String, ByVal dir As Integer)
        If spot(0) = Nothing Then Exit Sub
        Select Case spot(0)
        End Select
        Dim lvitem = New ListViewItem
        ' Entries 0 to 5 map in order to the Call, Frequency, Date, Time, Comments and Spotter
        ' columns.
        lvitem.Text = spot(0)
        lvitem.SubItems.Add(spot(1))
        lvitem.SubItems.Add(spot(2))
        lvitem.SubItems.Add(spot(3))
        lvitem.SubItems.Add(spot(4))
        lvitem.SubItems.Add(spot(5))
        If dir = 0 Then
            ListView1.Items.Add(lvitem)
        Else
            ListView1.Items.Insert(0, lvitem)
        End If
    End Sub

    ''' <summary>
    ''' Each tick parses and removes only the first buffered line, so a burst of spots drains at one
    ''' line per tick. The last entry is the line still being received and waits for its end.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim spot(5) As String
        ' More than one entry means at least one complete line is ready.
        If ShowDXBuffer.Length > 1 Then
            ' Trimming CR, then LF, then CR removes the LF left at the start of each entry by the
            ' CR split.
            Dim tempLine As String = ShowDXBuffer(0).Trim(Chr(13)).Trim(Chr(10)).Trim(Chr(13))

            ' Relies on the fixed-column "DX de" layout; a shorter line is not a spot and is only
            ' removed.
            If tempLine.Contains("DX de") And tempLine.Trim(" ").Length > 0 And tempLine.Length >= 75 And Not tempLine.Contains("->") Then
                ' The date is today's UTC date, not a value from the line. The time is read from
                ' columns 70 to 74.
                spot(2) = Date.UtcNow.ToString("dd-MMM-yyyy")
                spot(3) = tempLine.Substring(70, 5).Trim(" ")
                ' The spotter is columns 6 to 15 with the colon removed.
                spot(5) = tempLine.Substring(6, 10).Replace(":", "").Trim(" ")
                spot(1) = tempLine.Substring(17, 8).Trim(" ")
                spot(0) = tempLine.Substring(26, 13).Trim(" ")
                spot(4) = tempLine.Substring(40, 24).Trim(" ")

                ' Live spots are inserted at the top, so the newest is first.
                FillListView(spot, 1)

            ElseIf tempLine.Contains("<") And tempLine.Contains(">") And tempLine.Trim(" ").Length > 0 And tempLine.Length >= 65 And Not tempLine.Contains("->") Then
                ' A listing line has fixed columns: frequency 0 to 8, call 10 to 20, date 22 to
                ' 32, time 34 to 38, comment 41 to 64. The spotter is everything after the first
                ' "<". These rows are appended, so the listing keeps its order.
                spot(0) = tempLine.Substring(10, 11).Trim(" ")
                spot(1) = tempLine.Substring(0, 9).Trim(" ")
                spot(2) = tempLine.Substring(22, 11).Trim(" ")
                spot(3) = tempLine.Substring(34, 5).Trim(" ")
                spot(4) = tempLine.Substring(41, 24).Trim(" ")
                spot(5) = tempLine.Substring(tempLine.IndexOf("<") + 1).Trim(">").Trim(" ")

                FillListView(spot, 0)

            End If
            ' The first entry is removed whether it parsed or not, so lines that are not spots are
            ' dropped.
            Dim bufferList As New ArrayList
            bufferList.AddRange(ShowDXBuffer)
            bufferList.RemoveAt(0)
            ShowDXBuffer = bufferList.ToArray(GetType(String))

        End If
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        If e.IsSelected = True Then
            Dim f As Double
            ' The Frequency column is multiplied by 1000 before tuning, e.g. 14074.0 becomes
            ' 14074000. The dot is the decimal separator whatever the culture; text that is not
            ' numeric throws here.
            f = Double.Parse(e.Item.SubItems(1).Text, Globalization.CultureInfo.InvariantCulture)
            ' Without CAT the selection only highlights the row.
            If CATEnable Then
                Form1.myrig.Rig_Frequency = f * 1000
            End If

        End If
    End Sub

    Public Sub SendDX(ByVal callsign As String, ByVal freq As String, ByVal comment As String)
        ' Builds a command like "DX 14074.0 CALL comment", with the frequency and call exactly as
        ' passed in.
        Dim command As String = "DX " & freq & " " & callsign & " " & comment
        If isTNC Then
            tnc.WriteData(command & vbCrLf)

        Else
            Cluster.SendData(command & vbCrLf)
        End If
    End Sub

    Public Sub ChangeColors()

        ' FormBackground is stored as an ARGB integer. Load calls this, and it is public so the
        ' colour can be refreshed from outside the form.
        Me.BackColor = Color.FromArgb(mySettings.FormBackground)

    End Sub

End Class
