Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32
Imports ZALROBEX

'The jobs of ZALROBEX, started as ZALROBEX.exe starts, in a new folder; the test plays the print server.
<NonParallelizable>
Public Class JobsTest
    ''' <summary>
    ''' The program's own Form_Main. Every touch of its controls goes through Invoke on this form.
    ''' </summary>
    Private main As Form_Main
    ''' <summary>
    ''' Runs the program's entry point, so its message loop and forms live on this thread. The last
    ''' test joins it.
    ''' </summary>
    Private program As Thread

    <OneTimeSetUp> Public Sub Start()
        ' A fresh random temp folder becomes the working directory, so config.ss and the other
        ' relative files start from nothing.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        IO.File.WriteAllText("config.ss", "88888") 'a mistyped port is told, and the start goes on once config.ss is gone
        ' Invoked with an empty argument array, as the exe gets when started without arguments.
        program = New Thread(Sub() GetType(Form_Main).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        program.Start()
        main = Wait(Function() Application.OpenForms.OfType(Of Form_Main).FirstOrDefault())
        Dim box = ShownMessage()
        ' Deleted before the box is closed. Order(0) then expects the file to have been rewritten
        ' as 8888.
        IO.File.Delete("config.ss")
        Act(Sub() box.Close())
        ' The tests only go on once main._session is set.
        Wait(Function() main._session)
    End Sub

    ''' <summary>
    ''' Polls f every 50 ms and returns its first result that is neither Nothing nor False. The test
    ''' fails once the limit passes. A function that yields False for two seconds and then True
    ''' returns True after about 40 polls.
    ''' </summary>
    Friend Shared Function Wait(ByVal f As Func(Of Object), Optional ByVal seconds As Integer = 10) As Object
        Dim limit = Now.AddSeconds(seconds)
        Do
            Dim r = f()
            ' Booleans arrive boxed, so Equals(False) is what keeps a False result waiting.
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

    Private Function ShownMessage() As Form
        ' Matched by type name, and only while visible, so a box that has already closed is not
        ' picked up again.
        Return Wait(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm"))
    End Function

    Private Function Forms() As Global.ZALROBEX.My.MyProject.MyForms
        Return UI(Function() Global.ZALROBEX.My.MyProject.Forms)
    End Function

    Private Sub Send(ByVal line As String)
        ' Disposing the writer and client closes the connection, which ends the line for the
        ' program. Without a listener on 8888 the constructor throws SocketException, and the lock
        ' and exit tests rely on that.
        Using c As New TcpClient("127.0.0.1", 8888), w As New IO.StreamWriter(c.GetStream())
            w.WriteLine(line)
        End Using
    End Sub

    'Asks for credentials; the answer comes to the listener returned
    Private Function Ask(Optional ByVal seconds As Integer = 60) As TcpListener
        ' Port 0 lets the system pick a free port. The request reads auth|ip|port|seconds.
        Dim requester As New TcpListener(IPAddress.Loopback, 0)
        requester.Start()
        Send("auth|127.0.0.1|" & CType(requester.LocalEndpoint, IPEndPoint).Port & "|" & seconds)
        Return requester
    End Function

    Private Function Answer(ByVal requester As TcpListener) As String
        ' Waiting for Pending keeps AcceptTcpClient from blocking forever when no reply comes.
        ' ReadToEnd returns once the program closes its side.
        Wait(Function() requester.Pending())
        Using c = requester.AcceptTcpClient(), r As New IO.StreamReader(c.GetStream())
            Answer = r.ReadToEnd()
        End Using
        ' Stopping frees the port, since each request uses its own listener.
        requester.Stop()
    End Function

    Private Function Dialog() As Form_auth
        ' Returns the dialog only while it is visible, so Wait keeps polling until it shows.
        Return Wait(Function() UI(Function() If(Forms.Form_auth.Visible, Forms.Form_auth, Nothing)))
    End Function

    'Openbox may iconify the window it maps again after the form asked for Normal, and the form then hides: the user double-clicks again
    Private Sub ShowFromTray()
        Do
            ' The private handler is called through reflection with Nothing for both arguments.
            Act(Sub() GetType(Form_Main).GetMethod("NotifyIcon1_MouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, Nothing}))
            Thread.Sleep(500)
        Loop Until UI(Function() main.Visible)
    End Sub

    'A click on the tray menu's item, as the menu reports it
    Private Sub ClickTray(ByVal item As Integer)
        ' Index 0 ends the program, 1 clears credentials and 2 shows the version, as the later
        ' tests use them.
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.menupopup, {New ToolStripItemClickedEventArgs(main.menupopup.Items(item))})
    End Sub

    <Test, Order(0)> Public Sub StartsInTrayListeningOnConfiguredPort()
        Assert.AreEqual("8888", IO.File.ReadAllText("config.ss"))
        Assert.AreEqual("ZALROBEX v1.9", main.Text)
        Assert.IsFalse(main.Visible)
        Assert.IsTrue(main.SocketON())
    End Sub

    <Test, Order(1)> Public Sub AuthDialogAnswersWithHashedPasswordAndSavesIt()
        Dim requester = Ask(60)
        Dim auth = Dialog()
        ' Seeing "[54s]" proves the countdown started at the 60 seconds sent.
        Wait(Function() UI(Function() auth.lbl_tempo.Text = "[54s]"))
        Act(Sub()
                auth.txt_user.Text = "ana"
                auth.txt_pass.Text = "abc"
                auth.check_save_credentials.Checked = True
                auth.btn_enviar.PerformClick()
            End Sub)
        Assert.AreEqual("ana|{md5}kAFQmDzST7DWlj99KOF/cg==|OK", Answer(requester))
        Assert.IsFalse(auth.Visible)
        ' A second request is answered with the same hash and no dialog, because the credentials
        ' were saved.
        Assert.AreEqual("ana|{md5}kAFQmDzST7DWlj99KOF/cg==|OK", Answer(Ask()))
        Assert.IsFalse(auth.Visible)
        ' Clears the saved pair so later requests open the dialog again.
        Act(Sub() Forms.Credentials_Form.limparcred())
    End Sub

    <Test, Order(2)> Public Sub CancelAndCountdownAnswerCancel()
        Dim requester = Ask()
        Dim auth = Dialog()
        Act(Sub() auth.btn_cancelar.PerformClick())
        Assert.AreEqual("||CANCEL", Answer(requester))
        ' With 7 seconds the dialog is still caught before it expires, and the expiry reply
        ' arrives well within Answer's 10-second wait.
        requester = Ask(7)
        Dialog()
        Assert.AreEqual("||CANCEL", Answer(requester))
        Assert.IsFalse(auth.Visible)
    End Sub

    <Test, Order(3)> Public Sub SecondAuthWhileDialogOpenIsCancelledWithAlert()
        Dim first = Ask()
        Dim auth = Dialog()
        ' A request made while the first dialog is open is cancelled at once, and the first dialog
        ' stays open.
        Assert.AreEqual("||CANCEL", Answer(Ask()))
        Assert.AreEqual("Aguarde essa impressão terminar antes de enviar outra.", UI(Function() Forms.Form_Alerts.TextBox1.Text))
        Assert.IsTrue(auth.Visible)
        Act(Sub() auth.btn_cancelar.PerformClick())
        Assert.AreEqual("||CANCEL", Answer(first))
    End Sub

    <Test, Order(4)> Public Sub AnswerShowsAlertForItsSecondsAndListedCodesToo()
        ' Format is answer|x|seconds|text, so the alert should hide after about 1 second.
        Send("answer|x|1|Impressão liberada")
        Dim alerts As Form_Alerts = Wait(Function() UI(Function() If(Forms.Form_Alerts.Visible AndAlso Forms.Form_Alerts.TextBox1.Text = "Impressão liberada", Forms.Form_Alerts, Nothing)))
        Wait(Function() Not alerts.Visible, 3)
        ' Code 404 shows its alert, while code 123 leaves the alert hidden and its text unchanged.
        Act(Sub() main.retornarMSG("404", "Não encontrada"))
        Assert.IsTrue(alerts.Visible)
        Wait(Function() Not alerts.Visible, 3)
        Act(Sub() main.retornarMSG("123", "Outra"))
        Assert.IsFalse(alerts.Visible)
        Assert.AreEqual("Não encontrada", alerts.TextBox1.Text)
    End Sub

    <Test, Order(5)> Public Sub SavedCredentialsAnswerWithoutDialogUntilCleared()
        Act(Sub() main.AlterarSenhaToolStripMenuItem.PerformClick())
        Dim credentials As Credentials_Form = Wait(Function() UI(Function() If(Forms.Credentials_Form.Visible, Forms.Credentials_Form, Nothing)))
        Act(Sub()
                credentials.txt_user.Text = "bia"
                credentials.txt_pass.Text = "abc"
                credentials.btn_salvar.PerformClick()
            End Sub)
        ' The hash matches the one sent for ana, because both passwords are "abc".
        Assert.AreEqual("bia|{md5}kAFQmDzST7DWlj99KOF/cg==|OK", Answer(Ask()))
        ShowFromTray()
        ' Each of the three ways of clearing is checked after first setting saved_USER again.
        For Each clear As MethodInvoker In {Sub() main.btn_limpar.PerformClick(), Sub() main.LimparSenhaToolStripMenuItem.PerformClick(), Sub() ClickTray(1)}
            Act(Sub() main.saved_USER = "bia")
            Act(clear)
            Assert.AreEqual("", main.saved_USER)
        Next
        Dim requester = Ask()
        Dim auth = Dialog()
        Act(Sub() auth.btn_cancelar.PerformClick())
        Assert.AreEqual("||CANCEL", Answer(requester))
    End Sub

    <Test, Order(6)> Public Sub SessionLockFreesPortAndUnlockListensAgainOrTellsWhyNot()
        ' The handler is called directly with built event arguments, so no real session change is
        ' needed.
        Dim unlock As MethodInvoker = Sub() main.session_StateChanged(Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionUnlock))
        Act(Sub() main.session_StateChanged(Nothing, New SessionSwitchEventArgs(SessionSwitchReason.SessionLock)))
        ' While locked nothing listens, so connecting fails.
        Assert.Throws(Of SocketException)(Sub() Send("answer|x|1|Bloqueado"))
        Dim other As New TcpListener(IPAddress.Any, 8888) 'another session's copy holds the port
        other.Start()
        ' BeginInvoke is used because the failed unlock shows a modal box, and Invoke would block
        ' until it closed.
        main.BeginInvoke(unlock)
        Dim box = ShownMessage()
        other.Stop()
        Act(Sub() box.Close())
        ' With the port now free, the second unlock listens again.
        Act(unlock)
        Send("answer|x|1|Desbloqueado")
        Wait(Function() UI(Function() Forms.Form_Alerts.TextBox1.Text = "Desbloqueado"))
    End Sub

    <Test, Order(7)> Public Sub TrayShowsWindowHidesItStillListeningAndTellsVersion()
        ShowFromTray()
        Assert.IsTrue(main.Visible)
        ' Expects the same bottom-right placement as the other forms: 45 pixels above the screen
        ' edge.
        Assert.AreEqual(New Drawing.Point(Screen.PrimaryScreen.Bounds.Width - main.Width, Screen.PrimaryScreen.Bounds.Height - main.Height - 45), main.Location)
        ' Closing only hides the window and sets the balloon text, and the listener keeps serving.
        Act(Sub() main.Close())
        Wait(Function() Not main.Visible)
        StringAssert.Contains("ainda está sendo executado", main.NotifyIcon1.BalloonTipText)
        Send("answer|x|1|Na bandeja")
        Wait(Function() UI(Function() Forms.Form_Alerts.TextBox1.Text = "Na bandeja"))
        ' Sent with BeginInvoke because the version item shows a modal box.
        main.BeginInvoke(New MethodInvoker(Sub() ClickTray(2)))
        Dim box = ShownMessage()
        ' The box's private msgbox_text field is read through reflection.
        StringAssert.EndsWith("Versão: 1.9", box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
        Act(Sub() box.Close())
    End Sub

    <Test, Order(8)> Public Sub SairEndsProgramAndFreesPort()
        Act(Sub() ClickTray(0))
        ' Waits up to 10 seconds for the entry point to return.
        Assert.IsTrue(program.Join(10000))
        Assert.Throws(Of SocketException)(Sub() Send("answer|x|1|Fechado"))
    End Sub
End Class
