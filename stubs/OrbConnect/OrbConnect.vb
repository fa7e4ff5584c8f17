' A plain stand-in for the simulator's add-on server, so that orbiterMC runs and is tested on a
' machine without the simulator. It is not the simulator: it answers orbiterMC's requests from a
' state file of "key = value" lines, read afresh for each request, one frame (20 ms) after each
' request arrives, and keeps only the simulation time and the time acceleration itself.
'   mono OrbConnect.exe <state file> [port]       listens on 127.0.0.1, port 37777 by default
Public Module Program
    Sub Main(ByVal args As String())
        Dim listener As New TcpListener(Net.IPAddress.Loopback, If(args.Length > 1, CInt(args(1)), 37777))
        listener.Start()
        Console.WriteLine("OrbConnect stand-in listening on " & listener.LocalEndpoint.ToString())
        Call New Simulator(args(0)).Serve(listener)
    End Sub
End Module

Public Class Simulator
    Private stateFile As String
    Private watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
    Private lastReading As Double
    Private simTime As Double
    ' The file's SIMTIME the clock last started from: an edit of it restarts the clock.
    Private startTime As String
    ' The rate ORB:SetTimeAccel set; NaN while the file's TimeAccel holds.
    Private rate As Double = Double.NaN

    Public Sub New(ByVal stateFile As String)
        Me.stateFile = stateFile
    End Sub

    ''' <summary>
    ''' Serves each client that connects on a thread of its own, until the listener is stopped.
    ''' </summary>
    Public Sub Serve(ByVal listener As TcpListener)
        Try
            Do
                Dim client As TcpClient = listener.AcceptTcpClient()
                Dim link As New Threading.Thread(Sub() Talk(client))
                link.IsBackground = True
                link.Start()
            Loop
        Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is ObjectDisposedException
        End Try
    End Sub

    Private Sub Talk(ByVal client As TcpClient)
        Using client
            Dim reader As New IO.StreamReader(client.GetStream())
            Dim writer As New IO.StreamWriter(client.GetStream())
            writer.NewLine = vbCrLf
            writer.AutoFlush = True
            Try
                Dim request As String = reader.ReadLine()
                Do Until request Is Nothing
                    If request <> "" Then
                        Threading.Thread.Sleep(20)
                        writer.WriteLine(Answer(request))
                    End If
                    request = reader.ReadLine()
                Loop
            Catch ex As IO.IOException
            End Try
        End Using
    End Sub

    Public Function Answer(ByVal request As String) As String
        SyncLock Me
            Dim values As Dictionary(Of String, String) = ReadState()
            Dim value As String = Nothing
            Dim newRate As Double
            If request = "START" Then Return "ORB:START=OK"
            If request = "ORB:SIMTIME" AndAlso values.TryGetValue("SIMTIME", value) Then
                Advance(values)
                If value <> startTime Then
                    startTime = value
                    simTime = Double.Parse(value, CultureInfo.InvariantCulture)
                End If
                Return "ORB:SIMTIME=" & simTime.ToString(CultureInfo.InvariantCulture)
            End If
            If request = "ORB:TimeAccel" AndAlso TimeAccel(values) IsNot Nothing Then Return "ORB:TimeAccel=" & TimeAccel(values)
            If request.StartsWith("ORB:SetTimeAccel:") AndAlso Double.TryParse(request.Substring(17), NumberStyles.Float, CultureInfo.InvariantCulture, newRate) Then
                Advance(values)
                rate = newRate
                Return request & "=OK"
            End If
            If request.StartsWith("SHIP:FOCUS:") AndAlso values.TryGetValue(request.Substring(11), value) Then Return request & "=" & value
            Return "ERR:UNKNOWN=" & request
        End SyncLock
    End Function

    Private Function TimeAccel(ByVal values As Dictionary(Of String, String)) As String
        If Not Double.IsNaN(rate) Then Return rate.ToString(CultureInfo.InvariantCulture)
        Dim fileRate As String = Nothing
        values.TryGetValue("TimeAccel", fileRate)
        Return fileRate
    End Function

    ''' <summary>
    ''' Moves the simulation time on by the wall-clock time since the last reading, multiplied by
    ''' the rate that held since then.
    ''' </summary>
    Private Sub Advance(ByVal values As Dictionary(Of String, String))
        Dim now As Double = watch.Elapsed.TotalSeconds
        simTime += (now - lastReading) * Double.Parse(If(TimeAccel(values), "1"), CultureInfo.InvariantCulture)
        lastReading = now
    End Sub

    Private Function ReadState() As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each line As String In IO.File.ReadAllLines(stateFile)
            Dim equals As Integer = line.IndexOf("="c)
            If equals > 0 And Not line.StartsWith("#") Then values(line.Substring(0, equals).Trim()) = line.Substring(equals + 1).Trim()
        Next
        Return values
    End Function
End Class
