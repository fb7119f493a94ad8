Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The monitoring round and the countdown that starts it. Only loopback answers in the tests'
''' network namespace, so 192.0.2.1 stands for a device that is down.
''' </summary>
Public Class MonitoringTests
    <Fact>
    Public Sub Round_MarksOkFailedAndInvalidIp_AndRecordsTheFailure()
        Using form = OpenForm1(ConfigWith("127.0.0.1", "loopback", "192.0.2.1", "apagado", "300.1.1.1", "mala", "127.0.0.2", Nothing))
            CallPrivate(form, "RealizarPing")

            Assert.Equal("OK", Cell(form, 0, "Status"))
            Assert.Matches("^\d+ ms$", Cell(form, 0, "Latency"))
            Assert.Equal(DateTime.Now.ToString("dd-MM-yyyy"), Cell(form, 0, "Date"))
            Assert.Equal("Failed", Cell(form, 1, "Status"))
            Assert.Equal("N/A", Cell(form, 1, "Latency"))
            Assert.Equal("Invalid IP", Cell(form, 2, "Status"))
            Assert.Equal("OK", Cell(form, 3, "Status"))
            ' Only the failure is added to the history. The OK rows and the invalid address add no
            ' entries.
            Assert.Equal({"192.0.2.1 Failed"}, HistoryEvents(form))
        End Using
    End Sub

    <Fact>
    Public Sub Round_DeviceThatFailedAndNowAnswers_IsRecordedAsRecovered()
        Using form = OpenForm1(ConfigWith("127.0.0.1", "loopback"))
            ' Marking the previous status Failed makes the first round log Recovered. The second
            ' round goes from OK to OK and adds nothing, so exactly one entry remains.
            form.dgvIPs.Rows(0).Cells("LastStatus").Value = "Failed"

            CallPrivate(form, "RealizarPing")
            CallPrivate(form, "RealizarPing")

            Assert.Equal("OK", Cell(form, 0, "LastStatus"))
            Assert.Equal({"127.0.0.1 Recovered"}, HistoryEvents(form))
        End Using
    End Sub

    <Fact>
    Public Sub Countdown_RunsARoundWhenItReachesZero_AndStartsOver()
        Dim config = ConfigWith("127.0.0.1", "loopback")
        config.PingInterval = 1
        Using form = OpenForm1(config)
            ' With an interval of 1, the first tick counts from 1 down to 0 and shows "0" without
            ' pinging, so Status is still empty.
            CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)
            Assert.Equal("0", Cell(form, 0, "RemainingTime"))
            Assert.Equal("", Cell(form, 0, "Status"))

            CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)

            ' The second tick at zero starts the round. Its results can arrive after the tick
            ' returns, hence the wait. The countdown is then back at the interval, 1.
            Assert.True(WaitFor(Function() Cell(form, 0, "Status") = "OK"))
            Assert.Equal(1, PrivateField(form, "tiempoRestante"))
        End Using
    End Sub

    <Fact>
    Public Sub StopButton_StopsTheCountdown_AndStartsItAgain()
        Using form = OpenForm1(ConfigWith())
            ' The timer field is read through reflection so that its Enabled state can be checked
            ' directly.
            Dim pingTimer = CType(PrivateField(form, "_pingTimer"), Timer)

            ' The first click stops the timer and changes the caption to "Activar". The second
            ' click starts it again.
            form.Btimer.PerformClick()
            Assert.False(pingTimer.Enabled)
            Assert.Equal("Activar", form.Btimer.Text)

            form.Btimer.PerformClick()
            Assert.True(pingTimer.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NewInterval_RestartsTheCountdown_AndIsSaved()
        Using form = OpenForm1(ConfigWith())
            ' Changing the value resets the countdown to 7 at once. The save to config.json is
            ' polled because it may complete later.
            form.nudIntervalo.Value = 7

            Assert.Equal(7, PrivateField(form, "tiempoRestante"))
            Assert.True(WaitFor(Function() AppConfig.LoadConfig("config.json").PingInterval = 7))
        End Using
    End Sub

    ''' <summary>
    ''' Opens the window with its countdown stopped and runs a round through the countdown. The
    ''' first device fails, and the round's alert mail then waits for the SMTP greeting of a
    ''' listener that answers only when the test calls Release, so the round is held meanwhile.
    ''' </summary>
    Private Shared Function HeldRound(listener As TcpListener, ParamArray ipAndName As String()) As Form1
        ' The countdown is stopped so that only the two explicit ticks drive it. With an interval
        ' of 1 they reach zero and start the round. A pending connection shows that the alert mail
        ' is waiting for its greeting, so the round is held.
        Dim config = ConfigWith(ipAndName)
        config.PingInterval = 1
        config.SendAlerts = True
        config.SMTPServer = "127.0.0.1"
        config.SMTPPort = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim form = OpenForm1(config)
        form.Btimer.PerformClick()
        CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)
        CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)
        Assert.True(WaitFor(Function() listener.Pending()))
        Return form
    End Function

    ''' <summary>Each waiting alert mail gets a 554 greeting, which ends it with an SMTP error.</summary>
    Private Shared Sub Release(listener As TcpListener)
        ' Each pending connection is accepted and sent a 554 greeting. The mail client then ends
        ' with an SMTP error and the held round goes on.
        Dim greeting = Text.Encoding.ASCII.GetBytes("554 ocupado" & vbCrLf)
        While listener.Pending()
            listener.AcceptTcpClient().GetStream().Write(greeting, 0, greeting.Length)
        End While
    End Sub

    <Fact>
    Public Sub RowAddedWhileARoundRuns_TheRoundGoesOnWithTheOtherDevices()
        ' Port 0 lets the system choose a free port, and HeldRound reads that port from
        ' LocalEndpoint.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using form = HeldRound(listener, "192.0.2.1", "apagado", "127.0.0.1", "loopback")
            ' A row is added while the round is held. After the release, the round must still
            ' reach loopback at row 1 and mark it OK.
            form.dgvIPs.Rows.Add("10.0.0.1", "router")
            Release(listener)

            Assert.True(WaitFor(Function() Cell(form, 1, "Status") = "OK"))
        End Using
        listener.Stop()
    End Sub

    <Fact>
    Public Sub CountdownEndsWhileARoundRuns_NoSecondRoundStarts()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using form = HeldRound(listener, "192.0.2.1", "apagado")
            ' Two more ticks would end another countdown while the first round is still held.
            CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)
            CallPrivate(form, "pingTimer_Tick", Nothing, EventArgs.Empty)

            ' Waits up to 2 seconds for a second history entry. No second round may start, so
            ' false is expected.
            Dim secondRound = WaitFor(Function() HistoryEvents(form).Count > 1, 2)
            Release(listener)
            ' After the release, the held round finishes and sets LastStatus.
            Assert.True(WaitFor(Function() Cell(form, 0, "LastStatus") = "Failed"))
            Assert.False(secondRound)
            Assert.Equal({"192.0.2.1 Failed"}, HistoryEvents(form))
        End Using
        listener.Stop()
    End Sub
End Class
