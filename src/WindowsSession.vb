Imports Microsoft.Win32
'Raises StateChanged when the Windows session changes (lock, unlock, logon, logoff, connect, disconnect).
Public Class WindowsSession
    Public Event StateChanged(ByVal sender As Object, ByVal e As SessionSwitchEventArgs)

    Sub New()
        AddHandler SystemEvents.SessionSwitch, AddressOf SessionSwitch
    End Sub

    Private Sub SessionSwitch(ByVal sender As Object, ByVal e As SessionSwitchEventArgs)
        RaiseEvent StateChanged(Me, e)
    End Sub
End Class
