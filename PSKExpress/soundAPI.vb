' Builds lists of the computer's audio capture and playback devices. It uses the WaveLib mixers
' when isVista is false and the CoreAudio endpoint enumerator when it is true. The constructor
' creates whichever pair the flag selects and then calls ReadDeviceList. That method fills the raw
' name arrays and, on the CoreAudio path, endpoint ID lists that run parallel to them. The names
' are then copied into the public lists, where on the CoreAudio path the default endpoint is moved
' to the front. Dispose releases the mixers and drops the enumerator references.
Imports CoreAudioApi
Imports WaveLib
Imports WaveLib.AudioMixer
Public Class soundAPI
  Implements IDisposable

  Private DefaultDeviceIn As String
  Private DefaultDeviceOut As String
  ''' <summary>
  ''' Raw names in enumeration order; on the CoreAudio path, each index matches the same index in
  ''' the corresponding ID list.
  ''' </summary>
  Private fdevicelistIn() As String
  Private fdevicelistOut() As String
  ''' <summary>
  ''' Endpoint ID strings parallel to the raw name arrays, filled only on the CoreAudio path, so
  ''' they remain Nothing on the legacy path.
  ''' </summary>
  Private fdevicelistinids As List(Of String)
  Private fdevicelistoutids As List(Of String)


  ''' <summary>
  ''' Same names as the raw arrays, except that on the CoreAudio path the default device sits at
  ''' index 0, so indices here need not line up with the ID lists.
  ''' </summary>
  Private fpublicdevicein As New List(Of String)
  Private fpublicdeviceout As New List(Of String)

  Private numDevicesIn As Integer ' Number of Audio Source Devices installed in computer
  Private numDevicesOut As Integer
  Private numLinesIn As Integer
  Private numLinesOut As Integer

  Private Vistamixerin As MMDeviceEnumerator
  Private Vistamixerout As MMDeviceEnumerator
  Private Mixerin As Mixer
  Private mixerout As Mixer

  Private MixerInV As MMDevice
  Private MixerOutV As MMDevice

  ' Current selected (by user) identities IN and OUT:
  Private fpublicdeviceinidx As Integer
  Private fpublicdeviceoutidx As Integer

  Private fDeviceNameIn As String
  Private fDeviceNameOut As String

  ' ================== Properties ===============================


  Public ReadOnly Property PublicDeviceIn As List(Of String)
    Get
      Return fpublicdevicein
    End Get
  End Property

  Public ReadOnly Property PublicDeviceOut As List(Of String)
    Get
      Return fpublicdeviceout
    End Get
  End Property

  Public ReadOnly Property PublicDeviceInIdx As Integer
    Get
      Return fpublicdeviceinidx
    End Get
  End Property

  Public ReadOnly Property PublicDeviceOutIdx As Integer
    Get
      Return fpublicdeviceoutidx
    End Get
  End Property

  Public Property DeviceNameIn As String
    Get
      Return fDeviceNameIn
    End Get
    Set(value As String)
      fDeviceNameIn = value
    End Set
  End Property


  Public Property DeviceNameOut As String
    Get
      Return fDeviceNameOut
    End Get
    Set(value As String)
      fDeviceNameOut = value
    End Set
  End Property
  Public ReadOnly Property DeviceListIn As String()
    Get
      Return fdevicelistIn
    End Get
  End Property

  Public ReadOnly Property DeviceListOut As String()
    Get
      Return fdevicelistOut
    End Get
  End Property

  Public Sub ReadDeviceList()
    Dim p As Integer

    Dim acard As String
    Dim endpointName As String
    Dim endpointId As String
    Dim deviceIds As New List(Of String)
    Dim deviceNamesIn As New List(Of String)
    Dim deviceNamesOut As New List(Of String)
    ' Legacy path: names come from each mixer's detail entry, trimmed of spaces, and no default
    ' device or IDs are recorded.
    If isVista = False Then

      numDevicesOut = mixerout.Devices.Count
      ReDim fdevicelistOut(0 To numDevicesOut - 1)

      numDevicesIn = Mixerin.Devices.Count

      deviceNamesIn.Clear()
      Dim devicemix As MixerDetail
      For Each devicemix In Mixerin.Devices
        deviceNamesIn.Add(devicemix.MixerName.Trim(" "c))
      Next

      fdevicelistIn = deviceNamesIn.ToArray()


      deviceNamesOut.Clear()

      For Each devicemix In mixerout.Devices
        deviceNamesOut.Add(devicemix.MixerName.Trim(" "c))
      Next
      fdevicelistOut = deviceNamesOut.ToArray()
    Else    ' WinVista device list retrieval

      ' Names are built as adapter name, a space, then endpoint name, e.g. adapter "USB Audio"
      ' with endpoint "Microphone" gives "USB Audio Microphone"; the loops below use the same
      ' format so the default can later be found by exact string match.
      acard = Vistamixerin.GetDefaultAudioEndpoint(EDataFlow.eCapture, ERole.eMultimedia).AudioAdapterFriendlyName
      endpointName = Vistamixerin.GetDefaultAudioEndpoint(EDataFlow.eCapture, ERole.eMultimedia).FriendlyName
      DefaultDeviceIn = acard & " " & endpointName

      acard = Vistamixerout.GetDefaultAudioEndpoint(EDataFlow.eRender, ERole.eMultimedia).AudioAdapterFriendlyName
      endpointName = Vistamixerout.GetDefaultAudioEndpoint(EDataFlow.eRender, ERole.eMultimedia).FriendlyName

      DefaultDeviceOut = acard & " " & endpointName


      ' Only active endpoints are listed; the collection is enumerated again on every access, so
      ' each index relies on the endpoint set staying the same while the loop runs.
      For p = 0 To Vistamixerin.EnumerateAudioEndPoints(EDataFlow.eCapture, EDeviceState.DEVICE_STATE_ACTIVE).Count - 1
        acard = Vistamixerin.EnumerateAudioEndPoints(EDataFlow.eCapture, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).AudioAdapterFriendlyName
        endpointName = Vistamixerin.EnumerateAudioEndPoints(EDataFlow.eCapture, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).FriendlyName
        endpointId = Vistamixerin.EnumerateAudioEndPoints(EDataFlow.eCapture, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).ID
        deviceNamesIn.Add(acard & " " & endpointName)
        deviceIds.Add(endpointId) ' este array debe ser exactamente paralelo al nombre del device
      Next
      fdevicelistIn = deviceNamesIn.ToArray
      ' A copy is stored because deviceIds is cleared and refilled by the playback loop right
      ' after.
      fdevicelistinids = New List(Of String)(deviceIds)
      numDevicesIn = deviceNamesIn.Count
      deviceIds.Clear()

      For p = 0 To Vistamixerout.EnumerateAudioEndPoints(EDataFlow.eRender, EDeviceState.DEVICE_STATE_ACTIVE).Count - 1
        acard = Vistamixerout.EnumerateAudioEndPoints(EDataFlow.eRender, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).AudioAdapterFriendlyName
        endpointName = Vistamixerout.EnumerateAudioEndPoints(EDataFlow.eRender, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).FriendlyName
        endpointId = Vistamixerout.EnumerateAudioEndPoints(EDataFlow.eRender, EDeviceState.DEVICE_STATE_ACTIVE).Item(p).ID
        deviceNamesOut.Add(acard & " " & endpointName)
        deviceIds.Add(endpointId) ' este array debe ser exactamente paralelo al nombre del device
      Next
      fdevicelistOut = deviceNamesOut.ToArray
      ' The list itself is kept here since it is not reused afterwards.
      fdevicelistoutids = deviceIds
      numDevicesOut = deviceNamesOut.Count

    End If

    ' Clearing first makes repeated calls rebuild the lists rather than append to them.
    fpublicdevicein.Clear()

    fpublicdevicein.AddRange(fdevicelistIn)

    fpublicdeviceout.Clear()
    fpublicdeviceout.AddRange(fdevicelistOut)

    If isVista Then

      Dim cardidx As Integer
      ' The default entry is removed and reinserted at index 0, which needs its combined name to
      ' match an enumerated entry; with duplicate names, IndexOf moves the first match.
      cardidx = fpublicdevicein.IndexOf(DefaultDeviceIn)
      fpublicdevicein.RemoveAt(cardidx)
      fpublicdevicein.Insert(0, DefaultDeviceIn)

      cardidx = fpublicdeviceout.IndexOf(DefaultDeviceOut)
      fpublicdeviceout.RemoveAt(cardidx)
      fpublicdeviceout.Insert(0, DefaultDeviceOut)

    End If

  End Sub



  ''' <summary>
  ''' The objects created here must match the isVista branch ReadDeviceList takes, since it reads
  ''' only that pair.
  ''' </summary>
  Public Sub New()
    ' cargamos la lista de devices:
    If isVista = False Then
      mixerout = New Mixer(MixerType.WaveOut)
      Mixerin = New Mixer(MixerType.WaveIn)
    Else
      Vistamixerin = New MMDeviceEnumerator
      Vistamixerout = New MMDeviceEnumerator
    End If
    ReadDeviceList()
  End Sub
  Private disposedValue As Boolean = False        ' Para detectar llamadas redundantes

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    ' Mixers are disposed only on an explicit Dispose call; references are cleared in both cases,
    ' and disposedValue makes later calls do nothing.
    If Not Me.disposedValue Then
      If disposing Then
        If Me.Mixerin IsNot Nothing Then Me.Mixerin.Dispose()
        If Me.mixerout IsNot Nothing Then Me.mixerout.Dispose()
      End If

      Me.MixerInV = Nothing
      Me.MixerOutV = Nothing

      Me.Vistamixerin = Nothing
      Me.Vistamixerout = Nothing

    End If
    Me.disposedValue = True
  End Sub


  ' Visual Basic agrega este código para implementar correctamente el modelo Disposable.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' No cambiar este código. Coloque el código de limpieza en Dispose(ByVal disposing As Boolean).
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub


End Class
