''' <summary>
''' Opens a TCP connection when constructed and writes text to it. The writer is flushed after each
''' send, so data goes out immediately.
''' </summary>
Public Class TcpClientControl
    Public Client As System.Net.Sockets.TcpClient
    Public DataStream As System.IO.StreamWriter

    Public Sub send(ByVal data As String)
        DataStream.Write(data)
        DataStream.Flush()
    End Sub

    Sub New(ByVal Host As String, ByVal Port As Integer)
        Client = New System.Net.Sockets.TcpClient(Host, Port)
        DataStream = New System.IO.StreamWriter(Client.GetStream)
    End Sub
End Class
