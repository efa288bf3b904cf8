Imports System.Net.Sockets

Public Class tcpControl
    Public Event MessageReceived(ByVal sender As tcpControl, ByVal Data As String)
    ''' <summary>
    ''' This file holds the listening port as text. If it is missing, it is created with 8888.
    ''' </summary>
    Public ConfigFile = My.Computer.FileSystem.CurrentDirectory + "\config.ss"
    Public ServerIP As System.Net.IPAddress = System.Net.IPAddress.Any
    Public ServerPort As Integer
    Public Server As System.Net.Sockets.TcpListener
    Private ConnThread As System.Threading.Thread
    ''' <summary>
    ''' Setting this to False ends the listener loop within about one 100 ms sleep.
    ''' </summary>
    Public IsListening As Boolean = True

    Private Client As System.Net.Sockets.TcpClient
    Private ClientData As System.IO.StreamReader

    Private Sub Listening()
        While IsListening
            ' Checking Pending keeps AcceptTcpClient from blocking, so IsListening is rechecked on
            ' every pass.
            If Server.Pending Then
                Try
                    Client = Server.AcceptTcpClient
                    ClientData = New System.IO.StreamReader(Client.GetStream)
                    ' Only the first line of each connection is raised, and then the client is
                    ' closed. The event fires on the listener thread, so handlers that touch
                    ' controls must marshal to the UI thread.
                    RaiseEvent MessageReceived(Me, ClientData.ReadLine)
                    Client.Close()
                Catch ex As Exception
                    ' A failure on one connection is shown, and listening continues.
                    MessageBox.Show(ex.Message)
                End Try
            End If
            System.Threading.Thread.Sleep(100)
        End While
    End Sub

    Sub New()
        'Check if config file exists
        If My.Computer.FileSystem.FileExists(ConfigFile) Then
        Else
            'Create a config file
            My.Computer.FileSystem.WriteAllText(ConfigFile, "8888", False)
        End If
        ' The file text is converted implicitly to Integer, so non-numeric content throws here.
        ServerPort = My.Computer.FileSystem.ReadAllText(ConfigFile)
        Server = System.Net.Sockets.TcpListener.Create(ServerPort)
        Try
            ' If Start fails, for example because the port is taken, no thread is started and the
            ' exception goes to the caller.
            Server.Start()
            ConnThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf Listening))
            ConnThread.Start()
        Catch ex As Exception
            Throw 'ouvir tells the user
        End Try
    End Sub

End Class
