''' <summary>
''' Asks the user for credentials on behalf of the print server at ClientIP and ClientPort, which
''' must be set together with tempo before the form is shown. Sending, cancelling and the countdown
''' reaching zero all end in responder. It stops the timer, hides the form and sends a single reply
''' over a new TCP connection.
''' </summary>
Public Class Form_auth
    Public ClientIP = ""
    Public ClientPort As Integer = 0
    ''' <summary>
    ''' Untyped: these are the seconds left, shown as "[Ns]" and counted down once per tick.
    ''' </summary>
    Public tempo

    'Answers the print server that asked, then hides until the next request.
    Private Sub responder(ByVal mensagem As String)
        ' Stopping the timer first keeps a later tick from sending a second reply for the same
        ' request.
        Timer1.Stop()
        Me.Hide()
        Try
            Dim Client As New TcpClientControl(ClientIP, ClientPort)
            Client.send(mensagem)
            Client.DataStream.Close()
            Client.Client.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btn_enviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_enviar.Click
        If check_save_credentials.Checked Then
            Form_Main.saved_USER = txt_user.Text
            Form_Main.saved_PASS = txt_pass.Text
        End If
        ' Reply format is user|{md5}hash|OK, so the password never leaves the machine in plain
        ' text. When the box is checked, the saved copy in Form_Main stays plain text.
        responder(txt_user.Text & "|" & "{md5}" & Form_Main.encriptar.getCryptoHash(txt_pass.Text) & "|" & "OK")
    End Sub

    Private Sub btn_cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancelar.Click
        ' Empty user and hash fields mark a cancel.
        responder("||CANCEL")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Starting from 60, six ticks leave the label at "[54s]".
        tempo = tempo - 1
        lbl_tempo.Text = "[" & tempo & "s]"
        ' Using <= also cancels at once when tempo starts at zero or below.
        If tempo <= 0 Then
            responder("||CANCEL")
        End If
    End Sub

    Private Sub Form_auth_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Location = New Point(My.Computer.Screen.Bounds.Width - Width, My.Computer.Screen.Bounds.Height - (Height + 45))
    End Sub
End Class
