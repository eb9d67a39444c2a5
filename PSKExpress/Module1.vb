Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Program-wide settings, lists and helpers shared by every form.
''' </summary>
Public Module Module1

    Public myData As New DataAccess
    Public MyRegistration As New clsRegistration
    Public mylookup As New LookupClass
    Public MyPtt As New PTTPort
    Public MyMixer As soundAPI

    ''' <summary>
    ''' The program's data files ship in a Data folder beside the program.
    ''' </summary>
    Public cf1 As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location), "Data")
    Public CommonFolder As String = cf1 & Path.DirectorySeparatorChar
    Public UserDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PSKExpress") & Path.DirectorySeparatorChar
    Public MyDocumentsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    Public TempFolder As String = Path.GetTempPath.TrimEnd(Path.DirectorySeparatorChar)
    Public PKDB As String = CommonFolder & "PKDB.db"

    ''' <summary>
    ''' Declared after the folders, whose values its defaults use.
    ''' </summary>
    Public mySettings As New clsSettings

    Public DialogFilter As String = "SQLite Database (*.db)|*.db|All files (*.*)|*.*"
    Public InvaldiCharacters As String() = {" ", "-", "/", "\", ".", ",", "'", """", "(", ")", "[", "]", "+", "*", "&", "%", "!", "?", "<", ">", "=", ";", ":"}

    Public TableList As New ArrayList
    Public CountryList As String() = {}
    Public USStateList As String() = {}
    ''' <summary>
    ''' hamlib's rig models as "model,maker model"; mySettings.RadioType indexes this list.
    ''' </summary>
    Public RadioList As String() = {}
    ''' <summary>
    ''' Each model's mode names, comma-separated, keyed by the model number as text.
    ''' </summary>
    Public RadioModeList As New rigAPI.RigModes
    Public ClusterList As String() = {}
    Public ClusterMacros As String() = {}
    Public EPC As New Dictionary(Of String, String)
    Public p070 As New Dictionary(Of String, String)
    Public tenten As New Dictionary(Of String, String)
    Public vp As New Dictionary(Of String, String)
    Public pfx As New Hashtable

    Public CATEnable As Boolean = False
    Public isVista As Boolean = False
    Public CurrentCallsign As String = ""
    Public pworkIsHandleCreated As Boolean = False
    Public frmlookIsHandleCreated As Boolean = False
    Public LastErrorMsg As String = ""
    Public MyVersionInfo As String = ""

    ''' <summary>
    ''' Reads the data files of CommonFolder: countries, US states, clusters, cluster macros, the
    ''' EPC, 070, Ten-Ten and VP numbers, and the prefix table of PKDB.
    ''' </summary>
    Public Sub ReadData()
        CountryList = ReadLines("countries.txt")
        USStateList = ReadLines("states.txt")
        ClusterList = ReadLines("clusters.txt")
        ClusterMacros = ReadLines("clustermacros.txt")
        ReadPairs("epc.txt", EPC)
        ReadPairs("070.txt", p070)
        ReadPairs("tenten.txt", tenten)
        ReadPairs("vp.txt", vp)
        pfx.Clear()
        For Each row As DataRow In myData.GetDataTable("select old, prefix from prefix", PKDB, "prefix").Rows
            pfx(row("old").ToString) = row("prefix").ToString
        Next
    End Sub

    Private Function ReadLines(ByVal name As String) As String()
        If Not FileExists(CommonFolder & name) Then Return New String() {}
        Return File.ReadAllLines(CommonFolder & name).Where(Function(l) l.Trim <> "").ToArray
    End Function

    ''' <summary>
    ''' Each line of the file is "key,value".
    ''' </summary>
    Private Sub ReadPairs(ByVal name As String, ByVal list As Dictionary(Of String, String))
        list.Clear()
        For Each line As String In ReadLines(name)
            Dim parts As String() = line.Split(","c)
            If parts.Length > 1 Then list(parts(0).Trim) = parts(1).Trim
        Next
    End Sub

    ''' <summary>
    ''' Fills RadioList ("model,maker model") and RadioModeList (model to its mode names) from
    ''' hamlib's rig list.
    ''' </summary>
    Public Sub ReadModeList()
        RadioList = rigAPI.RigList()
        RadioModeList = rigAPI.RigModeList()
    End Sub

    Public Function ReadCounty(ByVal state As String) As String()
        Return ReadLines("county" & Path.DirectorySeparatorChar & state & ".txt")
    End Function

    ''' <summary>
    ''' The station's own call out of a portable call: the longest part between the slashes, so
    ''' K1ABC/P and VE3/K1ABC both give K1ABC.
    ''' </summary>
    Public Function ParseCallsign(ByVal callsign As String) As String
        Dim best As String = ""
        For Each part As String In callsign.ToUpper.Trim.Split("/"c)
            If part.Length > best.Length Then best = part
        Next
        Return best
    End Function

    ''' <summary>
    ''' The country prefix of a call from the prefix table: the longest known beginning of the
    ''' call, or of the prefix before a slash when that is shorter than the call (VE3/K1ABC).
    ''' Returns "" when none is known.
    ''' </summary>
    Public Function GetPrefix(ByVal callsign As String) As String
        Dim c As String = callsign.ToUpper.Trim
        Dim parts As String() = c.Split("/"c)
        If parts.Length > 1 AndAlso parts(0).Length < ParseCallsign(c).Length Then c = parts(0) Else c = ParseCallsign(c)
        For ln As Integer = c.Length To 1 Step -1
            If pfx.Contains(c.Substring(0, ln)) Then Return pfx(c.Substring(0, ln)).ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The country name of a country prefix, or "NOTHING" when PKDB has none.
    ''' </summary>
    Public Function LocateCountry(ByVal prefix As String) As String
        Using cn As New SQLite.SQLiteConnection("Data Source=" & PKDB)
            cn.Open()
            Dim cmd As New SQLite.SQLiteCommand("select name from country where prefix = @prefix", cn)
            cmd.Parameters.AddWithValue("@prefix", prefix)
            Dim result As Object = cmd.ExecuteScalar
            If result Is Nothing OrElse IsDBNull(result) Then Return "NOTHING"
            Return result.ToString
        End Using
    End Function

    ''' <summary>
    ''' The six-character Maidenhead locator of a latitude and longitude in degrees.
    ''' </summary>
    Public Function LatLon2Grid(ByVal latitude As Double, ByVal longitude As Double) As String
        Dim lon As Double = longitude + 180
        Dim lat As Double = latitude + 90
        Dim grid As String = ""
        grid &= Chr(Asc("A") + CInt(Math.Floor(lon / 20))) & Chr(Asc("A") + CInt(Math.Floor(lat / 10)))
        grid &= CInt(Math.Floor((lon Mod 20) / 2)).ToString & CInt(Math.Floor(lat Mod 10)).ToString
        grid &= Chr(Asc("a") + CInt(Math.Floor((lon Mod 2) * 12))) & Chr(Asc("a") + CInt(Math.Floor((lat Mod 1) * 24)))
        Return grid
    End Function

    ''' <summary>
    ''' A log name may hold none of InvaldiCharacters and may not start with a digit.
    ''' </summary>
    Public Function CheckTableName(ByVal name As String) As Boolean
        If name = "" OrElse Char.IsDigit(name(0)) Then Return False
        Return Not InvaldiCharacters.Any(Function(c) name.Contains(c))
    End Function

    Public Function FolderExists(ByVal folder As String) As Boolean
        Return Directory.Exists(folder)
    End Function

    Public Function FileExists(ByVal filename As String) As Boolean
        Return File.Exists(filename)
    End Function

    ''' <summary>
    ''' Keeps a form's position and size under its name.
    ''' </summary>
    Public Sub WriteWindowLocation(ByVal f As Form)
        SaveSetting("PSKExpress", "Windows", f.Name, String.Join(",", f.Left, f.Top, f.Width, f.Height))
    End Sub

    Public Sub ReadWindowLocation(ByVal f As Form)
        Dim place As String() = GetSetting("PSKExpress", "Windows", f.Name, "").Split(","c)
        If place.Length <> 4 Then Exit Sub
        f.StartPosition = FormStartPosition.Manual
        f.SetBounds(CInt(place(0)), CInt(place(1)), CInt(place(2)), CInt(place(3)))
    End Sub

    Public Function SerializeFontObject(ByVal fnt As Font) As String
        Return New FontConverter().ConvertToInvariantString(fnt)
    End Function

    Public Function DeserializeFontObject(ByVal fnt As String) As Font
        Return CType(New FontConverter().ConvertFromInvariantString(fnt), Font)
    End Function

    ''' <summary>
    ''' Writes the grid's rows, with the column names first when header is set; values holding the
    ''' delimiter or a quote are quoted.
    ''' </summary>
    Public Sub ExportDGVToCSV(ByVal filename As String, ByVal dgv As DataGridView, ByVal header As Boolean, ByVal delimiter As String)
        Dim lines As New List(Of String)
        Dim cols = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        If header Then lines.Add(String.Join(delimiter, cols.Select(Function(c) CsvField(c.Name, delimiter))))
        For Each r As DataGridViewRow In dgv.Rows
            If r.IsNewRow Then Continue For
            lines.Add(String.Join(delimiter, cols.Select(Function(c) CsvField(If(r.Cells(c.Index).Value, "").ToString, delimiter))))
        Next
        File.WriteAllLines(filename, lines)
    End Sub

    Private Function CsvField(ByVal value As String, ByVal delimiter As String) As String
        If value.Contains(delimiter) Or value.Contains("""") Or value.Contains(vbLf) Then Return """" & value.Replace("""", """""") & """"
        Return value
    End Function

    ''' <summary>
    ''' One log row as an ADIF record ending in &lt;EOR&gt;; only the columns the row holds and that
    ''' have a value are written.
    ''' </summary>
    Public Function DoRowToADIF(ByVal row As DataRow) As String
        Dim sb As New StringBuilder
        Dim cols As DataColumnCollection = row.Table.Columns
        Dim value = Function(name As String) If(cols.Contains(name) AndAlso Not IsDBNull(row(name)), row(name).ToString, "")
        Dim dt As String = value("date_time")
        If dt.Length >= 16 Then
            AdifField(sb, "QSO_DATE", dt.Substring(0, 10).Replace("-", ""))
            AdifField(sb, "TIME_ON", dt.Substring(11).Replace(":", ""))
        End If
        For Each f As String() In AdifFields
            Dim v As String = value(f(1))
            ' ADIF gives the QSL flags as Y or N and its dates as YYYYMMDD.
            If f(0) Like "*QSL_SENT" Or f(0) Like "*QSL_RCVD" Then v = If(v = "1", "Y", If(v = "", "", "N"))
            If f(0) Like "*QSL?DATE" Then v = v.Replace("-", "")
            AdifField(sb, f(0), v)
        Next
        Return sb.ToString & "<EOR>"
    End Function

    Public Function DoRowToADIF1(ByVal row As DataRow) As String
        Return DoRowToADIF(row)
    End Function

    ''' <summary>
    ''' ADIF field names and the log columns that hold them.
    ''' </summary>
    Public AdifFields As String()() = {
        New String() {"CALL", "callsign"}, New String() {"NAME", "name"}, New String() {"RST_RCVD", "rstrcv"},
        New String() {"RST_SENT", "rstsnt"}, New String() {"BAND", "band"}, New String() {"MODE", "mode"},
        New String() {"COUNTRY", "country"}, New String() {"STATE", "state"}, New String() {"CNTY", "county"},
        New String() {"GRIDSQUARE", "grid"}, New String() {"TEN_TEN", "tenten"}, New String() {"APP_PSKEXPRESS_VP", "vp"},
        New String() {"APP_PSKEXPRESS_EPC", "epc"}, New String() {"APP_PSKEXPRESS_070", "p070"}, New String() {"COMMENT", "comments"},
        New String() {"QSL_SENT", "QSLSent"}, New String() {"QSLSDATE", "QSLSentDate"}, New String() {"QSL_RCVD", "QSLRcvd"},
        New String() {"QSLRDATE", "QSLRcvdDate"}, New String() {"EQSL_QSL_SENT", "EQSLSent"}, New String() {"EQSL_QSLSDATE", "EQSLSentDate"},
        New String() {"EQSL_QSL_RCVD", "EQSLRcvd"}, New String() {"EQSL_QSLRDATE", "EQSLRcvdDate"}, New String() {"LOTW_QSL_SENT", "LOTWSent"},
        New String() {"LOTW_QSLSDATE", "LOTWSentDate"}, New String() {"LOTW_QSL_RCVD", "LOTWRcvd"}, New String() {"LOTW_QSLRDATE", "LOTWRcvdDate"},
        New String() {"STX_STRING", "Exchange_Sent"}, New String() {"SRX_STRING", "Exchange_Rcvd"}}

    Private Sub AdifField(ByVal sb As StringBuilder, ByVal name As String, ByVal value As String)
        If value <> "" Then sb.Append("<" & name & ":" & value.Length.ToString & ">" & value)
    End Sub

    ''' <summary>
    ''' Turns ADIF text into the request address of the eQSL import page: the page's address
    ''' (mySettings.EQSLUrl) with the ADIF, escaped for a URL, as its ADIFData parameter.
    ''' </summary>
    Public Function FlushADIFSymbols(ByVal adif As String) As String
        Return mySettings.EQSLUrl & "?ADIFData=" & Uri.EscapeDataString(adif)
    End Function

    ''' <summary>
    ''' Sends the ADIF of one contact to eQSL. True only when the reply says "1 records added";
    ''' otherwise the reply, or why the service could not be reached, is shown and False returned.
    ''' </summary>
    Public Function sendEQSL(ByVal data As String) As Boolean
        Dim wc As New Net.WebClient
        Dim st As String
        Dim str As String

        str = "An error has occured sending data to the EQSL server" + vbCrLf
        Try
            st = wc.DownloadString(FlushADIFSymbols(data))
        Catch ex As Exception
            str = str + ex.Message
            MessageBox.Show(str, "EQSL Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        If st.Contains("1 records added") Then Return True
        str = str + "The server returned the follow message" + vbCrLf
        str = str + st
        MessageBox.Show(str, "EQSL Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    Public Function SaveTextToFile(ByVal text As String, ByVal filename As String, ByVal errorInfo As String) As Boolean
        Try
            File.WriteAllText(filename, text)
            Return True
        Catch ex As Exception
            LastErrorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mails the text with the file attached through the SMTP server of the settings (SMTPServer,
    ''' SMTPPort). On failure LastErrorMsg says why and False is returned.
    ''' </summary>
    Public Function SendMail(ByVal from As String, ByVal recipient As String, ByVal subject As String, ByVal body As String, ByVal attachment As String) As Boolean
        Try
            Using msg As New MailMessage(from, recipient, subject, body), smtp As New SmtpClient(mySettings.SMTPServer, mySettings.SMTPPort)
                If attachment <> "" Then msg.Attachments.Add(New Attachment(attachment))
                smtp.Send(msg)
            End Using
            Return True
        Catch ex As Exception
            LastErrorMsg = ex.Message
            If ex.InnerException IsNot Nothing Then LastErrorMsg &= " " & ex.InnerException.Message
            Return False
        End Try
    End Function

    Public Function StrToByteArray(ByVal str As String) As Byte()
        Return Encoding.Default.GetBytes(str)
    End Function

    ''' <summary>
    ''' A WM_CHAR backspace sent to a text box deletes its last character.
    ''' </summary>
    Public Function PostMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim box As TextBoxBase = TryCast(Control.FromHandle(New IntPtr(hwnd)), TextBoxBase)
        If box Is Nothing OrElse wMsg <> &H102 OrElse wParam <> 8 OrElse box.TextLength = 0 Then Return 0
        box.Text = box.Text.Substring(0, box.TextLength - 1)
        box.SelectionStart = box.TextLength
        Return 1
    End Function

    Public Function GetSysInfo() As String
        Return My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString & vbCrLf &
            "Runtime: " & If(Type.GetType("Mono.Runtime") IsNot Nothing, "Mono ", ".NET ") & Environment.Version.ToString & vbCrLf &
            "OS: " & My.Computer.Info.OSFullName & " " & My.Computer.Info.OSVersion
    End Function

    ''' <summary>
    ''' Writes a registry key and its values to a .reg file.
    ''' </summary>
    Public Sub ExportRegistry(ByVal filename As String, ByVal key As String)
        Dim lines As New List(Of String) From {"Windows Registry Editor Version 5.00", ""}
        ExportKey(Registry.CurrentUser.OpenSubKey(key.Substring(key.IndexOf("\") + 1)), key, lines)
        File.WriteAllLines(filename, lines, Encoding.Unicode)
    End Sub

    Private Sub ExportKey(ByVal rk As RegistryKey, ByVal name As String, ByVal lines As List(Of String))
        If rk Is Nothing Then Exit Sub
        lines.Add("[" & name & "]")
        For Each v As String In rk.GetValueNames
            lines.Add("""" & RegEscape(v) & """=""" & RegEscape(rk.GetValue(v).ToString) & """")
        Next
        lines.Add("")
        For Each s As String In rk.GetSubKeyNames
            ExportKey(rk.OpenSubKey(s), name & "\" & s, lines)
        Next
    End Sub

    Private Function RegEscape(ByVal s As String) As String
        Return s.Replace("\", "\\").Replace("""", "\""").Replace(vbLf, "\n")
    End Function

    ''' <summary>
    ''' Reads a .reg file written by ExportRegistry back into the current user's registry.
    ''' </summary>
    Public Sub ImportRegistry(ByVal filename As String, ByVal overwrite As Boolean)
        Dim rk As RegistryKey = Nothing
        For Each line As String In File.ReadAllLines(filename)
            If line.StartsWith("[HKEY_CURRENT_USER\") Then
                rk = Registry.CurrentUser.CreateSubKey(line.Substring(19, line.Length - 20))
            ElseIf rk IsNot Nothing AndAlso line.StartsWith("""") Then
                Dim m = System.Text.RegularExpressions.Regex.Match(line, "^""((?:[^""\\]|\\.)*)""=""((?:[^""\\]|\\.)*)""$")
                If m.Success Then
                    Dim name As String = RegUnescape(m.Groups(1).Value)
                    If overwrite Or rk.GetValue(name) Is Nothing Then rk.SetValue(name, RegUnescape(m.Groups(2).Value))
                End If
            End If
        Next
    End Sub

    Private Function RegUnescape(ByVal s As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(s, "\\(.)", Function(m) If(m.Groups(1).Value = "n", vbLf, m.Groups(1).Value))
    End Function

End Module
