Imports System.IO
Imports System.Net
Imports System.Net.Sockets

'The update job, with ZALROBEX.exe started as a user starts it and its setting pointed at the stand-in update server.
Public Class UpdateTest
    ''' <summary>
    ''' Binds port 0, reads the port it got and releases it. Another process could take that port
    ''' before it is used.
    ''' </summary>
    Private Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    <Test> Public Sub NewerVersionDownloadsAndStartsUpdaterThenEnds()
        Dim here = AppDomain.CurrentDomain.BaseDirectory
        Dim run = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The DLLs and ZALROBEX.exe are copied into their own folder, where the program then runs
        ' and where updater.log is expected.
        For Each f In Directory.GetFiles(here, "*.dll").Append(Path.Combine(here, "ZALROBEX.exe"))
            File.Copy(f, Path.Combine(run, Path.GetFileName(f)))
        Next
        Dim port = FreePort()
        ' Points the update address in the program's config at the local server's port.
        File.WriteAllText(Path.Combine(run, "ZALROBEX.exe.config"), File.ReadAllText(Path.Combine(here, "ZALROBEX.exe.config")).Replace("https://updates.example", "http://127.0.0.1:" & port))
        ' A second free port goes in config.ss, so the listener cannot clash with the 8888 used by
        ' JobsTest.
        File.WriteAllText(Path.Combine(run, "config.ss"), FreePort().ToString())
        ' The script gets the version to offer, the updater to serve, the port and a folder next
        ' to the run folder.
        Dim server = Process.Start("sh", String.Join(" ", Path.Combine(here, "../../../../stubs/update-server.sh"), "2.0", Path.Combine(here, "updater.exe"), port, run & ".www"))
        Dim program As Process = Nothing
        Try
            ' A WebException while the server is starting counts as not ready yet. Waiting ends
            ' once version.ss reads "2.0".
            JobsTest.Wait(Function()
                              Try
                                  Return New WebClient().DownloadString("http://127.0.0.1:" & port & "/printer/master/Client/Windows/version.ss") = "2.0"
                              Catch ex As WebException
                                  Return False
                              End Try
                          End Function)
            ' Runs under mono with the run folder as its working directory, as a user would start
            ' it.
            program = Process.Start(New ProcessStartInfo("mono", "ZALROBEX.exe") With {.WorkingDirectory = run, .UseShellExecute = False})
            Assert.IsTrue(program.WaitForExit(30000), "ZALROBEX did not end")
            ' updater.log in the run folder shows the updater was started from there.
            JobsTest.Wait(Function() File.Exists(Path.Combine(run, "updater.log")))
        Finally
            ' The server is always killed, and the program too if it is still running.
            server.Kill()
            If program IsNot Nothing AndAlso Not program.HasExited Then program.Kill()
        End Try
    End Sub
End Class
