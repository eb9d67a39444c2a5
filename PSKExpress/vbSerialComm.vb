Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' Serial line to a TNC. Settings are given as text, as they are kept; what arrives is appended
''' to DisplayWindow.
''' </summary>
Public Class vbSerialComm
    Public Enum TransmissionType
        Text
    End Enum

    Private comPort As New SerialPort

    Property PortName() As String
        Get
            Return fPortName
        End Get
        Set(ByVal Value As String)
            fPortName = Value
        End Set
    End Property
    Dim fPortName As String = ""
    Property BaudRate() As String
        Get
            Return fBaudRate
        End Get
        Set(ByVal Value As String)
            fBaudRate = Value
        End Set
    End Property
    Dim fBaudRate As String = ""
    Property DataBits() As String
        Get
            Return fDataBits
        End Get
        Set(ByVal Value As String)
            fDataBits = Value
        End Set
    End Property
    Dim fDataBits As String = ""
    ''' <summary>
    ''' A System.IO.Ports.Parity name (None, Odd, Even, Mark, Space) or its number.
    ''' </summary>
    Property Parity() As String
        Get
            Return fParity
        End Get
        Set(ByVal Value As String)
            fParity = Value
        End Set
    End Property
    Dim fParity As String = ""
    ''' <summary>
    ''' "1", "1.5" or "2".
    ''' </summary>
    Property StopBits() As String
        Get
            Return fStopBits
        End Get
        Set(ByVal Value As String)
            fStopBits = Value
        End Set
    End Property
    Dim fStopBits As String = ""
    Property DisplayWindow() As TextBoxBase
        Get
            Return fDisplayWindow
        End Get
        Set(ByVal Value As TextBoxBase)
            fDisplayWindow = Value
        End Set
    End Property
    Dim fDisplayWindow As TextBoxBase
    Property CurrentTransmissionType() As TransmissionType
        Get
            Return fTransmissionType
        End Get
        Set(ByVal Value As TransmissionType)
            fTransmissionType = Value
        End Set
    End Property
    Dim fTransmissionType As TransmissionType = TransmissionType.Text

    Public Sub OpenPort()
        comPort.PortName = fPortName
        comPort.BaudRate = CInt(fBaudRate)
        comPort.DataBits = CInt(fDataBits)
        comPort.Parity = [Enum].Parse(GetType(IO.Ports.Parity), fParity, True)
        If fStopBits = "1.5" Then
            comPort.StopBits = IO.Ports.StopBits.OnePointFive
        Else
            comPort.StopBits = [Enum].Parse(GetType(IO.Ports.StopBits), fStopBits, True)
        End If
        ' Reads wait at most this long, so the reading thread sees ClosePort.
        comPort.ReadTimeout = 200
        comPort.Open()
        Dim reader As New Thread(AddressOf ReadPort)
        reader.IsBackground = True
        reader.Start()
    End Sub

    Public Sub WriteData(ByVal msg As String)
        comPort.Write(msg)
    End Sub

    Public Sub ClosePort()
        If comPort.IsOpen Then comPort.Close()
    End Sub

    ''' <summary>
    ''' Runs on its own thread while the port is open (Mono raises no DataReceived) and shows
    ''' each block read as text.
    ''' </summary>
    Private Sub ReadPort()
        Dim buffer(1023) As Byte
        Dim count As Integer
        Do While comPort.IsOpen
            Try
                count = comPort.Read(buffer, 0, buffer.Length)
            Catch ex As TimeoutException
                Continue Do
            Catch ex As Exception
                ' The port was closed.
                Exit Do
            End Try
            ShowData(comPort.Encoding.GetString(buffer, 0, count))
        Loop
    End Sub

    Private Sub ShowData(ByVal msg As String)
        ' What the line gives after the window is closed (the empty read of the port closing) is
        ' dropped; a shown window is written on its own thread.
        If fDisplayWindow Is Nothing OrElse fDisplayWindow.IsDisposed Then Exit Sub
        If fDisplayWindow.InvokeRequired Then
            fDisplayWindow.BeginInvoke(New Action(Of String)(AddressOf Display), msg)
        Else
            Display(msg)
        End If
    End Sub

    Private Sub Display(ByVal msg As String)
        fDisplayWindow.AppendText(msg)
        fDisplayWindow.SelectionStart = fDisplayWindow.TextLength
        fDisplayWindow.ScrollToCaret()
    End Sub
End Class
