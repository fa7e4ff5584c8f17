''' <summary>
''' The link to the server, through Form1's buttons, against the stand-in.
''' </summary>
Public Class LinkTests
    <Fact>
    Public Sub ConnectStartsThePollingChain()
        Using run As New Session()
            run.Connect()
            Assert.True(PumpUntil(Function() run.Form.TextBox3.Text.StartsWith("ORB:START=OK" & vbCrLf & "ORB:SIMTIME=3725.")))
            Assert.True(run.Form.Timer1.Enabled)
            Assert.True(PumpUntil(Function() run.Form.TextBox3.Text.Contains("SHIP:FOCUS:Attitude=0.1,0.01,0.2,-0.3")))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWithABadPortOrNothingListeningFails()
        Dim closed As TcpListener = Listen()
        closed.Stop()
        Using run As New Session()
            run.Connect("abc")
            Assert.Equal("Unable to connect", run.MessageText)
            run.MessageText = Nothing
            run.Connect(PortOf(closed))
            Assert.Equal("Unable to connect", run.MessageText)
            Assert.False(run.Form.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectStopsPolling()
        Using run As New Session()
            run.ConnectAndPoll()
            run.Form.Button4.PerformClick()
            Assert.False(run.Form.Timer1.Enabled)
            run.Form.TextBox3.Clear()
            Pump(300)
            Assert.Equal("", run.Form.TextBox3.Text)
            run.Form.Button4.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesTheLink()
        Dim server As TcpListener = Listen()
        Using run As New Session()
            run.Connect(PortOf(server))
            Dim link As IO.Stream = server.AcceptTcpClient().GetStream()
            link.ReadTimeout = 2000
            Dim buffer(99) As Byte
            Assert.Equal("START" & vbCrLf, Text.Encoding.ASCII.GetString(buffer, 0, link.Read(buffer, 0, 100)))
            run.Form.Close()
            Assert.Equal(0, link.Read(buffer, 0, 100))
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub SetRefreshChangesTheRateOnlyWhilePolling()
        Using run As New Session()
            run.Form.ComboBox2.SelectedItem = "0.5s"
            run.Form.Button2.PerformClick()
            run.ConnectAndPoll()
            Assert.True(PumpUntil(Function() run.Form.Timer1.Interval = 100))
            run.Form.ComboBox2.SelectedItem = "2s"
            run.Form.Button2.PerformClick()
            Assert.True(PumpUntil(Function() run.Form.Timer1.Interval = 200))
            run.Form.ComboBox2.SelectedItem = ""
            run.Form.Button2.PerformClick()
            Pump(300)
            Assert.Equal(200, run.Form.Timer1.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub SendGoesToTheServerAndItsReplyIsRead()
        Using run As New Session()
            run.Form.TextBox4.Text = "ORB:SetTimeAccel:10"
            run.Form.Button6.PerformClick()
            run.ConnectAndPoll()
            Assert.Equal("ORB:TimeAccel=1", run.Simulator.Answer("ORB:TimeAccel"))
            run.Form.Button6.PerformClick()
            Assert.True(PumpUntil(Function() run.Form.RadioButton1.Checked))
            run.Form.TextBox4.Text = "WHAT:NOW"
            run.Form.Button6.PerformClick()
            Assert.True(PumpUntil(Function() run.Form.TextBox3.Text.Contains("ERR:UNKNOWN=WHAT:NOW")))
        End Using
    End Sub

    <Fact>
    Public Sub TimeAccelerationButtonsFollowTheSimulator()
        Using run As New Session()
            run.ConnectAndPoll()
            Assert.True(run.Form.RadioButton2.Checked)
            Assert.Equal(Color.DarkOrange, run.Form.RadioButton2.BackColor)
            run.Form.RadioButton3.PerformClick()
            Assert.True(PumpUntil(Function() run.Simulator.Answer("ORB:TimeAccel") = "ORB:TimeAccel=100"))
            run.Simulator.Answer("ORB:SetTimeAccel:10")
            Assert.True(PumpUntil(Function() run.Form.RadioButton1.Checked And run.Form.RadioButton1.BackColor = Color.DarkOrange))
            run.Simulator.Answer("ORB:SetTimeAccel:1000")
            Assert.True(PumpUntil(Function() run.Simulator.Answer("ORB:TimeAccel") = "ORB:TimeAccel=100" And run.Form.RadioButton3.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub StatusLightsBlinkWhileTheLinkWorks()
        Using run As New Session()
            run.ConnectAndPoll()
            For Each light As Label In {run.Form.Label19, run.Form.Label21}
                Assert.True(PumpUntil(Function() light.BackColor = Color.Lime))
                Assert.True(PumpUntil(Function() light.BackColor = Color.Black))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SilenceDropsTheLinkAfterAboutASecond()
        Dim silent As TcpListener = Listen()
        Using run As New Session()
            run.Connect(PortOf(silent))
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Assert.True(PumpUntil(Function() run.MessageText IsNot Nothing))
            Assert.Equal("Fault in connection. Restart connection and uplink!", run.MessageText)
            Assert.InRange(watch.ElapsedMilliseconds, 1000, 5000)
            Assert.False(run.Form.Timer1.Enabled)
        End Using
        silent.Stop()
    End Sub
End Class
