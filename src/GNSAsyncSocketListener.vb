Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' TCP server of the remote scripts' polls. Startup runs on the listener thread that Main starts
''' and waits there until that thread is aborted; clients are served by asynchronous callbacks,
''' one StateObject a connection.
''' </summary>
Public Class GNSAsyncSocketListener

    Public Shared Sub Startup(ByVal port As Object)
        Dim listener As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Try
            listener.Bind(New IPEndPoint(IPAddress.Any, CInt(port)))
            listener.Listen(100)
            listener.BeginAccept(AddressOf AcceptCallback, listener)
            Thread.Sleep(Timeout.Infinite)
        Finally
            listener.Close()
        End Try
    End Sub

    Private Shared Sub AcceptCallback(ByVal ar As IAsyncResult)
        Dim listener As Socket = CType(ar.AsyncState, Socket)
        Dim state As New StateObject()
        Try
            state.workSocket = listener.EndAccept(ar)
        Catch ex As ObjectDisposedException
            ' The listener was closed when its thread was aborted.
            Return
        End Try
        listener.BeginAccept(AddressOf AcceptCallback, listener)
        g_iConnections = g_iConnections + 1S
        state.workSocket.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, AddressOf ReadCallback, state)
    End Sub

    ''' <summary>
    ''' Text is gathered until it holds EOM or EOMLUA; then the hand box's reply is sent and the
    ''' connection waits for the next poll. No bytes means the client closed the connection.
    ''' </summary>
    Private Shared Sub ReadCallback(ByVal ar As IAsyncResult)
        Dim state As StateObject = CType(ar.AsyncState, StateObject)
        Dim handler As Socket = state.workSocket
        Dim bytesRead As Integer = 0
        Try
            bytesRead = handler.EndReceive(ar)
        Catch ex As SocketException
            ' A connection reset by the client ends as a closed one.
        End Try
        If bytesRead = 0 Then
            handler.Close()
            Return
        End If

        state.sb.Append(Encoding.ASCII.GetString(state.buffer, 0, bytesRead))
        Dim content As String = state.sb.ToString()
        If content.Contains(EOM) OrElse content.Contains(EOMLUA) Then
            handler.Send(Encoding.ASCII.GetBytes(g_handBox.AnalizeMessage(content)))
            state.sb.Clear()
        End If
        handler.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, AddressOf ReadCallback, state)
    End Sub
End Class
