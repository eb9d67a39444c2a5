Imports System.Runtime.InteropServices

''' <summary>
''' Rig control through hamlib's C library (libhamlib-4). The port settings are handed to hamlib
''' as its configuration tokens when open is called; Start then reads the frequency and mode on a
''' timer and reports each reading through PollStatus.
''' </summary>
Public Class rigAPI

    Private Const HamlibDll As String = "libhamlib-4"

    Private Const RIG_VFO_CURR As UInteger = &H20000000UI
    Private Const RIG_MODE_NONE As ULong = 0
    ' rig->state.mode_list, the modes of every frequency range of the model, lies this many bytes
    ' into hamlib's RIG structure in hamlib 4.5.
    Private Const StateModeListOffset As Integer = 13400

    <UnmanagedFunctionPointer(CallingConvention.Cdecl)>
    Private Delegate Function ModelCallback(ByVal model As Integer, ByVal data As IntPtr) As Integer

    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub rig_set_debug(ByVal level As Integer)
    End Sub
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_init(ByVal model As Integer) As IntPtr
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_token_lookup(ByVal rig As IntPtr, ByVal name As String) As IntPtr
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_set_conf(ByVal rig As IntPtr, ByVal token As IntPtr, ByVal value As String) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_open(ByVal rig As IntPtr) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_close(ByVal rig As IntPtr) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_cleanup(ByVal rig As IntPtr) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_get_freq(ByVal rig As IntPtr, ByVal vfo As UInteger, ByRef freq As Double) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_set_freq(ByVal rig As IntPtr, ByVal vfo As UInteger, ByVal freq As Double) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_get_mode(ByVal rig As IntPtr, ByVal vfo As UInteger, ByRef mode As ULong, ByRef width As IntPtr) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_set_mode(ByVal rig As IntPtr, ByVal vfo As UInteger, ByVal mode As ULong, ByVal width As IntPtr) As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_strrmode(ByVal mode As ULong) As IntPtr
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_parse_mode(ByVal name As String) As ULong
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_load_all_backends() As Integer
    End Function
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_list_foreach_model(ByVal callback As ModelCallback, ByVal data As IntPtr) As Integer
    End Function
    ' which: 1 is the maker's name, 2 the model's name.
    <DllImport(HamlibDll, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function rig_get_caps_cptr(ByVal model As Integer, ByVal which As Integer) As IntPtr
    End Function

    Public Event PollStatus(ByVal status As Integer)

    Private rig As IntPtr = IntPtr.Zero
    Private WithEvents pollTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' hamlib writes no debug messages until an instance sets its level, so reading the rig and
    ''' mode lists stays quiet.
    ''' </summary>
    Shared Sub New()
        rig_set_debug(0)
    End Sub

    ''' <summary>
    ''' debugLevel is hamlib's debug level for its messages on standard error; 0 turns them off.
    ''' </summary>
    Public Sub New(ByVal debugLevel As Integer)
        rig_set_debug(debugLevel)
        pollTimer.Interval = 1000
    End Sub

    Property Rig_Model() As Integer
        Get
            Return fRig_Model
        End Get
        Set(ByVal Value As Integer)
            fRig_Model = Value
        End Set
    End Property
    Dim fRig_Model As Integer
    Property Rig_Port() As String
        Get
            Return fRig_Port
        End Get
        Set(ByVal Value As String)
            fRig_Port = Value
        End Set
    End Property
    Dim fRig_Port As String
    Property Rig_SerialSpeed() As String
        Get
            Return fRig_SerialSpeed
        End Get
        Set(ByVal Value As String)
            fRig_SerialSpeed = Value
        End Set
    End Property
    Dim fRig_SerialSpeed As String
    Property Rig_DataBits() As String
        Get
            Return fRig_DataBits
        End Get
        Set(ByVal Value As String)
            fRig_DataBits = Value
        End Set
    End Property
    Dim fRig_DataBits As String
    ''' <summary>
    ''' hamlib's names: None, Odd, Even, Mark or Space.
    ''' </summary>
    Property Rig_Parity() As String
        Get
            Return fRig_Parity
        End Get
        Set(ByVal Value As String)
            fRig_Parity = Value
        End Set
    End Property
    Dim fRig_Parity As String
    Property Rig_Stopbits() As String
        Get
            Return fRig_Stopbits
        End Get
        Set(ByVal Value As String)
            fRig_Stopbits = Value
        End Set
    End Property
    Dim fRig_Stopbits As String
    ''' <summary>
    ''' Milliseconds hamlib waits for the rig's answer.
    ''' </summary>
    Property Rig_Timeout() As String
        Get
            Return fRig_Timeout
        End Get
        Set(ByVal Value As String)
            fRig_Timeout = Value
        End Set
    End Property
    Dim fRig_Timeout As String
    ''' <summary>
    ''' Milliseconds between the characters sent (hamlib's write_delay).
    ''' </summary>
    Property Rig_Pacing() As String
        Get
            Return fRig_Pacing
        End Get
        Set(ByVal Value As String)
            fRig_Pacing = Value
        End Set
    End Property
    Dim fRig_Pacing As String
    ''' <summary>
    ''' Milliseconds after each command sent (hamlib's post_write_delay).
    ''' </summary>
    Property Rig_Delay() As String
        Get
            Return fRig_Delay
        End Get
        Set(ByVal Value As String)
            fRig_Delay = Value
        End Set
    End Property
    Dim fRig_Delay As String
    Property Rig_Retry() As String
        Get
            Return fRig_Retry
        End Get
        Set(ByVal Value As String)
            fRig_Retry = Value
        End Set
    End Property
    Dim fRig_Retry As String
    ''' <summary>
    ''' hamlib's names: Unset, ON or OFF.
    ''' </summary>
    Property Rig_RTSState() As String
        Get
            Return fRig_RTSState
        End Get
        Set(ByVal Value As String)
            fRig_RTSState = Value
        End Set
    End Property
    Dim fRig_RTSState As String
    ''' <summary>
    ''' hamlib's names: Unset, ON or OFF.
    ''' </summary>
    Property Rig_DTRState() As String
        Get
            Return fRig_DTRState
        End Get
        Set(ByVal Value As String)
            fRig_DTRState = Value
        End Set
    End Property
    Dim fRig_DTRState As String
    ''' <summary>
    ''' The CI-V address as decimal text; 0 leaves the model's own address.
    ''' </summary>
    Property Rig_CIVAddress() As String
        Get
            Return fRig_CIVAddress
        End Get
        Set(ByVal Value As String)
            fRig_CIVAddress = Value
        End Set
    End Property
    Dim fRig_CIVAddress As String

    ''' <summary>
    ''' The frequency in Hz read by the last poll. Setting it tunes the rig.
    ''' </summary>
    Property Rig_Frequency() As Double
        Get
            Return fRig_Frequency
        End Get
        Set(ByVal Value As Double)
            If rig <> IntPtr.Zero Then
                rig_set_freq(rig, RIG_VFO_CURR, Value)
            End If
        End Set
    End Property
    Dim fRig_Frequency As Double

    ''' <summary>
    ''' hamlib's name of the mode read by the last poll, such as USB. Setting it to a name hamlib
    ''' knows changes the rig's mode, with the mode's normal passband; any other name changes
    ''' nothing.
    ''' </summary>
    Property Rig_Mode() As String
        Get
            Return fRig_Mode
        End Get
        Set(ByVal Value As String)
            Dim mode As ULong = rig_parse_mode(Value)
            If rig <> IntPtr.Zero AndAlso mode <> RIG_MODE_NONE Then
                rig_set_mode(rig, RIG_VFO_CURR, mode, IntPtr.Zero)
            End If
        End Set
    End Property
    Dim fRig_Mode As String = ""

    ''' <summary>
    ''' hamlib's own name of the mode a name stands for (CW-R gives CWR); "" when hamlib knows no
    ''' such mode.
    ''' </summary>
    Public Function StringToMode(ByVal name As String) As String
        If name = "" Then Return ""
        Return ModeName(rig_parse_mode(name))
    End Function

    ''' <summary>
    ''' Sets up the rig model with the port settings and opens it. Returns hamlib's status: 0 when
    ''' the rig is open, otherwise a negative hamlib error code.
    ''' </summary>
    Public Function open() As Integer
        rig = rig_init(fRig_Model)
        ' -1 is hamlib's invalid-argument status: hamlib knows no such model.
        If rig = IntPtr.Zero Then Return -1
        ' A setting that does not apply to the model's port (serial settings of a network rig, or
        ' a CI-V address of a rig that has none) is refused by hamlib and has no effect.
        SetConf("rig_pathname", fRig_Port)
        SetConf("serial_speed", fRig_SerialSpeed)
        SetConf("data_bits", fRig_DataBits)
        SetConf("stop_bits", fRig_Stopbits)
        SetConf("serial_parity", fRig_Parity)
        SetConf("timeout", fRig_Timeout)
        SetConf("retry", fRig_Retry)
        SetConf("write_delay", fRig_Pacing)
        SetConf("post_write_delay", fRig_Delay)
        SetConf("rts_state", fRig_RTSState)
        SetConf("dtr_state", fRig_DTRState)
        If Val(fRig_CIVAddress) <> 0 Then
            SetConf("civaddr", fRig_CIVAddress)
        End If
        Dim status As Integer = rig_open(rig)
        If status <> 0 Then
            rig_cleanup(rig)
            rig = IntPtr.Zero
        End If
        Return status
    End Function

    Private Sub SetConf(ByVal name As String, ByVal value As String)
        If value = "" Then Exit Sub
        Dim token As IntPtr = rig_token_lookup(rig, name)
        If token <> IntPtr.Zero Then
            rig_set_conf(rig, token, value)
        End If
    End Sub

    ''' <summary>
    ''' Starts polling the open rig once a second.
    ''' </summary>
    Public Sub Start()
        pollTimer.Start()
    End Sub

    Public Sub close()
        pollTimer.Stop()
        If rig <> IntPtr.Zero Then
            rig_close(rig)
            rig_cleanup(rig)
            rig = IntPtr.Zero
        End If
    End Sub

    ''' <summary>
    ''' Reads the frequency and then the mode. PollStatus gets 0 when both were read, otherwise
    ''' hamlib's error code, and the last good reading stays in Rig_Frequency and Rig_Mode.
    ''' </summary>
    Private Sub pollTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pollTimer.Tick
        Dim freq As Double
        Dim mode As ULong
        Dim width As IntPtr
        Dim status As Integer = rig_get_freq(rig, RIG_VFO_CURR, freq)
        If status = 0 Then
            status = rig_get_mode(rig, RIG_VFO_CURR, mode, width)
        End If
        If status = 0 Then
            fRig_Frequency = freq
            fRig_Mode = ModeName(mode)
        End If
        RaiseEvent PollStatus(status)
    End Sub

    Private Shared Function ModeName(ByVal mode As ULong) As String
        Return Marshal.PtrToStringAnsi(rig_strrmode(mode))
    End Function

    ''' <summary>
    ''' hamlib's rig models, one entry "model,maker model" each (for example "1,Hamlib Dummy"), in
    ''' order of model number.
    ''' </summary>
    Public Shared Function RigList() As String()
        Dim models As List(Of Integer) = RigModels()
        Dim list As New List(Of String)
        For Each model As Integer In models
            list.Add(model & "," & Marshal.PtrToStringAnsi(rig_get_caps_cptr(model, 1)) & " " & _
                     Marshal.PtrToStringAnsi(rig_get_caps_cptr(model, 2)))
        Next
        Return list.ToArray
    End Function

    ''' <summary>
    ''' The mode names of the hamlib rig models, keyed by the model number as text, each a
    ''' comma-separated list such as "AM,CW,USB,LSB".
    ''' </summary>
    Public Shared Function RigModeList() As RigModes
        Return New RigModes
    End Function

    ''' <summary>
    ''' A model's modes are read from hamlib the first time the model is asked for: setting up
    ''' every model at once runs backends that look for hardware libraries, and one of them
    ''' closes the process's standard input when its library is missing.
    ''' </summary>
    Public Class RigModes
        Inherits Dictionary(Of String, String)

        Default Public Shadows ReadOnly Property Item(ByVal model As String) As String
            Get
                If Not ContainsKey(model) Then Add(model, ModesOf(CInt(model)))
                Return MyBase.Item(model)
            End Get
        End Property
    End Class

    Private Shared Function ModesOf(ByVal model As Integer) As String
        Dim names As New List(Of String)
        Dim modeRig As IntPtr = rig_init(model)
        If modeRig <> IntPtr.Zero Then
            Dim modes As Long = Marshal.ReadInt64(modeRig, StateModeListOffset)
            For bit As Integer = 0 To 63
                If (modes And (1L << bit)) <> 0 Then
                    names.Add(ModeName(1UL << bit))
                End If
            Next
            rig_cleanup(modeRig)
        End If
        Return String.Join(",", names.ToArray)
    End Function

    Private Shared Function RigModels() As List(Of Integer)
        Dim models As New List(Of Integer)
        Dim callback As New ModelCallback(Function(model As Integer, data As IntPtr)
                                              models.Add(model)
                                              Return 1
                                          End Function)
        rig_load_all_backends()
        rig_list_foreach_model(callback, IntPtr.Zero)
        GC.KeepAlive(callback)
        models.Sort()
        Return models
    End Function

End Class
