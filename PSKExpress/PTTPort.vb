Imports System.IO.Ports

''' <summary>
''' Keys the transmitter by opening the serial port with RTS and/or DTR set. Closing the port
''' releases it.
''' </summary>
Public Class PTTPort
    Implements IDisposable
    Dim ptt As SerialPort = New SerialPort

    ReadOnly Property Ports() As String()
        Get
            Return fPorts
        End Get
    End Property
    ''' <summary>
    ''' The port list is read once per instance and sorted in New, so ports added later are not
    ''' listed.
    ''' </summary>
    Dim fPorts As String() = SerialPort.GetPortNames
    Property COMPort() As String
        Get
            Return fCOMPort
        End Get
        Set(ByVal Value As String)
            fCOMPort = Value
        End Set
    End Property
    Dim fCOMPort As String = "COM1"
    Property RTS() As Boolean
        Get
            Return fRTS
        End Get
        Set(ByVal Value As Boolean)
            fRTS = Value
        End Set
    End Property
    Dim fRTS As Boolean = True
    Property DTR() As Boolean
        Get
            Return fDTR
        End Get
        Set(ByVal Value As Boolean)
            fDTR = Value
        End Set
    End Property
    Dim fDTR As Boolean = True

    ''' <summary>
    ''' Both lines stay off until Toggle opens the port.
    ''' </summary>
    Public Sub New()
        ptt.RtsEnable = False
        ptt.DtrEnable = False
        Array.Sort(fPorts)
    End Sub

    Public Sub Toggle(ByVal state As Boolean)
        ' A port name of "NONE", in any letter case, turns keying off; unkeying still closes the port.
        If state And fCOMPort.ToUpper = "NONE" Then Exit Sub
        If state Then
            ' PortName cannot be changed on an open port. Changes to COMPort, RTS and DTR take
            ' effect at the next key-up.
            If ptt.IsOpen Then Exit Sub
            ' Setup PTT
            ptt.RtsEnable = fRTS
            ptt.DtrEnable = fDTR
            ptt.PortName = fCOMPort
            ptt.Open()
        Else
            ptt.Close()
        End If
    End Sub
#Region " PTTPort IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ptt.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
