''' <summary>
''' What the header, the map, the fuel bars and the flight tab show of the stand-in's
''' state file, and how they follow an edit of it.
''' </summary>
Public Class DisplayTests
    Private Shared ReadOnly Lime As Integer = Color.Lime.ToArgb()
    Private Shared ReadOnly Black As Integer = Color.Black.ToArgb()

    <Fact>
    Public Sub HeaderShowsTimeShipAndBase()
        Using run As New Session(Session.Ship.Replace("TimeAccel = 1", "TimeAccel = 0"))
            run.ConnectAndPoll()
            Assert.Equal("001:02:05", run.Form.Label5.Text)
            Assert.Equal("Ship: Probe-7", run.Form.Label6.Text)
            Assert.Equal("BASE: Habana 2", run.Form.Label7.Text)
            run.WriteState(Session.Ship.Replace("Habana,2,", "Habana,-1,"))
            Assert.True(PumpUntil(Function() run.Form.Label7.Text = "BASE: Habana"))
        End Using
    End Sub

    <Fact>
    Public Sub MetCountsWholeSeconds()
        Using run As New Session(Session.Ship.Replace("TimeAccel = 1", "TimeAccel = 0").Replace("SIMTIME = 3725.4", "SIMTIME = 119.6"))
            run.ConnectAndPoll()
            Assert.Equal("000:01:59", run.Form.Label5.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExpStringSuffixes()
        Using form As New orbiterMC.Form1()
            Assert.Equal("6.78M", form.getExpString(6778000, 2))
            Assert.Equal("25K", form.getExpString(25000, 4))
            Assert.Equal("-500", form.getExpString(-500, 2))
        End Using
    End Sub

    <Fact>
    Public Sub MapShowsTheBodyAndTheShip()
        Using run As New Session()
            run.ConnectAndPoll()
            Dim map As PictureBox = run.Form.pb2
            ' Longitude 0.5 rad and latitude 0.2 rad fall at (372, 140) of the 640 x 320 map.
            Dim x As Integer = 372 * map.Width / 640
            Dim y As Integer = 140 * map.Height / 320
            Dim earth As Integer = New Bitmap(Application.StartupPath & "/images/EarthLo.jpg").GetPixel(320, 160).ToArgb()
            Dim moon As Integer = New Bitmap(Application.StartupPath & "/images/Moon.jpg").GetPixel(320, 160).ToArgb()
            Assert.True(PumpUntil(Function() PixelAt(map, x, 20) = Lime))
            Assert.Equal(Lime, PixelAt(map, 20, y))
            Assert.Equal(earth, PixelAt(map, x + 30, y + 30))
            run.WriteState(Session.Ship.Replace("Elements1 = Earth", "Elements1 = Moon"))
            Assert.True(PumpUntil(Function() PixelAt(map, x + 30, y + 30) = moon))
            Assert.Contains("SHIP:FOCUS:Elements2:Moon:0:0", orbiterMC.nRequests.Cast(Of String))
            Assert.DoesNotContain("SHIP:FOCUS:Elements2:Earth:0:0", orbiterMC.nRequests.Cast(Of String))
            Assert.Equal(10, orbiterMC.nRequests.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FuelBarsShowEachTanksLevelInItsColour()
        Using run As New Session(Session.Ship.Replace(";2,0.8,0.3", ";2,0.5,0.26"))
            run.ConnectAndPoll()
            Dim fuel As PictureBox = run.Form.fuel
            ' Tank 1's bar is at x = 80 and tank 2's at 135; a full bar fills y = 50 to 149.
            Assert.True(PumpUntil(Function() PixelAt(fuel, 90, 101) = Lime))
            Assert.Equal(Black, PixelAt(fuel, 90, 98))
            Assert.Equal(Color.Yellow.ToArgb(), PixelAt(fuel, 145, 125))
            Assert.Equal(Black, PixelAt(fuel, 145, 122))
            Assert.True(run.Shows(fuel, "Tank 2", Color.Lime, 131, 25))
            Assert.True(run.Shows(fuel, "26%", Color.Lime, 135, 155))
            run.WriteState(Session.Ship.Replace(";2,0.8,0.3", ";2,0.49,0.25"))
            Assert.True(PumpUntil(Function() PixelAt(fuel, 90, 102) = Color.Yellow.ToArgb()))
            Assert.Equal(Color.Red.ToArgb(), PixelAt(fuel, 145, 126))
            Assert.True(run.Shows(fuel, "25%", Color.Lime, 135, 155))
        End Using
    End Sub

    <Fact>
    Public Sub OrbitDisplayDrawsZoomsTracksAndDrags()
        ' Periapsis longitude 0 and true longitude 90: periapsis right of the planet, the ship
        ' above it.
        Dim state As String = Session.Ship.Replace("0.01,51.6,120.5,45,", "0.01,51.6,120.5,0,")
        Using run As New Session(state)
            run.ConnectAndPoll()
            run.Form.TabControl1.SelectedTab = run.Form.TabPage5
            Dim orbit As PictureBox = run.Form.orbitDisplay
            Dim cx As Integer = orbit.Width / 2
            Dim yellow As Integer = Color.Yellow.ToArgb()
            Dim shipLine As Integer = Color.LimeGreen.ToArgb()
            Pump(300)
            Assert.True(run.Shows(orbit, "Major Body: Earth", Color.Lime, 10, 10))
            Assert.True(run.Shows(orbit, "PeA: 332.12K", Color.Yellow, 10, 190))
            Assert.True(run.Shows(orbit, "ApR: 6.85M", Color.RoyalBlue, 10, 250))
            Assert.Equal(Color.Gray.ToArgb(), PixelAt(orbit, cx + 91, 184))
            Assert.Equal(yellow, PixelAt(orbit, cx + 95, 183))
            Assert.Equal(Color.RoyalBlue.ToArgb(), PixelAt(orbit, cx - 99, 183))
            Assert.Equal(shipLine, PixelAt(orbit, cx, 140))
            Assert.Equal(Black, PixelAt(orbit, cx, 85))

            ' Mode: line and dot, then dot only, then line only again.
            run.Form.Button8.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx, 85) = Lime))
            Assert.Equal(shipLine, PixelAt(orbit, cx, 140))
            run.Form.Button8.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx, 140) = Black))
            Assert.Equal(Lime, PixelAt(orbit, cx, 85))
            run.Form.Button8.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx, 85) = Black And PixelAt(orbit, cx, 140) = shipLine))

            ' Trk: the ship, the periapsis and the apoapsis in turn at the centre, then Free.
            run.Form.Button9.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx + 95, 280) = yellow))
            Assert.True(run.Shows(orbit, "TRACKMODE: Ship", Color.SlateGray, orbit.Width - 155, 10))
            run.Form.Button9.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx - 1, 183) = yellow))
            run.Form.Button9.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx, 183) = Color.RoyalBlue.ToArgb()))
            run.Form.Button9.PerformClick()
            ' In Free, dragging puts the planet's centre under the mouse.
            For Each handler As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
                Mouse(orbit, handler, New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0))
            Next
            Assert.True(PumpUntil(Function() PixelAt(orbit, 195, 99) = yellow))
            Assert.True(run.Shows(orbit, "TRACKMODE: Free", Color.SlateGray, orbit.Width - 155, 10))
            run.Form.Button9.PerformClick()
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx + 95, 183) = yellow))

            ' The slider halves the metres per pixel: the planet's circle doubles.
            run.Form.TrackBar2.Value = 35000
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx + 182, 184) = Color.Gray.ToArgb()))

            ' Around the Moon, altitudes and the ship's line (at true longitude 0 there) start from
            ' the Moon's radius.
            run.WriteState(state.Replace("Elements1 = Earth", "Elements1 = Moon"))
            Assert.True(PumpUntil(Function() run.Shows(orbit, "PeA: 4.97M", Color.Yellow, 10, 190)))
            Assert.True(run.Shows(orbit, "ApA: 5.11M", Color.RoyalBlue, 10, 210))
            Assert.True(PumpUntil(Function() PixelAt(orbit, cx + 40, 184) = shipLine))
            Assert.Equal(Black, PixelAt(orbit, cx + 100, 184))
        End Using
    End Sub

    <Fact>
    Public Sub AutopilotLightsFollowTheNavModes()
        Using run As New Session()
            run.ConnectAndPoll()
            ' Characters 1 to 7: kill rotation, horizon level, prograde, retrograde, normal +,
            ' normal -, hold altitude.
            Dim lights As Label() = {run.Form.Label9, run.Form.Label10, run.Form.Label12, run.Form.Label11, run.Form.Label15, run.Form.Label14, run.Form.Label13}
            For Each states As String In {"01010101", "00101010"}
                run.WriteState(Session.Ship.Replace("01010101", states))
                Assert.True(PumpUntil(Function() Enumerable.Range(0, 7).All(Function(i) lights(i).BackColor = If(states(i + 1) = "1"c, Color.Lime, Color.Black) And lights(i).ForeColor = If(states(i + 1) = "1"c, Color.Black, Color.Lime))))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AttitudeMarkersShowPitchAndBank()
        Dim springGreen As Integer = Color.SpringGreen.ToArgb()
        Using run As New Session(Session.Ship.Replace("0.1,0.01,0.2,-0.3", "0.1,0.01,0.2,-1"))
            run.ConnectAndPoll()
            Dim attitude As PictureBox = run.Form.attitudeDisplay
            ' 0.2 rad pitch is 11.5 degrees: 102 - 0.75 x 11.5 = 93. -1 rad bank is 57.3 degrees
            ' right: 157 + 0.375 x 57.3 = 178.
            Assert.True(PumpUntil(Function() PixelAt(attitude, 33, 93) = springGreen))
            Assert.Equal(springGreen, PixelAt(attitude, 178, 50))
            Assert.True(run.Shows(attitude, "11", Color.Orange, 55, 88))
            Assert.True(run.Shows(attitude, "57R", Color.Orange, 168, 65))
            run.WriteState(Session.Ship.Replace("0.1,0.01,0.2,-0.3", "0.1,0.01,-0.2,1"))
            Assert.True(PumpUntil(Function() PixelAt(attitude, 33, 111) = springGreen))
            Assert.Equal(springGreen, PixelAt(attitude, 136, 50))
            Assert.True(run.Shows(attitude, "-11", Color.Orange, 55, 106))
            Assert.True(run.Shows(attitude, "57L", Color.Orange, 126, 65))
        End Using
    End Sub
End Class
