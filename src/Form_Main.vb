Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Public Class Form_Main
#Region "vars"

    ''' <summary>
    ''' Holds the WindowsSession created in Monitorar; its StateChanged event is what starts and
    ''' stops the listener after startup.
    ''' </summary>
    Public _session As WindowsSession
    ''' <summary>
    ''' Shown in the title, the tray text and the About box, and compared through Val with the
    ''' downloaded version text, so "1.9" against a downloaded "2.0" gives 1.9 &lt; 2.0 and shows
    ''' NewVersion.
    ''' </summary>
    Public THISVERSION = "1.9"
    Private NEWVERSIONGET As String
    ''' <summary>
    ''' The current listener; ouvir(True) replaces it with a new tcpControl, and ouvir(False) and
    ''' the close handlers stop it.
    ''' </summary>
    Private server As tcpControl
    Public encriptar As New SSCryptor
    ''' <summary>
    ''' saved_USER and saved_PASS are Objects, so while still Nothing they compare equal to "" and
    ''' an auth request opens the login prompt instead of answering automatically.
    ''' </summary>
    Public saved_USER
    Public saved_PASS

    Public Client As TcpClientControl

    ''' <summary>
    ''' ClientIP and ClientPort come from fields 1 and 2 of the latest auth message and are the
    ''' address sendmessage connects back to.
    ''' </summary>
    Public ClientIP = ""
    Public ClientPort As Integer = 0

    ''' <summary>
    ''' Seconds an alert stays on screen; showALERT turns it into the timer interval in
    ''' milliseconds.
    ''' </summary>
    Public tempo

    Public menupopup As New ContextMenuStrip

    ''' <summary>
    ''' While False, closing only minimizes to the tray; Sair and the first popup item set it to
    ''' True so the form really closes.
    ''' </summary>
    Public Fechar As Boolean = False
#End Region
#Region "Functions"
    ''' <summary>
    ''' Opens a new connection to ClientIP:ClientPort for each call and writes one message. "CANCEL"
    ''' sends empty user and password fields, "SEND" sends user|{md5}hash|OK with the hash from
    ''' encriptar.getCryptoHash of the saved password, and any other opcao only opens and closes the
    ''' connection.
    ''' </summary>
    Private Sub sendmessage(ByVal opcao As String)
        Try
            Client = New TcpClientControl(ClientIP, ClientPort)
            If opcao = "CANCEL" Then
                Client.send("||CANCEL")
            ElseIf opcao = "SEND" Then
                Client.send(saved_USER & "|" & "{md5}" & encriptar.getCryptoHash(saved_PASS) & "|" & "OK")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Closing sits in its own Try so it still runs after a failed send, and its errors are
        ' shown the same way.
        Try
            Client.DataStream.Close()
            Client.Client.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region


#Region "ON LOAD"
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        NotifyIcon1.BalloonTipText = "Exemplo - Universal Printer v" & THISVERSION
        NotifyIcon1.Text = "Exemplo - Universal Printer v" & THISVERSION
        Me.Text = "ZALROBEX v" & THISVERSION

        ' Start listening, then poll the machine's active TCP listeners every 2 seconds, building
        ' a new tcpControl each round until one appears on server.ServerPort. The UI thread blocks
        ' during this loop, and the popup, update check and session monitoring are only set up
        ' afterwards.
        ouvir(True)

        While SocketON() = False
            Threading.Thread.Sleep(2000)
            ouvir(True)
        End While

        criarPop_Up()
        VerifyUpdates()
        Monitorar()
    End Sub

    ''' <summary>
    ''' Any download or network failure is swallowed, which leaves NewVersion hidden; the return
    ''' value is always False.
    ''' </summary>
    Public Function VerifyUpdates()
        Try
            NEWVERSIONGET = (New System.Net.WebClient).DownloadString(My.Settings.UpdateServer & "/printer/master/Client/Windows/version.ss")
            If (Val(NEWVERSIONGET) > Val(THISVERSION)) Then
                NewVersion.Visible = True
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function
#End Region

#Region "resize"
    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then
            NotifyIcon1.Visible = True
            Hide()
        End If
    End Sub
#End Region

#Region "TCP SERVER CONTROL"

    Private Delegate Sub UpdateTextDelegate(ByVal TB As TextBox, ByVal txt As String)

    ''' <summary>
    ''' Raised by tcpControl.MessageReceived; all parsing happens in updatetext so it can run on the
    ''' UI thread.
    ''' </summary>
    Private Sub OnLineReceived(ByVal sender As tcpControl, ByVal data As String)
        updatetext(TextBox1, data)
    End Sub

    ''' <summary>
    ''' Messages are pipe-separated. "auth|host|port|seconds" stores the reply address and sets
    ''' tempo to seconds minus 5, so a field of "30" gives 25 and a non-numeric field gives -5.
    ''' "answer|x|seconds|text" shows text for that many seconds. TB plays no part in the parsing.
    ''' </summary>
    Private Sub updatetext(ByVal TB As TextBox, ByVal txt As String)
        If InvokeRequired Then 'TB may have no handle of its own to marshal through
            ' Invoke re-enters this same method on the form's thread, where Form_auth and
            ' Form_Alerts can be touched.
            Dim x As New UpdateTextDelegate(AddressOf updatetext)
            Invoke(x, New Object() {TB, txt})
        Else
            If txt.Split("|")(0) = "auth" Then ' processar envio de auth

                ' Only one prompt at a time: a request arriving while Form_auth is open gets a
                ' 3-second alert locally and a CANCEL sent back to its own sender.
                If Not Form_auth.Visible Then
                    ClientIP = txt.Split("|")(1)
                    ClientPort = txt.Split("|")(2)
                    tempo = Val(txt.Split("|")(3)) - 5

                    ' Only when both saved values are empty is the user prompted, with the reply
                    ' address and countdown handed to Form_auth; if either one is set, the saved
                    ' credentials are sent straight away.
                    If (saved_USER = "") AndAlso (saved_PASS = "") Then
                        Form_auth.Visible = True
                        Form_auth.ClientIP = txt.Split("|")(1)
                        Form_auth.ClientPort = txt.Split("|")(2)
                        Form_auth.tempo = Val(txt.Split("|")(3)) - 5
                        If (saved_PASS <> "") AndAlso (saved_USER <> "") Then
                            Form_auth.txt_user.Text = saved_USER
                            Form_auth.txt_pass.Text = saved_PASS
                            Form_auth.check_save_credentials.Checked = True
                        End If
                        Form_auth.Timer1.Start()
                    Else
                        sendmessage("SEND")
                    End If

                Else
                    tempo = 3
                    ClientIP = txt.Split("|")(1)
                    ClientPort = txt.Split("|")(2)
                    showALERT("Aguarde essa impressão terminar antes de enviar outra.")
                    sendmessage("CANCEL")
                End If
            End If
            ' ANSWER
            If txt.Split("|")(0) = "answer" Then
                tempo = Val(txt.Split("|")(2))
                showALERT(txt.Split("|")(3))
            End If
        End If
    End Sub
#End Region

#Region "Alert"
    ''' <summary>
    ''' The timer interval is tempo × 1000, so tempo 25 keeps the alert for 25000 ms before
    ''' Form_Alerts' timer fires.
    ''' </summary>
    Public Function showALERT(ByVal alerta As String)
        Form_Alerts.Visible = True
        Form_Alerts.Timer1.Interval = Val(tempo) * 1000
        Form_Alerts.TextBox1.Text = alerta
        Form_Alerts.Timer1.Start()
        Return False
    End Function
    ''' <summary>
    ''' Each listed code shows the text the same way; any other code shows nothing and the function
    ''' returns Nothing.
    ''' </summary>
    Public Function retornarMSG(ByVal codigo As String, ByVal texto As String)
        Select Case codigo
            Case "500"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "404"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "200"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "666"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "777"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "888"
                Form_Alerts.Visible = True
                showALERT(texto)
            Case "999"
                Form_Alerts.Visible = True
                showALERT(texto)

        End Select
        Return Nothing
    End Function

#End Region

#Region "Form_Close"

    Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Errors are ignored here, for example when no listener was ever created.
        Try
            server.IsListening = False
            server.Server.Stop()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closing
        If Fechar = False Then Exit Sub 'FormClosing sends the window to the tray, still listening
        Try
            server.IsListening = False
            server.Server.Stop()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        setLocalization()
    End Sub

#End Region

#Region "Menu"

    Private Sub AlterarSenhaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlterarSenhaToolStripMenuItem.Click
        Credentials_Form.Show()
    End Sub

    Private Sub LimparSenhaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimparSenhaToolStripMenuItem.Click
        Credentials_Form.limparcred()
    End Sub

    Private Sub FecharToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FecharToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region

#Region "Botao"
    ''' <summary>
    ''' ORs &amp;H8 into the extended window style; this applies when the window handle is created.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H8
            Return cp
        End Get
    End Property
    Private Sub btn_limpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_limpar.Click
        Credentials_Form.limparcred()
    End Sub

#End Region

#Region "PopUp"
    ''' <summary>
    ''' The order of the three items matters, because MenuPop_ItemClicked recognizes them by index
    ''' 0, 1 and 2.
    ''' </summary>
    Public Function criarPop_Up()
        menupopup.ShowImageMargin = False
        menupopup.Items.Add("Sair")
        menupopup.Items.Add("Limpar Credenciais")
        menupopup.Items.Add("Sobre")
        ContextMenuStrip1 = menupopup
        Return False
    End Function

    Private Sub Menu_Mouse_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.MouseLeave
        ContextMenuStrip1.Hide()
    End Sub

    ''' <summary>
    ''' Clicking the tray icon toggles the menu, opening it at the cursor.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If ContextMenuStrip1.Visible = True Then
            ContextMenuStrip1.Hide()
        Else
            ContextMenuStrip1.Show(MousePosition())
        End If
    End Sub

    Private Sub MenuPop_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        If e.ClickedItem Is ContextMenuStrip1.Items(0) Then
            ' Setting Fechar first stops Form1_FormClosing from cancelling this close.
            Fechar = True
            Me.Close()
        End If

        If e.ClickedItem Is ContextMenuStrip1.Items(1) Then
            Credentials_Form.limparcred()
        End If

        If e.ClickedItem Is ContextMenuStrip1.Items(2) Then
            MsgBox("Software desenvolvido pela Equipe de TI, Instituto Exemplo - Campus Central." & vbNewLine & "Versão: " & THISVERSION)
        End If
    End Sub

#End Region
#Region "Visibility Shortcut"
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A Windows shutdown, logoff or restart is allowed to close the form. Any other close is
        ' cancelled unless Fechar is set, and minimizing then runs Form1_Resize, which hides the
        ' window to the tray.
        Select Case e.CloseReason
            Case CloseReason.WindowsShutDown 'O sistema tem intenção de ser encerrado (Shutdown, Logoff ou Restart), então permite o SO encerrá-lo
                'Não adianta nada ficar no Minimizado para depois ser encerrado forçadamente
            Case Else
                If Fechar = False Then
                    Me.WindowState = FormWindowState.Minimized
                    e.Cancel = True
                    NotifyIcon1.BalloonTipText = "O software ainda está sendo executado para futuras impressões. Para fechá-lo clique com o botão direito do mouse em cima do ícone, localizado na barra de relógio, e escolha a opção ""Fechar""."
                    NotifyIcon1.ShowBalloonTip(5000)
                End If
        End Select
    End Sub
#End Region

    'Vamos reposicionar a janela e trazer ela ao topo
    Public Function setLocalization()
        ' Places the window in the bottom-right corner, 45 px above the screen edge. On a
        ' 1920×1080 screen a 300×200 form lands at X = 1920 − 300 = 1620 and Y = 1080 − 245 = 835,
        ' then it is raised, made TopMost and a sound plays.
        Dim janelaLocation As New Point
        ' trazer ao topo
        'reposicionando
        janelaLocation.X = My.Computer.Screen.Bounds.Size.Width - Size.Width
        janelaLocation.Y = My.Computer.Screen.Bounds.Size.Height - (Size.Height + 45)
        Location = janelaLocation
        Me.BringToFront()
        Me.TopMost = True
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        Return False
    End Function

    Public Function Sair()
        Fechar = True
        Me.Close()
        Return False
    End Function

    Public Function Monitorar()
        ' Create the session
        _session = New WindowsSession()

        ' Attach event handler on session changed
        AddHandler _session.StateChanged, AddressOf session_StateChanged
        Return False
    End Function

    'Only the active user's session holds the port
    Public Sub session_StateChanged(ByVal sender As Object, ByVal e As SessionSwitchEventArgs)
        ' Lock, logoff and disconnect reasons stop the listener; unlock, logon and connect reasons
        ' build a new one. Any other reason is ignored.
        Select Case e.Reason
            Case SessionSwitchReason.SessionLock, SessionSwitchReason.SessionLogoff, SessionSwitchReason.ConsoleDisconnect, SessionSwitchReason.RemoteDisconnect
                ouvir(False)
            Case SessionSwitchReason.SessionUnlock, SessionSwitchReason.SessionLogon, SessionSwitchReason.ConsoleConnect, SessionSwitchReason.RemoteConnect
                ouvir(True)
        End Select
    End Sub

    ''' <summary>
    ''' ouvir(True) constructs a new tcpControl and attaches OnLineReceived, showing any constructor
    ''' error in a message box. ouvir(False) stops the current server and expects it to exist.
    ''' </summary>
    Public Function ouvir(ByVal opcao As Boolean)
        If (opcao = True) Then
            'Instancia um servidor
            Try
                server = New tcpControl()
                AddHandler server.MessageReceived, AddressOf OnLineReceived
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            server.IsListening = False
            server.Server.Stop()
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True when any TCP listener on the machine uses server.ServerPort, regardless of
    ''' which process owns it, and False while server is Nothing.
    ''' </summary>
    Public Function SocketON()
        Dim openSOCKET As Boolean = False
        Dim ipGP As System.Net.NetworkInformation.IPGlobalProperties = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()
        Dim active As IPEndPoint() = ipGP.GetActiveTcpListeners()

        For Each aliveSOCKET As IPEndPoint In active
            If (server IsNot Nothing AndAlso aliveSOCKET.Port = server.ServerPort) Then
                openSOCKET = True
            End If
        Next
        Return (openSOCKET)
    End Function

End Class
