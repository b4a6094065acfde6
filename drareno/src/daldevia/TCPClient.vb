Imports System.IO
Imports System.Net.Sockets

Namespace daldevia
'集成服务的消息客户端 (netserver: New TCPClient(ip, 2346, 1024, 30), ConnectHost, SendData, Close).
Public Class TCPClient

    Private ReadOnly mHost As String
    Private ReadOnly mPort As Integer
    Private ReadOnly mBufferSize As Integer
    Private ReadOnly mTimeOut As Integer
    Private mClient As System.Net.Sockets.TcpClient

    Public Sub New(ByVal Host As String, ByVal Port As Integer, ByVal BufferSize As Integer, ByVal TimeOut As Integer)
        mHost = Host
        mPort = Port
        mBufferSize = BufferSize
        mTimeOut = TimeOut
    End Sub

    '连接到服务器. A host that refuses or does not answer within TimeOut seconds raises
    'IOException, the failure the callers catch ("没有客户连结").
    Public Sub ConnectHost()
        Dim client As New System.Net.Sockets.TcpClient()
        Try
            Dim ar As IAsyncResult = client.BeginConnect(mHost, mPort, Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(mTimeOut * 1000) Then
                Throw New IOException("连接 " & mHost & ":" & mPort & " 超时")
            End If
            client.EndConnect(ar)
        Catch ex As SocketException
            client.Close()
            Throw New IOException(ex.Message, ex)
        Catch ex As IOException
            client.Close()
            Throw
        End Try
        client.SendTimeout = mTimeOut * 1000
        mClient = client
    End Sub

    '发送数据, BufferSize bytes at a time.
    Public Sub SendData(ByVal Data As Byte())
        Dim stream As NetworkStream = mClient.GetStream()
        For i As Integer = 0 To Data.Length - 1 Step mBufferSize
            stream.Write(Data, i, Math.Min(mBufferSize, Data.Length - i))
        Next
    End Sub

    '断开连接
    Public Sub Close()
        If mClient IsNot Nothing Then
            mClient.Close()
            mClient = Nothing
        End If
    End Sub

End Class
End Namespace
