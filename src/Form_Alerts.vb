''' <summary>
''' Pops up at the bottom-right of the screen, 45 pixels above the bottom edge, and hides itself on
''' Timer1's first tick, stopping the timer so it does not keep firing.
''' </summary>
Public Class Form_Alerts
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Hide()
    End Sub

    Private Sub Form_Alerts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Location = New Point(My.Computer.Screen.Bounds.Width - Width, My.Computer.Screen.Bounds.Height - (Height + 45))
    End Sub
End Class
