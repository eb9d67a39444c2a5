Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' The program's settings. ReadData and WriteData keep every public property under
''' "PSKExpress\Settings" with GetSetting and SaveSetting; a list is kept one value a line.
''' </summary>
Public Class clsSettings

    ''' <summary>
    ''' The initialisers are the defaults ReadData leaves in place for any value not yet saved.
    ''' Every property with a public setter is stored under its own name, so adding a property here
    ''' adds a stored setting.
    ''' </summary>
    <Category("Station")> Public Property Callsign As String = ""
    <Category("Station")> Public Property FirstName As String = ""
    <Category("Station")> Public Property LastName As String = ""
    <Category("Station")> Public Property Address As String = ""
    <Category("Station")> Public Property QTH As String = ""
    <Category("Station")> Public Property ZipCode As String = ""
    <Category("Station")> Public Property Email As String = ""
    <Category("Station")> Public Property Grid As String = ""
    <Category("Station")> Public Property TenTen As String = ""

    ''' <summary>
    ''' The path is joined without a separator, so UserDataFolder must end with one.
    ''' </summary>
    <Category("Log")> Public Property DataBaseName As String = UserDataFolder & "PSKExpress.db"
    <Category("Log")> Public Property Logname As String = "MainLog"
    <Category("Log")> Public Property Band As Integer = 4
    <Category("Log")> Public Property AutoFill As Boolean = True
    <Category("Log")> Public Property AutoFillRST As Boolean = True
    <Category("Log")> Public Property AutoFillTenTen As Boolean = True
    <Category("Log")> Public Property AutoClearLogFields As Boolean = True
    <Category("Log")> Public Property SerialNumber As Integer = 1
    <Category("Log")> Public Property LastPath As String = ""
    <Category("Log")> Public Property DigitalAwardDirector As String = ""

    <Category("Lookup")> Public Property LookUpType As Integer = 0
    <Category("Lookup")> Public Property CDDrive As String = ""
    <Category("Lookup")> Public Property FCCLocation As String = ""

    ''' <summary>
    ''' The TypeConverter only changes how the value is shown and edited through a type descriptor
    ''' such as a PropertyGrid; ReadData and WriteData still keep the plain integer.
    ''' </summary>
    <Category("Radio"), TypeConverter(GetType(RadioTypeConverter))> Public Property RadioType As Integer = 0
    <Category("Radio")> Public Property RadioPort As String = ""
    <Category("Radio")> Public Property RadioBaud As Integer = 9600
    <Category("Radio")> Public Property RadioDataBits As Integer = 8
    <Category("Radio")> Public Property RadioParity As String = "None"
    <Category("Radio")> Public Property RadioStopBits As Integer = 1
    <Category("Radio")> Public Property RadioTimeout As Integer = 750
    <Category("Radio")> Public Property RadioPacing As Integer = 0
    <Category("Radio")> Public Property RadioDelay As Integer = 0
    <Category("Radio")> Public Property RadioRetry As Integer = 3
    <Category("Radio")> Public Property RadioRTS As String = "Unset"
    <Category("Radio")> Public Property RadioDTR As String = "Unset"
    <Category("Radio")> Public Property CIVAddress As String = ""
    <Category("Radio")> Public Property PTTPort As String = "NONE"
    <Category("Radio")> Public Property PTTDTR As Integer = 0
    <Category("Radio")> Public Property PTTRTS As Integer = 1
    ''' <summary>
    ''' Each of the three lists holds twelve entries, so one index picks the matching entry in all
    ''' three. As String() they are stored one entry per line.
    ''' </summary>
    <Category("Radio")> Public Property AnchorFreqPSK As String() = {"1.838", "3.580", "7.070", "10.142", "14.070", "18.100", "21.070", "24.920", "28.120", "50.290", "144.144", "432.200"}
    <Category("Radio")> Public Property AnchorFreqRTTY As String() = {"1.800", "3.580", "7.080", "10.140", "14.080", "18.100", "21.080", "24.920", "28.080", "50.300", "144.150", "432.300"}
    <Category("Radio")> Public Property AnchorFreqMFSK As String() = {"1.840", "3.583", "7.073", "10.145", "14.073", "18.103", "21.073", "24.923", "28.123", "50.293", "144.147", "432.203"}

    <Category("Cluster")> Public Property Cluster As Integer = 0
    <Category("Cluster")> Public Property ClusterUserID As String = ""
    <Category("Cluster")> Public Property TNCPortName As String = ""
    <Category("Cluster")> Public Property TNCBaud As Integer = 9600
    <Category("Cluster")> Public Property TNCBits As Integer = 8
    <Category("Cluster")> Public Property TNCParity As String = "None"
    <Category("Cluster")> Public Property TNCStop As Integer = 1
    <Category("Cluster")> Public Property DXClusterFormLeft As Integer = 100
    <Category("Cluster")> Public Property DXClusterFormTop As Integer = 100
    <Category("Cluster")> Public Property DXClusterFormWidth As Integer = 700
    <Category("Cluster")> Public Property DXClusterFormHeight As Integer = 500

    <Category("eQSL")> Public Property EQSLuser As String = ""
    <Category("eQSL")> Public Property EQSLPass As String = ""
    <Category("eQSL")> Public Property EQSLQTHName As String = ""
    <Category("eQSL")> Public Property EQSLAutoUpload As Boolean = False
    <Category("eQSL")> Public Property EQSLUrl As String = "https://www.eQSL.cc/qslcard/ImportADIF.cfm"

    <Category("Sound")> Public Property SoundIn As String = ""
    <Category("Sound")> Public Property SoundOut As String = ""
    ''' <summary>
    ''' ReadData and WriteData both use the invariant culture, so a value such as 11025.5
    ''' round-trips on any locale.
    ''' </summary>
    <Category("Sound")> Public Property SampleFreq As Double = 11025
    <Category("Sound")> Public Property OffsetTiming As Integer = 0
    <Category("Sound")> Public Property ATC As Boolean = False
    <Category("Sound")> Public Property DigitalGain As Integer = 128
    <Category("Sound")> Public Property Frequency As Integer = 1000
    <Category("Sound")> Public Property CWID As String = ""
    <Category("Sound")> Public Property CWSpeed As Integer = 20

    ''' <summary>
    ''' Colours are kept as ARGB integers because ReadData can only restore types that
    ''' Convert.ChangeType handles; frmAwards.ChangeColors turns this one back with Color.FromArgb.
    ''' </summary>
    <Category("Display")> Public Property FormBackground As Integer = SystemColors.Control.ToArgb
    ''' <summary>
    ''' Fonts are kept as the text SerializeFontObject makes, for the same reason as the colours.
    ''' </summary>
    <Category("Display")> Public Property RXFont As String = SerializeFontObject(New Font("Courier New", 10))
    <Category("Display")> Public Property RXFontColor As Integer = Color.Black.ToArgb
    <Category("Display")> Public Property RXColor As Integer = Color.White.ToArgb
    <Category("Display")> Public Property TXFont As String = SerializeFontObject(New Font("Courier New", 10))
    <Category("Display")> Public Property TXFontColor As Integer = Color.Black.ToArgb
    <Category("Display")> Public Property TXColor As Integer = Color.White.ToArgb
    <Category("Display")> Public Property LogLabelFont As String = SerializeFontObject(New Font("Microsoft Sans Serif", 8.25))
    <Category("Display")> Public Property LogLabelFontColor As Integer = Color.Black.ToArgb
    <Category("Display")> Public Property LogTextboxFont As String = SerializeFontObject(New Font("Microsoft Sans Serif", 8.25))
    <Category("Display")> Public Property LogTextBoxFontColor As Integer = Color.Black.ToArgb
    <Category("Display")> Public Property WindowsState As Integer = 0

    <Category("Internet")> Public Property AutoSolar As Boolean = False
    <Category("Internet")> Public Property CheckForupdate As Boolean = False
    <Category("Internet")> Public Property SMTPServer As String = "localhost"
    <Category("Internet")> Public Property SMTPPort As Integer = 25

    <Category("Macros")> Public Property MacroIndex As Integer = 0
    ''' <summary>
    ''' This has no initialiser, so it stays Nothing until FillBankNames or ReadData sets it.
    ''' WriteData skips Nothing, so nothing is saved for it before then.
    ''' </summary>
    <Category("Macros")> Public Property MacorBankNames As String()
    ''' <summary>
    ''' Each instance runs the getter and gets its own 30-entry array.
    ''' </summary>
    <Category("Macros")> Public Property MacroId As String() = MacroLabels
    ''' <summary>
    ''' NewMacroId and NewMacroText stay Nothing until fillnewmacros fills them.
    ''' </summary>
    <Category("Macros")> Public Property NewMacroId As String()
    ''' <summary>
    ''' The texts of the macros that MacroId and NewMacroId label; a line break is kept as a
    ''' carriage return. The tokens are listed in the README.
    ''' </summary>
    <Category("Macros")> Public Property MacroText As String() = MacroTexts
    <Category("Macros")> Public Property NewMacroText As String()
    ''' <summary>
    ''' Seconds Auto CQ waits after each CQ for a reply.
    ''' </summary>
    <Category("Macros")> Public Property AutoCQTime As Integer = 30

    ''' <summary>
    ''' These are the default labels for all 30 macros; the same index picks the text in MacroTexts.
    ''' </summary>
    Private Shared ReadOnly Property MacroLabels As String()
        Get
            ' Only indexes 0 to 9 read this array, so it must keep at least ten entries.
            Dim labels As String() = {"CQ", "Answer", "Reply", "Name/QTH", "Rig", "73", "BTU", "Log", "Log/Clear", "CW ID"}
            ' Beyond index 9 the labels cycle through F1 to F10: i = 10 gives "F1", 19 gives
            ' "F10", 20 gives "F1" and 29 gives "F10".
            Return Enumerable.Range(0, 30).Select(Function(i) If(i < 10, labels(i), "F" & (i Mod 10 + 1).ToString)).ToArray
        End Get
    End Property

    Private Shared ReadOnly Property MacroTexts As String()
        Get
            ' The ten texts follow the label order in MacroLabels, so text 0 belongs to "CQ" and
            ' text 9 to "CW ID".
            Dim texts As String() = {
                "<TX>" & vbCr & "CQ CQ CQ de <MYCALL> <MYCALL> <MYCALL>" & vbCr & "CQ CQ CQ de <MYCALL> <MYCALL> <MYCALL> pse k" & vbCr & "<RX>",
                "<TX>" & vbCr & "<CALL> <CALL> de <MYCALL> <MYCALL> <MYCALL> kn" & vbCr & "<RX>",
                "<TX>" & vbCr & "<CALL> de <MYCALL>" & vbCr,
                "Name: <MYNAME>" & vbCr & "QTH: <MYQTH>" & vbCr,
                "Rig: ",
                "Thanks for the QSO <NAME>, 73 <CALL> de <MYCALL> sk" & vbCr & "<RX>",
                "btu <CALL> de <MYCALL> kn" & vbCr & "<RX>",
                "<LOG>", "<LOGCLEAR>", "<CWID>"}
            ' Macros 10 to 29 start empty.
            Return Enumerable.Range(0, 30).Select(Function(i) If(i < 10, texts(i), "")).ToArray
        End Get
    End Property

    Public Sub FillBankNames()
        ' This replaces any bank names, including ones ReadData has loaded.
        MacorBankNames = {"Bank 1", "Bank 2", "Bank 3", "Bank 4", "Bank 5", "Bank 6"}
    End Sub

    Public Sub fillnewmacros()
        ' The index scheme matches MacroLabels beyond its first ten: i = 0 gives "F1", i = 9 gives
        ' "F10" and i = 10 gives "F1" again.
        NewMacroId = Enumerable.Range(0, 30).Select(Function(i) "F" & (i Mod 10 + 1).ToString).ToArray
        NewMacroText = Enumerable.Repeat("", 30).ToArray
    End Sub

    ''' <summary>
    ''' A copy whose lists are copies too, for editing without touching these values.
    ''' </summary>
    Public Function Clone() As clsSettings
        ' MemberwiseClone copies each backing field, so value types and strings are independent
        ' but both objects would still share each array.
        Dim copy As clsSettings = CType(MemberwiseClone(), clsSettings)
        ' Only String() properties need a copy; every other kept property is a value type or an
        ' immutable String.
        For Each p As PropertyInfo In Kept().Where(Function(k) k.PropertyType Is GetType(String()))
            ' Array.Clone is shallow, which is enough for strings. An array that is Nothing stays
            ' Nothing in the copy.
            If p.GetValue(Me) IsNot Nothing Then p.SetValue(copy, CType(p.GetValue(Me), String()).Clone)
        Next
        Return copy
    End Function

    ''' <summary>
    ''' Clone, ReadData and WriteData all use this one set of properties, so they always agree on
    ''' which values exist. The set holds public properties with a setter and no index; the Shared
    ''' helpers are private and so fall outside it.
    ''' </summary>
    Private Function Kept() As IEnumerable(Of PropertyInfo)
        Return Me.GetType.GetProperties.Where(Function(p) p.CanWrite And p.GetIndexParameters.Length = 0)
    End Function

    Public Sub ReadData()
        For Each p As PropertyInfo In Kept()
            ' vbNullChar marks a value that was never saved, so a saved empty string, such as a
            ' blank Callsign, is still applied.
            Dim value As String = GetSetting("PSKExpress", "Settings", p.Name, vbNullChar)
            If value = vbNullChar Then Continue For
            If p.PropertyType Is GetType(String()) Then
                ' Splitting on vbLf with StringSplitOptions.None keeps empty entries, so 30 macro
                ' texts with blanks read back as 30. The carriage returns inside MacroText entries
                ' do not split them. A saved empty list, written as "", reads back as one empty
                ' entry.
                p.SetValue(Me, value.Split(New String() {vbLf}, StringSplitOptions.None))
            Else
                ' Parsing uses the invariant culture: "True" becomes a Boolean and "11025" a
                ' Double. Text that does not fit the type throws here, which stops the loop and
                ' leaves the remaining properties at their defaults.
                p.SetValue(Me, Convert.ChangeType(value, p.PropertyType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub

    Public Sub WriteData()
        For Each p As PropertyInfo In Kept()
            Dim value As Object = p.GetValue(Me)
            ' A Nothing value is not written, so any value saved earlier stays in the store and is
            ' read back next time.
            If value Is Nothing Then Continue For
            If TypeOf value Is String() Then
                ' This Join pairs with the Split in ReadData; an entry that itself contained vbLf
                ' would come back as two entries.
                SaveSetting("PSKExpress", "Settings", p.Name, String.Join(vbLf, CType(value, String())))
            Else
                ' The invariant culture keeps a Double such as 11025.5 written with a dot, which
                ' is what ReadData parses.
                SaveSetting("PSKExpress", "Settings", p.Name, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub

End Class
