Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32
Imports ZALROBEX

'The jobs of ZALROBEX, started as ZALROBEX.exe starts, in a new folder; the test plays the print server.
<NonParallelizable>
Public Class JobsTest
    Private main As Form_Main
    Private program As Thread

    <OneTimeSetUp> Public Sub Start()
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        program = New Thread(Sub() GetType(Form_Main).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        program.Start()
        main = Wait(Function() Application.OpenForms.OfType(Of Form_Main).FirstOrDefault())
        Wait(Function() main._session)
    End Sub

    Private Function Wait(ByVal f As Func(Of Object), Optional ByVal seconds As Integer = 10) As Object
        Dim limit = Now.AddSeconds(seconds)
        Do
            Dim r = f()
            If r IsNot Nothing AndAlso Not r.Equals(False) Then Return r
            Assert.That(Now < limit, "timed out")
            Thread.Sleep(50)
        Loop
    End Function

    'Runs on the program's thread, where its forms live
    Private Function UI(ByVal f As Func(Of Object)) As Object
        Return main.Invoke(f)
    End Function

    Private Sub Act(ByVal a As MethodInvoker)
        main.Invoke(a)
    End Sub

    Private Function Forms() As Global.ZALROBEX.My.MyProject.MyForms
        Return UI(Function() Global.ZALROBEX.My.MyProject.Forms)
    End Function

    Private Sub Send(ByVal line As String)
        Using c As New TcpClient("127.0.0.1", 8888), w As New IO.StreamWriter(c.GetStream())
            w.WriteLine(line)
        End Using
    End Sub

    'Asks for credentials; the answer comes to the listener returned
    Private Function Ask(Optional ByVal seconds As Integer = 60) As TcpListener
        Dim requester As New TcpListener(IPAddress.Loopback, 0)
        requester.Start()
        Send("auth|127.0.0.1|" & CType(requester.LocalEndpoint, IPEndPoint).Port & "|" & seconds)
        Return requester
    End Function

    Private Function Answer(ByVal requester As TcpListener) As String
        Wait(Function() requester.Pending())
        Using c = requester.AcceptTcpClient(), r As New IO.StreamReader(c.GetStream())
            Answer = r.ReadToEnd()
        End Using
        requester.Stop()
    End Function

    Private Function Dialog() As Form_auth
        Return Wait(Function() UI(Function() If(Forms.Form_auth.Visible, Forms.Form_auth, Nothing)))
    End Function

    <Test, Order(0)> Public Sub StartsInTrayListeningOnConfiguredPort()
        Assert.AreEqual("8888", IO.File.ReadAllText("config.ss"))
        Assert.AreEqual("ZALROBEX v1.9", main.Text)
        Assert.IsFalse(main.Visible)
        Assert.IsTrue(main.SocketON())
    End Sub

    <Test, Order(1)> Public Sub SessionLockFreesPortAndUnlockListensAgain()
        Act(Sub() main.session_StateChanged(Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionLock)))
        Wait(Function() Not main.SocketON())
        Act(Sub() main.session_StateChanged(Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionUnlock)))
        Wait(Function() main.SocketON())
    End Sub

    <Test, Order(2)> Public Sub AuthDialogAnswersWithHashedPasswordAndSavesIt()
        Dim requester = Ask(60)
        Dim auth = Dialog()
        Wait(Function() UI(Function() auth.lbl_tempo.Text = "[54s]"))
        Act(Sub()
                auth.txt_user.Text = "ana"
                auth.txt_pass.Text = "abc"
                auth.check_save_credentials.Checked = True
                auth.btn_enviar.PerformClick()
            End Sub)
        Assert.AreEqual("ana|{md5}kAFQmDzST7DWlj99KOF/cg==|OK", Answer(requester))
        Assert.IsFalse(auth.Visible)
        Assert.AreEqual("ana|{md5}kAFQmDzST7DWlj99KOF/cg==|OK", Answer(Ask()))
        Assert.IsFalse(auth.Visible)
        Act(Sub() Forms.Credentials_Form.limparcred())
    End Sub

    <Test, Order(3)> Public Sub CancelAndCountdownAnswerCancel()
        Dim requester = Ask()
        Dim auth = Dialog()
        Act(Sub() auth.btn_cancelar.PerformClick())
        Assert.AreEqual("||CANCEL", Answer(requester))
        requester = Ask(7)
        Dialog()
        Assert.AreEqual("||CANCEL", Answer(requester))
        Assert.IsFalse(auth.Visible)
    End Sub

    <Test, Order(4)> Public Sub SecondAuthWhileDialogOpenIsCancelledWithAlert()
        Dim first = Ask()
        Dim auth = Dialog()
        Assert.AreEqual("||CANCEL", Answer(Ask()))
        Assert.AreEqual("Aguarde essa impressão terminar antes de enviar outra.", UI(Function() Forms.Form_Alerts.TextBox1.Text))
        Assert.IsTrue(auth.Visible)
        Act(Sub() auth.btn_cancelar.PerformClick())
        Assert.AreEqual("||CANCEL", Answer(first))
    End Sub
End Class
