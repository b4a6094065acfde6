Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace daldevia
'集成服务的消息服务端 (netserver: New TCPServer(2345, 10, 1024, 30)).
'StartServer listens on the port on every address; each connection is read BufferSize bytes at a
'time until the client closes it or TimeOut seconds pass without data, and what it sent, Unicode
'text as TCPClient sends it, is raised with the client's address in DataArrival. Connections over
'MaxClients at a time are closed at once.
Public Class TCPServer

    Private ReadOnly mPort As Integer
    Private ReadOnly mMaxClients As Integer
    Private ReadOnly mBufferSize As Integer
    Private ReadOnly mTimeOut As Integer
    Private mListener As TcpListener
    Private mClients As Integer

    '收到一条消息 (from a worker thread; netserver turns off the cross-thread check)
    Public Event DataArrival(ByVal ClientIP As String, ByVal Data As String)

    Public Sub New(ByVal Port As Integer, ByVal MaxClients As Integer, ByVal BufferSize As Integer, ByVal TimeOut As Integer)
        mPort = Port
        mMaxClients = MaxClients
        mBufferSize = BufferSize
        mTimeOut = TimeOut
    End Sub

    '服务是否已开始
    Public Function IsServerStart() As Boolean
        Return mListener IsNot Nothing
    End Function

    '开始服务: a port in use raises SocketException and the server stays stopped.
    Public Sub StartServer()
        If mListener IsNot Nothing Then Exit Sub
        Dim listener As New TcpListener(IPAddress.Any, mPort)
        listener.Start()
        mListener = listener
        Dim t As New Thread(AddressOf AcceptClients)
        t.IsBackground = True
        t.Start(listener)
    End Sub

    '停止服务: the port is closed; connections already open are read to their end.
    Public Sub StopServer()
        If mListener Is Nothing Then Exit Sub
        mListener.Stop()
        mListener = Nothing
    End Sub

    Private Sub AcceptClients(ByVal state As Object)
        Dim listener As TcpListener = CType(state, TcpListener)
        Do
            Dim client As System.Net.Sockets.TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                Exit Sub '服务已停止
            End Try
            If Interlocked.Increment(mClients) > mMaxClients Then
                Interlocked.Decrement(mClients)
                client.Close()
            Else
                Dim t As New Thread(AddressOf ReceiveClient)
                t.IsBackground = True
                t.Start(client)
            End If
        Loop
    End Sub

    Private Sub ReceiveClient(ByVal state As Object)
        Dim client As System.Net.Sockets.TcpClient = CType(state, System.Net.Sockets.TcpClient)
        Dim ip As String = CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString()
        Dim received As New MemoryStream()
        Try
            client.ReceiveTimeout = mTimeOut * 1000
            Dim stream As NetworkStream = client.GetStream()
            Dim buffer(mBufferSize - 1) As Byte
            Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
            Do While n > 0
                received.Write(buffer, 0, n)
                n = stream.Read(buffer, 0, buffer.Length)
            Loop
        Catch ex As IOException
            '超时或断线: what arrived before it is kept
        Finally
            client.Close()
            Interlocked.Decrement(mClients)
        End Try
        If received.Length > 0 Then
            RaiseEvent DataArrival(ip, Encoding.Unicode.GetString(received.ToArray()))
        End If
    End Sub

End Class
End Namespace
