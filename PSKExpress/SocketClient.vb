Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Telnet-style connection to a DX cluster node. Each block read from the socket is raised as
''' onDataArrival on the thread that called Connect (the form's thread), so handlers may touch
''' controls.
''' </summary>
Public Class SocketClient
    Private client As TcpClient
    Private stream As NetworkStream
    Private context As SynchronizationContext
    Private rxData(4095) As Byte

    Public Event onDataArrival(ByVal receiveData As String, ByVal bytes As Integer, ByVal time As String)

    Public Sub Connect(ByVal host As String, ByVal port As Integer)
        context = SynchronizationContext.Current
        client = New TcpClient
        client.Connect(host, port)
        stream = client.GetStream()
        stream.BeginRead(rxData, 0, rxData.Length, AddressOf DataReceived, stream)
    End Sub

    ''' <summary>
    ''' Sends the text as it is; callers add the line end. Nothing is sent once the connection is
    ''' closed.
    ''' </summary>
    Public Sub SendData(ByVal text As String)
        If client Is Nothing OrElse Not client.Connected Then Exit Sub
        Dim data() As Byte = Encoding.ASCII.GetBytes(text)
        stream.Write(data, 0, data.Length)
    End Sub

    Public Sub Disconnect()
        If client Is Nothing Then Exit Sub
        client.Close()
        client = Nothing
    End Sub

    Private Sub DataReceived(ByVal ar As IAsyncResult)
        Dim s As NetworkStream = DirectCast(ar.AsyncState, NetworkStream)
        Dim count As Integer
        Try
            count = s.EndRead(ar)
        Catch ex As Exception
            ' The socket was closed by Disconnect or dropped by the node.
            Exit Sub
        End Try
        If count = 0 Then
            ' The node closed the connection.
            s.Close()
            Exit Sub
        End If

        Dim text As String = Encoding.ASCII.GetString(rxData, 0, count)
        Dim arrived As String = Now.ToString()
        If context Is Nothing Then
            RaiseEvent onDataArrival(text, count, arrived)
        Else
            context.Post(Sub() RaiseEvent onDataArrival(text, count, arrived), Nothing)
        End If

        Try
            s.BeginRead(rxData, 0, rxData.Length, AddressOf DataReceived, s)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
End Class
