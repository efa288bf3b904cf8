''' <summary>
''' Shows a countdown notice that ends by downloading an updater program, launching it and calling
''' Form_Main.Sair. On load the form places itself at the right edge of the screen, above the login
''' window, above the main window, or near the bottom of the screen, depending on which is showing.
''' It then starts a timer. Each tick lowers Count and shows it, and at zero GetUpdater runs.
''' Pressing the button stops the timer and updates at once.
''' </summary>
Public Class NewVersion
    ''' <summary>
    ''' Count starts at 6. Ticks one to six lower it to 5, 4, ... 0 and show that value, and the
    ''' seventh tick finds zero and calls GetUpdater.
    ''' </summary>
    Public Count = 6
    Private Sub btn_sim_Click(sender As Object, e As EventArgs) Handles btn_sim.Click
        ' Stopping first means a tick that is still pending cannot start a second download.
        Timer1.Stop()
        Call GetUpdater()
    End Sub
    Public Function GetUpdater()
        Try
            Me.Hide()

            ' The arguments are an empty user and password, no progress dialog, a 5000 ms timeout,
            ' and overwriting of an existing file. The target path must match the one started on
            ' the next line.
            My.Computer.Network.DownloadFile(My.Settings.UpdateServer & "/client/windows/latest/updater.exe", My.Computer.FileSystem.CurrentDirectory() + "\updater.exe", "", "", False, 5000, True, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            Process.Start(My.Computer.FileSystem.CurrentDirectory() + "\updater.exe")
            ' This is reached only if both the download and the process start succeeded. On
            ' failure the form stays hidden and only the message box appears.
            Form_Main.Sair()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return False
    End Function
    Private Sub NewVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
        If Form_auth.Visible Then
            Dim formlocate As Point = Nothing
            ' X lines up the form's right edge with the right edge of the primary screen.
            formlocate.X = My.Computer.Screen.Bounds.Size.Width - Me.Size.Width
            ' This puts the form's bottom 2 px above the login window. For example, with the login
            ' window at Y 300 and a form height of 100, Y is 198.
            formlocate.Y = (Form_auth.Location.Y - (Me.Size.Height + 2))

            Me.Location = formlocate
            Me.BringToFront()
            Me.TopMost = True
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        Else
            If Form_Main.WindowState <> FormWindowState.Minimized Then
                Dim formlocate As Point = Nothing
                formlocate.X = My.Computer.Screen.Bounds.Size.Width - Me.Size.Width
                formlocate.Y = (Form_Main.Location.Y - (Me.Size.Height + 2))

                Me.Location = formlocate
                Me.BringToFront()
                Me.TopMost = True
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
            Else
                Dim formlocate As Point = Nothing
                formlocate.X = My.Computer.Screen.Bounds.Size.Width - Me.Size.Width
                ' With the main window minimized, the form is anchored 45 px above the screen
                ' bottom. For example, 1080 − (100 + 45) gives 935.
                formlocate.Y = My.Computer.Screen.Bounds.Size.Height - (Me.Size.Height + 45)

                Me.Location = formlocate
                Me.BringToFront()
                Me.TopMost = True
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)

            End If

        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer restarts only in the Else branch, so no tick follows the update call.
        Timer1.Stop()
        If (Count = 0) Then
            Call GetUpdater()
        Else
            Count = Count - 1
            Label1.Text = "Preparando para atualizar o ZALROBEX... [" + Count.ToString + "s]"
            Timer1.Start()
        End If
    End Sub
End Class
