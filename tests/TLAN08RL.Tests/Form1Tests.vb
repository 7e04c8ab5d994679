Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports NUnit.Framework

' Each job of the relay-board client, through Form1 and TLAN08RL, against the board stand-in
' started in this process on a free port of 127.0.0.1.
Public Class Form1Tests
    Private Shared port As Integer
    Private form As VBSAMPLE.Form1

    <OneTimeSetUp>
    Public Sub StartBoard()
        ' The port is picked once and kept in the shared field, so every test's form and
        ' CanConnect reach the same server, whose contacts value also carries over from test to
        ' test.
        port = FreePort()
        ' The server's accept loop never returns, so it runs on a background thread that does not
        ' keep the test process alive after the run.
        Dim board As New Thread(Sub() RelayBoard.RelayBoard.Main({CStr(port)})) With {.IsBackground = True}
        board.Start()
        ' CanConnect's probe is served and dropped before any form connects; WaitFor polls it for
        ' up to 10 seconds so no test clicks Open before the listener is up.
        WaitFor(Function() CanConnect())
    End Sub

    <SetUp>
    Public Sub ShowForm()
        form = New VBSAMPLE.Form1()
        form.Show()
        ' Address and port go into the form's boxes before any Open click reads them.
        form.IP.Text = "127.0.0.1"
        form.PORT.Text = CStr(port)
    End Sub

    <TearDown>
    Public Sub CloseForm()
        form.Close()
    End Sub

    <Test>
    Public Sub OpenConnectsAndSwitchesTheButtons()
        form.btnOpen.PerformClick()
        Assert.IsFalse(form.btnOpen.Enabled)
        Assert.IsTrue(form.btnClose.Enabled And form.btnSend.Enabled And form.btnSet.Enabled And form.Timer1.Enabled)
    End Sub

    <Test>
    Public Sub OpenRefusesAWrongAddressPortOrBoardAndCanBeTriedAgain()
        ' The three failures are an address that does not parse, port 70000 above the TCP maximum
        ' of 65535, and a just-released port where nothing listens.
        For Each wrong As String() In {({"1.2.x", CStr(port)}), ({"127.0.0.1", "70000"}), ({"127.0.0.1", CStr(FreePort())})}
            form.IP.Text = wrong(0)
            form.PORT.Text = wrong(1)
            ' Armed before each click, so an error box the form shows is closed from inside its
            ' own modal loop and PerformClick can return.
            CloseNextBox()
            form.btnOpen.PerformClick()
            Assert.IsTrue(form.btnOpen.Enabled, String.Join(":", wrong))
            Assert.IsFalse(form.btnClose.Enabled Or form.btnSend.Enabled Or form.btnSet.Enabled Or form.Timer1.Enabled)
        Next
        ' After three failures the right address must still connect, so a failed Open may leave
        ' nothing behind that blocks the next one.
        form.IP.Text = "127.0.0.1"
        form.PORT.Text = CStr(port)
        form.btnOpen.PerformClick()
        Assert.IsTrue(form.btnClose.Enabled)
    End Sub

    <Test>
    Public Sub SetSendsTheCheckedChannelsAndShowsItOnTopOfTx()
        form.btnOpen.PerformClick()
        ' tx already holds a line, so the assertion shows the new command is put above it, not
        ' appended.
        form.tx.Text = "earlier" & vbCrLf
        form.CH0_EN.Checked = True
        form.CH3_EN.Checked = True
        ' CH0 and CH3 stand for bits 0 and 3: 1 + 8 = 9, hence "set contacts 9".
        form.btnSet.PerformClick()
        Assert.AreEqual("set contacts 9" & vbCrLf & "earlier" & vbCrLf, form.tx.Text)
        ' Replies come in through the form's timer, so the message loop must run before rx holds
        ' anything.
        WaitFor(Function() form.rx.Text <> "")
        Assert.AreEqual("OK" & vbCrLf, form.rx.Text)
    End Sub

    <Test>
    Public Sub SendAndEnterSendTheDirectInput()
        form.btnOpen.PerformClick()
        form.directInput.Text = "get contacts"
        form.btnSend.PerformClick()
        Assert.AreEqual("get contacts" & vbCrLf, form.tx.Text)
        form.directInput.Text = "nonsense"
        ' A key as the text box raises it when pressed: Enter sends, any other key does not.
        Dim onKeyPress As Reflection.MethodInfo =
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' OnKeyPress is protected, so reflection raises KeyPress on the text box as a real key
        ' press would.
        onKeyPress.Invoke(form.directInput, {New KeyPressEventArgs(ControlChars.Cr)})
        ' Two replies plus the empty line after the last line end give three lines; the newest
        ' reply, "ERROR", is on top.
        WaitFor(Function() form.rx.Lines.Length > 2)
        Assert.AreEqual("nonsense" & vbCrLf & "get contacts" & vbCrLf, form.tx.Text)
        Assert.AreEqual("ERROR", form.rx.Lines(0))
        onKeyPress.Invoke(form.directInput, {New KeyPressEventArgs("x"c)})
        Assert.AreEqual("nonsense" & vbCrLf & "get contacts" & vbCrLf, form.tx.Text)
    End Sub

    <Test>
    Public Sub TimerPutsEachReplyOnTopOfRx()
        form.btnOpen.PerformClick()
        form.CH0_EN.Checked = True
        form.CH3_EN.Checked = True
        form.btnSet.PerformClick()
        form.directInput.Text = "get contacts"
        form.btnSend.PerformClick()
        WaitFor(Function() form.rx.Lines.Length > 2)
        ' "9" answers get contacts and sits above "OK" for the set, with the empty line after the
        ' final line end.
        Assert.AreEqual({"9", "OK", ""}, form.rx.Lines)

        ' 1,000 commands in one send: their replies come faster than they are read and fill the
        ' receive buffer.
        form.directInput.Text = String.Join(vbCrLf, Enumerable.Repeat("nonsense", 1000))
        form.btnSend.PerformClick()
        ' 1000 ERROR lines plus "9", "OK" and the trailing empty line make 1003, so the wait is
        ' for more than 1002.
        WaitFor(Function() form.rx.Lines.Length > 1002)
        Assert.AreEqual(1000, form.rx.Lines.Count(Function(line) line = "ERROR"))
    End Sub

    <Test>
    Public Sub CloseAndClosingTheWindowFreeTheBoardForTheNextOpen()
        form.btnOpen.PerformClick()
        form.btnClose.PerformClick()
        Assert.IsTrue(form.btnOpen.Enabled)
        Assert.IsFalse(form.btnClose.Enabled Or form.btnSend.Enabled Or form.btnSet.Enabled Or form.Timer1.Enabled)
        form.btnOpen.PerformClick()
        form.Close()
        ' Closing the window must also stop Timer1, not only the Close button.
        Assert.IsFalse(form.Timer1.Enabled)
        ShowForm()
        ' Armed in case the new Open fails, so a failure shows as a failed assertion instead of a
        ' hung test.
        CloseNextBox() ' a board still held by the closed window would give an error box
        form.btnOpen.PerformClick()
        Assert.IsTrue(form.btnClose.Enabled)
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free loopback port; stopping the listener at once frees
        ' it for the server or for the test that needs a port nothing listens on.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ' Closes the next message box that opens, as a user would click OK.
    Private Sub CloseNextBox()
        ' The timer ticks every 100 ms, also inside a message box's modal loop, and closes the
        ' first open form that is not the test's form; it keeps running until one is found.
        Every(100, Function()
                       For Each open As Form In Application.OpenForms
                           If open IsNot form Then
                               open.Close()
                               Return True
                           End If
                       Next
                       Return False
                   End Function)
    End Sub

    Private Shared Function CanConnect() As Boolean
        Try
            Using client As New TcpClient("127.0.0.1", port)
            End Using
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function
End Class
