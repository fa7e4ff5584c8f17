' A Windows Forms dashboard connects over TCP to a simulation server, asks it for ship and
' simulation values one text request at a time, and draws the replies as instruments. Form1_Load
' builds the request list and the back buffers. Button1 opens the socket and sends START. Each
' DataReceived event sends the next request in round-robin order, then interpretData stores the
' reply in focusShip, fT and the labels. Timer1 redraws the orbit, map, fuel, attitude and
' autopilot panels from that shared state into back buffers, and each Paint handler flips its
' buffer onto its picture box. Timer2 watches the socket state, blinks the link indicators and
' drops the connection after too many ticks without a reply.
Imports System.Net.Sockets
Public Class Form1

    ''' <summary>
    ''' Entry point; WinForms controls need a single-threaded apartment, which STAThread provides
    ''' before the form is run.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Scratch string shared by removeRequest, renderOrbitDisplay and renderAttitudeDisplay; each
    ''' overwrites it before use, so it carries no meaning between calls.
    ''' </summary>
    Dim tGTL As String
    ''' <summary>
    ''' Persists between renderMap calls; a major body that is neither "Earth" nor "Moon" keeps
    ''' whichever image was chosen last, and before any choice it is Nothing, so no map is drawn.
    ''' </summary>
    Dim mapImage As Bitmap
    Dim sourceRect, destRect As RectangleF
    Dim sourceWidth As Integer
    Dim sourceHeight As Integer
    ''' <summary>
    ''' Pixel positions of the pitch and bank markers, recomputed on every renderAttitudeDisplay
    ''' call from the latest attitude.
    ''' </summary>
    Dim bankMarkerX, pitchMarkerY As Integer
#Region " Util Functions"
#Region " InitialiseApp "
    ''' <summary>
    ''' Sets up state that the timers and render functions read, so it must run before Timer1 first
    ''' ticks; Form1_Load calls it right after initRequests.
    ''' </summary>
    Function initialise()
        ' 1000 ms matches the "1s" choice that Button2 reads from ComboBox2.
        refreshRate = 1000
        ' Each back buffer is bound to one picture box, and that box's Paint handler flips the
        ' same buffer.
        bb1 = New backBuffer(attitudeDisplay)
        bb2 = New backBuffer(pb2)
        bb3 = New backBuffer(orbitDisplay)
        bb4 = New backBuffer(fuel)
        ' Starts the orbit view centred on the body, which is also what trackMode 0 restores on
        ' every redraw.
        xOff = orbitDisplay.Width / 2
        yOff = orbitDisplay.Height / 2
        nS.connection = False
        nS.xfer = False
        ' A fresh netStats object holds the connection and transfer flags that Timer2 and sendData
        ' set and Timer2 clears each tick.
        nS = New netStats()
        ' Starts empty; interpretData creates one FuelTanks per tank only while this collection is
        ' empty, so the tank count is fixed by the first Status2 reply.
        fT = New Collection
        bank = 0
        pitch = 0
    End Function
#End Region
#Region " Requests "
    ''' <summary>
    ''' Appends without a key, so the same request can be added twice and then gets polled twice per
    ''' cycle; positions are 1-based.
    ''' </summary>
    Private Function addRequest(ByVal newRequest As String)
        nRequests.Add(newRequest, Nothing, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Walks the 1-based collection, comparing each entry with oldRequest by value.
    ''' </summary>
    Private Function removeRequest(ByVal oldRequest As String)
        Dim m As Integer
        For m = 1 To nRequests.Count
            tGTL = nRequests(m)
            If tGTL = oldRequest Then
                nRequests.Remove(m)
            End If
        Next
    End Function
    Private Function removeRequestAt(ByVal index As Integer)
        nRequests.Remove(index)

    End Function
    ''' <summary>
    ''' The order added here is the polling order that mobjSocketClient_DataReceived cycles through;
    ''' interpretData later appends an Elements2 request once the major body is known.
    ''' </summary>
    Private Function initRequests()

        addRequest("ORB:SIMTIME")
        addRequest("ORB:TimeAccel")
        addRequest("SHIP:FOCUS:Name")
        addRequest("SHIP:FOCUS:Elements1")
        addRequest("SHIP:FOCUS:Alt")
        addRequest("SHIP:FOCUS:EQUPOS")
        addRequest("SHIP:FOCUS:NavModeStates")
        addRequest("SHIP:FOCUS:Status2:1")
        addRequest("SHIP:FOCUS:Attitude")


    End Function
#End Region
#End Region
#Region "OrbiterMC"
#Region " FormObjects "
    ''' <summary>
    ''' Connects only when no client exists, so repeated clicks do nothing while connected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If (mobjSocketClient Is Nothing) Then
                ' Host comes from TextBox1 and port from TextBox2; a non-numeric port makes CInt
                ' throw, which the Catch reports as a failed connection.
                mobjSocketClient = New TCPConnection(New TcpClient(TextBox1.Text, CInt(TextBox2.Text)))
                ' START opens the exchange; the first reply it gets starts the request cycle in
                ' mobjSocketClient_DataReceived.
                sendData("START")
            End If
        Catch ex As Exception
            MsgBox("Unable to connect")
        End Try


        ' Polling redraws start only when a client object was actually created.
        If (Not mobjSocketClient Is Nothing) Then
            Timer1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' RadioButton2 stands for 1x, RadioButton1 for 10x and RadioButton3 for 100x; interpretData
    ''' uses the same mapping when the server reports its rate.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        sendData("ORB:SetTimeAccel:1")
    End Sub
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        sendData("ORB:SetTimeAccel:10")
    End Sub
    Private Sub RadioButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        sendData("ORB:SetTimeAccel:100")
    End Sub
    Private Sub orbitDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles orbitDisplay.Paint
        bb3.flipSurfaces(e)
    End Sub
    ''' <summary>
    ''' Dragging moves the orbit view's centre to the cursor, but only trackMode 4 keeps it, because
    ''' renderOrbitDisplay overwrites xOff and yOff in modes 0 to 3.
    ''' </summary>
    Private Sub orbitDisplay_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles orbitDisplay.MouseDown
        drgMode = True
    End Sub
    Private Sub orbitDisplay_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles orbitDisplay.MouseUp
        drgMode = False
    End Sub
    Private Sub orbitDisplay_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles orbitDisplay.MouseMove
        If drgMode Then
            xOff = e.X
            yOff = e.Y
        End If
    End Sub
    ''' <summary>
    ''' The checked button is drawn orange and the other two grey, so exactly one rate looks active.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            RadioButton2.BackColor = Color.DarkOrange
            RadioButton1.BackColor = Color.DimGray
            RadioButton3.BackColor = Color.DimGray
        End If
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            RadioButton1.BackColor = Color.DarkOrange
            RadioButton2.BackColor = Color.DimGray
            RadioButton3.BackColor = Color.DimGray
        End If


    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            RadioButton3.BackColor = Color.DarkOrange
            RadioButton1.BackColor = Color.DimGray
            RadioButton2.BackColor = Color.DimGray
        End If
    End Sub
    ''' <summary>
    ''' Stops polling and closes the socket before End terminates the whole application.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Timer1.Enabled = False

        If (Not mobjSocketClient Is Nothing) Then
            mobjSocketClient.Disconnect()
            mobjSocketClient = Nothing
        End If
        End
    End Sub
    ''' <summary>
    ''' The new rate is applied only while polling is running; text not in the list leaves
    ''' refreshRate unchanged. Timer1_Tick turns it into the actual interval on its next tick.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Timer1.Enabled = True Then
            Timer1.Enabled = False
            If ComboBox2.Text = "0.25s" Then refreshRate = 250
            If ComboBox2.Text = "0.5s" Then refreshRate = 500
            If ComboBox2.Text = "1s" Then refreshRate = 1000
            If ComboBox2.Text = "2s" Then refreshRate = 2000
            Timer1.Enabled = True
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        sendData(TextBox4.Text)
    End Sub
    Public Sub buttonMouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter, Button2.MouseEnter, Button4.MouseEnter, Button6.MouseEnter, Button7.MouseEnter
        sender.backcolor = Color.SlateBlue
    End Sub
    Public Sub buttonMouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave, Button2.MouseLeave, Button4.MouseLeave, Button6.MouseLeave, Button7.MouseLeave
        sender.backcolor = Color.SkyBlue
    End Sub
    ''' <summary>
    ''' Disconnects and stops redraws but leaves the application open, unlike Button7.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If mobjSocketClient Is Nothing Then Exit Sub
        Timer1.Enabled = False
        mobjSocketClient.Disconnect()
        mobjSocketClient = Nothing
    End Sub
    ''' <summary>
    ''' Cycles flightMode through 0, 1 and 2, which renderOrbitDisplay reads as line only, line and
    ''' dot, and dot only.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        flightMode += 1
        If flightMode > 2 Then flightMode = 0
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Cycles trackMode through 0 to 4: Planet, Ship, PEA, APA and Free, in
        ' renderOrbitDisplay's labels.
        trackMode += 1
        If trackMode > 4 Then trackMode = 0
    End Sub
#End Region

#Region " bb1Renderering "
    '"bb1" index represent a backbuffered picturebox such as the orbit display
    Public Function renderAutopilotLights()

        ' An active mode shows as black text on lime and an inactive one as lime text on black;
        ' each of the seven nav flags drives its own label.
        Static onColor As Color = Color.Lime
        Static offColor As Color = Color.Black

        If focusShip.nav.killRot = True Then
            Label9.ForeColor = offColor
            Label9.BackColor = onColor
        Else
            Label9.ForeColor = onColor
            Label9.BackColor = offColor
        End If
        If focusShip.nav.horLvl = True Then
            Label10.ForeColor = offColor
            Label10.BackColor = onColor
        Else
            Label10.ForeColor = onColor
            Label10.BackColor = offColor
        End If
        If focusShip.nav.proGrade = True Then
            Label12.ForeColor = offColor
            Label12.BackColor = onColor
        Else
            Label12.ForeColor = onColor
            Label12.BackColor = offColor
        End If
        If focusShip.nav.retroGrade = True Then
            Label11.ForeColor = offColor
            Label11.BackColor = onColor
        Else
            Label11.ForeColor = onColor
            Label11.BackColor = offColor
        End If
        If focusShip.nav.normalPlus = True Then
            Label15.ForeColor = offColor
            Label15.BackColor = onColor
        Else
            Label15.ForeColor = onColor
            Label15.BackColor = offColor
        End If
        If focusShip.nav.normalMinus = True Then
            Label14.ForeColor = offColor
            Label14.BackColor = onColor
        Else
            Label14.ForeColor = onColor
            Label14.BackColor = offColor
        End If
        If focusShip.nav.holdAlt = True Then
            Label13.ForeColor = offColor
            Label13.BackColor = onColor
        Else
            Label13.ForeColor = onColor
            Label13.BackColor = offColor
        End If
    End Function
    ''' <summary>
    ''' Draws one vertical gauge per tank in fT, spaced 55 px apart from x = 80, with 100 px of
    ''' height for a full tank.
    ''' </summary>
    Public Function renderFuelDisplay()
        bb4.getPrimarySurface.Clear(Color.Black)
        Static brushLevel As SolidBrush = New SolidBrush(Color.Lime)
        Static brushLime As SolidBrush = New SolidBrush(Color.Lime)
        Static penWhite As Pen = New Pen(Color.White)
        Static oX As Integer
        Static oY As Integer


        oX = 25
        oY = 50

        Dim tX As FuelTanks

        For m As Integer = 1 To fT.Count
            tX = fT.Item(m)


            ' Levels are compared as whole percentages: 50 and up is lime, 26 to 49 yellow, 25 and
            ' below red, so every value gets one colour.
            If CInt(tX.getFuelLevel * 100) < 50 And CInt(tX.getFuelLevel * 100) > 25 Then brushLevel.Color = Color.Yellow
            If CInt(tX.getFuelLevel * 100) <= 25 Then brushLevel.Color = Color.Red
            If CInt(tX.getFuelLevel * 100) >= 50 Then brushLevel.Color = Color.Lime
            bb4.getPrimarySurface.DrawRectangle(penWhite, oX + (55 * m), oY - 1, 26, 101)
            ' The fill grows upward from the gauge bottom; e.g. a level of 0.42 gives 42, so a 42
            ' px bar starts at y = 50 + 58 = 108.
            bb4.getPrimarySurface.FillRectangle(brushLevel, oX + (55 * m) + 1, oY + (100 - CInt(tX.getFuelLevel * 100)), 25, CInt(tX.getFuelLevel * 100))
            bb4.getPrimarySurface.DrawString("Tank " & m, Label2.Font, brushLime, oX + (55 * m) - 4, oY - 25)
            bb4.getPrimarySurface.DrawString(CInt(tX.getFuelLevel * 100) & "%", Label2.Font, brushLime, oX + (55 * m), oY + 105)
        Next
        bb4.renderPrimarySurface()


    End Function
    ''' <summary>
    ''' Draws the orbit text panel, then a top-down sketch of periapsis, apoapsis, ship and body,
    ''' scaled by TrackBar2 and positioned by trackMode.
    ''' </summary>
    Public Function renderOrbitDisplay()
        Static DegRad As Double = Math.PI / 180
        Static earthRadius As Double = 6378.1
        Static moonRadius As Double = 1737.4
        Dim sX As ShipElements = focusShip
        ' Radii are in km. The Moon has its own, as on the map; any other body is drawn as Earth.
        Dim bodyRadius As Double = If(sX.ke.majorbody = "Moon", moonRadius, earthRadius)
        bb3.getPrimarySurface.Clear(Color.Black)
        Static brushLime As SolidBrush = New SolidBrush(Color.Lime)
        Static GDGray As Pen = New Pen(Color.Gray)
        Static GDyellow As Pen = New Pen(Color.Yellow)
        Static GDBlue As Pen = New Pen(Color.RoyalBlue)
        Static GDGreen As Pen = New Pen(Color.LimeGreen)

        Static brushSlateGray As SolidBrush = New SolidBrush(Color.SlateGray)
        Static brushYellow As SolidBrush = New SolidBrush(Color.Yellow)
        Static brushBlue As SolidBrush = New SolidBrush(Color.RoyalBlue)


        Dim f As Font
        f = Label2.Font
        bb3.getPrimarySurface.DrawString("Major Body: " & sX.ke.majorbody, f, brushLime, 10, 10)
        bb3.getPrimarySurface.DrawString("SMa: " & getExpString(sX.ke.sma, 4), f, brushLime, 10, 30)
        bb3.getPrimarySurface.DrawString("Alt: " & getExpString(sX.ke.altitude, 4), f, brushLime, 10, 50)
        bb3.getPrimarySurface.DrawString("Ecc: " & sX.ke.ecc, f, brushLime, 10, 70)
        bb3.getPrimarySurface.DrawString("Inc: " & sX.ke.inc, f, brushLime, 10, 90)
        bb3.getPrimarySurface.DrawString("LAN: " & sX.ke.lan, f, brushLime, 10, 110)
        bb3.getPrimarySurface.DrawString("trL: " & Math.Round(sX.ke.trl, 2), f, brushLime, 10, 130)
        bb3.getPrimarySurface.DrawString("LPe: " & sX.ke.lpe, f, brushLime, 10, 150)
        bb3.getPrimarySurface.DrawString("MLe: " & sX.ke.mle, f, brushLime, 10, 170)
        ' The radius minus the body's radius in metres gives altitude, e.g. 6,578,100 m around Earth
        ' shows as "200K".
        bb3.getPrimarySurface.DrawString("PeA: " & getExpString(sX.ke.peA - (bodyRadius * 1000), 2), f, brushYellow, 10, 190)
        bb3.getPrimarySurface.DrawString("ApA: " & getExpString(sX.ke.apA - (bodyRadius * 1000), 2), f, brushBlue, 10, 210)
        ' PeR and ApR show the raw radii, without the body radius subtracted.
        bb3.getPrimarySurface.DrawString("PeR: " & getExpString(sX.ke.peA, 2), f, brushYellow, 10, 230)
        bb3.getPrimarySurface.DrawString("ApR: " & getExpString(sX.ke.apA, 2), f, brushBlue, 10, 250)
        bb3.getPrimarySurface.DrawString("PET: " & getExpString(sX.ke.pet, 2), f, brushYellow, 10, 270)
        bb3.getPrimarySurface.DrawString("APT: " & getExpString(sX.ke.apt, 2), f, brushBlue, 10, 290)




        ' Values of trackMode are 0 to 4 because Button9 wraps it.
        If trackMode = 0 Then tGTL = "Planet"
        If trackMode = 1 Then tGTL = "Ship"
        If trackMode = 2 Then tGTL = "PEA"
        If trackMode = 3 Then tGTL = "APA"
        If trackMode = 4 Then tGTL = "Free"
        bb3.getPrimarySurface.DrawString("TRACKMODE: " & tGTL, f, brushSlateGray, orbitDisplay.Width - 155, 10)


        Static maxRange As Double = 20000
        Static shipDirX, shipDirY As Double
        Static apaX, apaY, peaX, peaY As Double
        Static pixelRadiusX, pixelRadiusY As Integer

        ' The slider value is metres per pixel, so a larger value zooms out.
        maxRange = TrackBar2.Value

        ' Periapsis lies at angle lpe and distance ped; Y is negated because screen y grows
        ' downward. E.g. ped = 7,000,000 m at 70,000 m/px puts it 100 px from the body centre.
        peaX = (Math.Cos((sX.ke.lpe + 0) * DegRad)) * (sX.ke.ped) / maxRange
        peaY = -(Math.Sin((sX.ke.lpe + 0) * DegRad)) * (sX.ke.ped) / maxRange

        ' Apoapsis lies opposite periapsis, hence lpe + 180.
        apaX = (Math.Cos((sX.ke.lpe + 180) * DegRad)) * (sX.ke.apd) / maxRange
        apaY = -(Math.Sin((sX.ke.lpe + 180) * DegRad)) * (sX.ke.apd) / maxRange

        ' The ship sits at true longitude trl and at radius body radius plus altitude, both in
        ' metres.
        shipDirX = (Math.Cos((sX.ke.trl + 0) * DegRad)) * (bodyRadius * 1000 + sX.ke.altitude) / maxRange
        shipDirY = -(Math.Sin((sX.ke.trl + 0) * DegRad)) * (bodyRadius * 1000 + sX.ke.altitude) / maxRange


        ' This is the planet circle diameter in pixels, e.g. Earth's 12,756,200 m / 70,000 ≈ 182 px at
        ' the default slider value.
        pixelRadiusX = bodyRadius * 2000 / maxRange
        pixelRadiusY = bodyRadius * 2000 / maxRange

        ' Modes 1 to 3 shift the offsets so the chosen point lands at the picture-box centre; mode
        ' 4 leaves xOff and yOff as the mouse drag set them.
        If trackMode = 0 Then
            xOff = orbitDisplay.Width / 2
            yOff = orbitDisplay.Height / 2
        End If
        If trackMode = 1 Then
            xOff = orbitDisplay.Width / 2 + -shipDirX
            yOff = orbitDisplay.Height / 2 + -shipDirY
        End If
        If trackMode = 2 Then
            xOff = orbitDisplay.Width / 2 + -peaX
            yOff = orbitDisplay.Height / 2 + -peaY
        End If
        If trackMode = 3 Then
            xOff = orbitDisplay.Width / 2 + -apaX
            yOff = orbitDisplay.Height / 2 + -apaY
        End If

        ' Each marker is a 5 px disc whose top-left is pulled back 3 px so it sits roughly centred
        ' on the point.
        bb3.getPrimarySurface.FillPie(brushYellow, CInt(peaX + xOff) - 3, CInt(peaY + yOff) - 3, 5, 5, 0, 360)
        bb3.getPrimarySurface.FillPie(brushBlue, CInt(apaX + xOff) - 3, CInt(apaY + yOff) - 3, 5, 5, 0, 360)

        If flightMode = 0 Then
            bb3.getPrimarySurface.DrawLine(GDGreen, xOff, yOff, CSng(shipDirX + xOff), CSng(shipDirY + yOff))
        End If
        If flightMode = 1 Then
            bb3.getPrimarySurface.DrawLine(GDGreen, xOff, yOff, CSng(shipDirX + xOff), CSng(shipDirY + yOff))
            bb3.getPrimarySurface.FillPie(brushLime, CInt(shipDirX + xOff) - 3, CInt(shipDirY + yOff) - 3, 5, 5, 0, 360)
        End If
        If flightMode = 2 Then
            bb3.getPrimarySurface.FillPie(brushLime, CInt(shipDirX + xOff) - 3, CInt(shipDirY + yOff) - 3, 5, 5, 0, 360)
        End If

        ' pixelRadiusX holds the full diameter, so half of it is subtracted to centre the circle
        ' on the offsets.
        bb3.getPrimarySurface.DrawEllipse(GDGray, CSng(xOff - (pixelRadiusX / 2)), CSng(yOff - (pixelRadiusY / 2)), pixelRadiusX, pixelRadiusY)

        bb3.renderPrimarySurface()

    End Function
    ''' <summary>
    ''' Plots the ship's ground position on a 640 by 320 equirectangular map with a crosshair, then
    ''' scales it to pb2.
    ''' </summary>
    Public Function renderMap()
        Static RadDeg As Double = 180 / Math.PI
        Static shipPosX As Integer
        Static shipPosY As Integer
        Static offsetX As Integer
        Static offsetY As Integer
        Static factorX As Double
        Static factorY As Double
        ' Static, so each image file loads from the images folder beside the executable only once.
        Static mapImageEarth As Bitmap = New Bitmap(Application.StartupPath & "/images/EarthLo.jpg")
        Static mapImageMoon As Bitmap = New Bitmap(Application.StartupPath & "/images/Moon.jpg")
        sourceWidth = 640
        sourceHeight = 320
        If focusShip.ke.majorbody = "Earth" Then mapImage = mapImageEarth
        If focusShip.ke.majorbody = "Moon" Then mapImage = mapImageMoon


        ' Pixels per degree of the source image: 640 / 360 ≈ 1.78 across and 320 / 180 ≈ 1.78
        ' down.
        factorX = sourceWidth / 360
        factorY = sourceHeight / 180

        Dim shp As ShipElements
        shp = focusShip

        Static Brush1 As SolidBrush = New SolidBrush(Color.Lime)
        Static pen1 As Pen = New Pen(Color.Lime)
        offsetX = sourceWidth / 2
        offsetY = sourceHeight / 2


        ' Longitude and latitude are in radians and RadDeg converts them to degrees. Latitude is
        ' negated so north plots upward. The shipPos fields are Integer, so each step rounds.
        shipPosX = RadDeg * shp.gp.longitude
        shipPosY = RadDeg * (-shp.gp.latitude)

        ' E.g. longitude 0.5 rad gives 28.6, stored as 29; 29 × 1.78 ≈ 51.6 gives 52; adding 320
        ' gives 372, and a 320 px wide pb2 gives 372 × 320 / 640 = 186.
        shipPosX = shipPosX * factorX
        shipPosY = shipPosY * factorY

        shipPosX = shipPosX + offsetX
        shipPosY = shipPosY + offsetY
        'scaling bitmap to picturebox
        shipPosX = shipPosX * pb2.Width / sourceWidth
        shipPosY = shipPosY * pb2.Height / sourceHeight

        sourceRect.X = 0.0F
        sourceRect.Y = 0.0F
        sourceRect.Width = sourceWidth
        sourceRect.Height = sourceHeight

        destRect.X = 0.0F
        destRect.Y = 0.0F
        destRect.Width = pb2.Width
        destRect.Height = pb2.Height

        bb2.getPrimarySurface.Clear(Color.Black)
        ' With no image chosen the panel stays black, and only the ship marker and crosshair are
        ' drawn.
        If mapImage Is Nothing Then
        Else
            bb2.getPrimarySurface.DrawImage(mapImage, destRect, sourceRect, GraphicsUnit.Pixel)
        End If
        bb2.getPrimarySurface.FillPie(Brush1, shipPosX, shipPosY, 3, 3, 0, 360)
        bb2.getPrimarySurface.DrawLine(pen1, shipPosX, 0, shipPosX, pb2.Height)
        bb2.getPrimarySurface.DrawLine(pen1, 0, shipPosY, pb2.Width, shipPosY)
        bb2.renderPrimarySurface()


    End Function
    ''' <summary>
    ''' Draws a vertical pitch scale and a horizontal bank scale with fixed pixel geometry, then
    ''' places orange markers from focusShip.at.
    ''' </summary>
    Public Function renderAttitudeDisplay()
        Dim shp As ShipElements = focusShip
        bb1.getPrimarySurface.Clear(Color.Black)

        Dim offsetX, offsetY As Integer

        offsetX = 0
        offsetY = 0

        Static pWhite As Pen = New Pen(Color.White)
        Static bbPitch As Pen = New Pen(Color.SpringGreen, 2)
        Static brushLime As SolidBrush = New SolidBrush(Color.Lime)
        Static brushWhite As SolidBrush = New SolidBrush(Color.White)
        Static brushOrange As SolidBrush = New SolidBrush(Color.Orange)

        bb1.getPrimarySurface.DrawString("Pitch", Label2.Font, brushLime, 20 + offsetX, 20 + offsetY)
        bb1.getPrimarySurface.DrawString("Bank", Label2.Font, brushLime, 140 + offsetX, 20 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 35 + offsetX, 35 + offsetY, 35 + offsetX, 170 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 30 + offsetX, 35 + offsetY, 40 + offsetX, 35 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 30 + offsetX, 170 + offsetY, 40 + offsetX, 170 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 30 + offsetX, 102 + offsetY, 40 + offsetX, 102 + offsetY)

        bb1.getPrimarySurface.DrawString("+90", Label2.Font, brushWhite, 40 + offsetX, 30 + offsetY)
        bb1.getPrimarySurface.DrawString("-90", Label2.Font, brushWhite, 40 + offsetX, 165 + offsetY)

        bb1.getPrimarySurface.DrawString("0", Label2.Font, brushWhite, 40 + offsetX, 102 + offsetY)


        bb1.getPrimarySurface.DrawLine(pWhite, 90 + offsetX, 50 + offsetY, 225 + offsetX, 50 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 90 + offsetX, 45 + offsetY, 90 + offsetX, 55 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 225 + offsetX, 45 + offsetY, 225 + offsetX, 55 + offsetY)
        bb1.getPrimarySurface.DrawLine(pWhite, 157 + offsetX, 45 + offsetY, 157 + offsetX, 55 + offsetY)

        bb1.getPrimarySurface.DrawString("180L", Label2.Font, brushWhite, 80 + offsetX, 55 + offsetY)
        bb1.getPrimarySurface.DrawString("180R", Label2.Font, brushWhite, 210 + offsetX, 55 + offsetY)

        bb1.getPrimarySurface.DrawString("0", Label2.Font, brushWhite, 153 + offsetX, 55 + offsetY)


        ' The pitch scale maps 0.75 px per degree around y = 102, so +90 lands near the top tick
        ' at 35 and -90 near the bottom tick at 170; e.g. pitch 30 gives 102 − 22.5 = 79.5, stored
        ' as 80.
        pitchMarkerY = 102 - (0.75 * shp.at.pitch)
        bb1.getPrimarySurface.DrawLine(bbPitch, 30 + offsetX, pitchMarkerY + offsetY, 40 + offsetX, pitchMarkerY + offsetY)
        bb1.getPrimarySurface.DrawString(Math.Round(shp.at.pitch, 0), Label2.Font, brushOrange, 5 + 50 + offsetX, pitchMarkerY - 5 + offsetY)

        ' The bank scale maps 0.375 px per degree around x = 157, so ±180 reaches the end ticks
        ' near 90 and 225; positive bank moves the marker left.
        bankMarkerX = 157 - (0.375 * shp.at.bank)
        bb1.getPrimarySurface.DrawLine(bbPitch, bankMarkerX + offsetX, 45 + offsetY, bankMarkerX + offsetX, 55 + offsetY)

        ' The label follows the marker side: e.g. bank −40 puts the marker at 172 and reads "40R".
        If shp.at.bank < 0 Then tGTL = Math.Abs(Math.Round(shp.at.bank, 0)) & "R"
        If shp.at.bank > 0 Then tGTL = Math.Abs(Math.Round(shp.at.bank, 0)) & "L"
        If shp.at.bank = 0 Then tGTL = Math.Abs(Math.Round(shp.at.bank, 0))


        bb1.getPrimarySurface.DrawString(tGTL, Label2.Font, brushOrange, bankMarkerX - 10 + offsetX, 65 + offsetY)


        bb1.renderPrimarySurface()

    End Function
#End Region
#Region " Small Sub Functions "
    ''' <summary>
    ''' Shortens a value for display: above 1000 and below one million it is divided by 1000 with
    ''' "K", from one million it is divided by a million with "M". E.g. 6,578,100 with 2 places
    ''' gives "6.58M". Values of 1000 and below, negatives included, keep no suffix.
    ''' </summary>
    Function getExpString(ByVal rawValue As Double, ByVal decimalPlaces As Integer) As String
        Static tRaw As String = ""
        If rawValue <= 1000 Then tRaw = ""
        If rawValue > 1000 And rawValue < 1000000 Then
            tRaw = "K"
            rawValue = rawValue / 1000
        End If
        If rawValue >= 1000000 Then
            tRaw = "M"
            rawValue = rawValue / 1000000
        End If
        getExpString = Math.Round(rawValue, decimalPlaces) & tRaw
    End Function

    Private Sub pb2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pb2.Paint
        bb2.flipSurfaces(e)
    End Sub

    Private Sub attitudeDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles attitudeDisplay.Paint
        bb1.flipSurfaces(e)
    End Sub

    ''' <summary>
    ''' Swaps the label's colours through late binding; Timer2 calls it every fifth tick, so an
    ''' active indicator blinks.
    ''' </summary>
    Function flipForeBackColors(ByVal sender As System.Object)

        Dim tC As Color
        tC = sender.BackColor
        sender.BackColor = sender.ForeColor
        sender.ForeColor = tC

    End Function

    Private Sub fuel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fuel.Paint
        bb4.flipSurfaces(e)
    End Sub
#End Region
#Region "Data Parsing"
    ''' <summary>
    ''' Returns the text from the first ';' found at index 1 or later to the end, the ';' included;
    ''' the inner loop always exits on its first pass.
    ''' </summary>
    Function getFuelString(ByVal data As String) As String
        Dim tData As String = ""
        Dim m As Integer
        For m = 1 To data.Length
            If data.Substring(m, 1) = ";" Then
                For k As Integer = m To data.Length
                    tData = tData & data.Substring(k)
                    getFuelString = tData
                    Exit Function
                Next
            End If
        Next
    End Function

    ''' <summary>
    ''' Splits a reply on space, comma, colon, equals and line breaks, then picks a branch from
    ''' fields 1 and 2, which hold the same keywords as the requests, e.g. FOCUS and ATTITUDE for
    ''' "SHIP:FOCUS:Attitude".
    ''' </summary>
    Private Sub interpretData(ByVal data As String)

        Static seps As String = " ,:=" & vbCrLf
        Static cSeps As Char() = seps.ToCharArray()
        Static bodyString As String = ""
        Dim tF As FuelTanks
        Static rd As Double = 180 / Math.PI


        Dim s As String() = data.Split(cSeps)

        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "NAME" Then
            Label6.Text = "Ship: " & s(3)
        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "ATTITUDE" Then
            ' Attitude arrives in radians and is stored in degrees, which renderAttitudeDisplay's
            ' scales expect.
            focusShip.at.aoa = CDbl(s(3)) * rd
            focusShip.at.slip = CDbl(s(4)) * rd
            focusShip.at.pitch = CDbl(s(5)) * rd
            focusShip.at.bank = CDbl(s(6)) * rd
        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "STATUS2" Then
            ' A second base field of "-1" is left off the label.
            If s(8) <> "-1" Then
                Label7.Text = "BASE: " & s(7) & " " & s(8)
            Else
                Label7.Text = "BASE: " & s(7)
            End If
            Static tank As String = ""
            ' Trim drops the surrounding semicolons, and the last comma field is cut at any
            ' further ';'; e.g. "2,0.8,0.3" gives a count of 2 and levels 0.8 and 0.3.
            tank = getFuelString(data).Trim(";")
            Dim tankP As String() = tank.Split(",")
            Dim tankL As String() = tankP(tankP.Length - 1).Split(";")
            tankP(tankP.Length - 1) = tankL(0)

            Dim m As Integer
            ' Tanks are created only on the first Status2 reply; the update loop below then runs
            ' in the same pass, and every later reply only updates levels of the tanks created
            ' here.
            If fT.Count = 0 Then
                For m = 1 To tankP(0)

                    fT.Add(New FuelTanks(tankP(0 + m)))

                Next
            End If
            If fT.Count > 0 Then
                For m = 1 To tankP(0)
                    tF = fT.Item(m)
                    tF.setFuelLevel(tankP(0 + m))
                Next
            End If


        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "ELEMENTS1" Then
            focusShip.fillElements1(s(3), s(4), s(5), s(6), s(7), s(8), s(9), s(10))
            ' On a change of major body, the Elements2 request for the old body is swapped for one
            ' naming the new body. On the first pass bodyString is "", so the remove finds nothing
            ' to match and only the add takes effect.
            If focusShip.ke.majorbody <> bodyString Then
                removeRequest("SHIP:FOCUS:Elements2:" & bodyString & ":0:0")
                addRequest("SHIP:FOCUS:Elements2:" & focusShip.ke.majorbody & ":0:0")
            End If
            bodyString = focusShip.ke.majorbody
        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "ELEMENTS2" Then
            ' Fields 3 to 14 of an Elements2 reply are not used; only fields 15 to 26 go to
            ' fillElements2.
            focusShip.fillElements2(s(15), s(16), s(17), s(18), s(19), s(20), s(21), s(22), s(23), s(24), s(25), s(26))
        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "EQUPOS" Then
            ' Position is stored as received in radians; renderMap converts it to degrees.
            focusShip.gp.longitude = s(3)
            focusShip.gp.latitude = s(4)
            focusShip.gp.radius = s(5)
        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "NAVMODESTATES" Then
            Static binString As String = ""
            binString = s(3)
            ' Characters 1 to 7 of the state string map to the seven autopilot flags, and
            ' character 0 is not read; any character other than '1' or '0' leaves its flag
            ' unchanged.
            If binString.Substring(1, 1) = "1" Then focusShip.nav.killRot = True
            If binString.Substring(2, 1) = "1" Then focusShip.nav.horLvl = True
            If binString.Substring(3, 1) = "1" Then focusShip.nav.proGrade = True
            If binString.Substring(4, 1) = "1" Then focusShip.nav.retroGrade = True
            If binString.Substring(5, 1) = "1" Then focusShip.nav.normalPlus = True
            If binString.Substring(6, 1) = "1" Then focusShip.nav.normalMinus = True
            If binString.Substring(7, 1) = "1" Then focusShip.nav.holdAlt = True

            If binString.Substring(1, 1) = "0" Then focusShip.nav.killRot = False
            If binString.Substring(2, 1) = "0" Then focusShip.nav.horLvl = False
            If binString.Substring(3, 1) = "0" Then focusShip.nav.proGrade = False
            If binString.Substring(4, 1) = "0" Then focusShip.nav.retroGrade = False
            If binString.Substring(5, 1) = "0" Then focusShip.nav.normalPlus = False
            If binString.Substring(6, 1) = "0" Then focusShip.nav.normalMinus = False
            If binString.Substring(7, 1) = "0" Then focusShip.nav.holdAlt = False


        End If
        If s(1).ToUpper = "FOCUS" And s(2).ToUpper = "ALT" Then
            focusShip.ke.altitude = s(3)
        End If
        If s(1).ToUpper = "TIMEACCEL" Then

            ' The reported rate checks the matching radio button, whose CheckedChanged handler
            ' recolours the set; a rate above 100 is sent back down to 100.
            If CInt(s(2)) = 1 Then RadioButton2.Checked = True
            If CInt(s(2)) = 10 Then RadioButton1.Checked = True
            If CInt(s(2)) = 100 Then RadioButton3.Checked = True
            If CInt(s(2)) > 100 Then sendData("ORB:SetTimeAccel:100")

        End If
        If s(1).ToUpper = "SIMTIME" Then
            Dim simTimeSeconds As Double
            Dim simTimeHours, simTimeMinutes, simTimeSec As String
            ' Example: 3725.4 s gives hours "1" → "001", minutes 62 Mod 60 → "02" and seconds
            ' Int(5.4) → "05", shown as 001:02:05.
            simTimeSeconds = s(2)
            simTimeHours = (simTimeSeconds / 3600).ToString.Split(".")(0)
            simTimeMinutes = ((simTimeSeconds / 60).ToString.Split(".")(0)) Mod 60
            If simTimeMinutes = 60 Then simTimeMinutes = 0
            simTimeSec = Int(simTimeSeconds Mod 60)
            If simTimeSec.Length = 1 Then simTimeSec = "0" & simTimeSec
            If simTimeMinutes.Length = 1 Then simTimeMinutes = "0" & simTimeMinutes
            ' Hours are padded to three digits, e.g. "1" becomes "001" and "12" becomes "012".
            If simTimeHours.Length = 1 Then simTimeHours = "00" & simTimeHours
            If simTimeHours.Length = 2 Then simTimeHours = "0" & simTimeHours
            Label5.Text = simTimeHours + ":" + simTimeMinutes + ":" + simTimeSec
        End If
    End Sub
#End Region
#Region " Timer "
    'This tick call originally would have been called the
    'render cycle but in .Net you can just keep timing to control
    'the refresh rate because no .net element changes are rendered
    'until the thread is totaly free so the screen isnt updated
    'during the performing of a timer tick. The downside to this method
    'is that your funcs should ideally complete much within these times
    'otherwise timer tick events start to cumulate.
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If mobjSocketClient Is Nothing Then
        Else
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
        End If
        ' Spreads one refresh period across the request cycle, e.g. 1000 ms over 9 requests gives
        ' about 111 ms, and 100 ms once the Elements2 request makes 10.
        Timer1.Interval = (refreshRate / nRequests.Count)
        ' Each render call draws into its own back buffer and presents it, so the panels read
        ' focusShip as interpretData last left it.
        renderOrbitDisplay()
        renderAutopilotLights()
        renderMap()
        renderFuelDisplay()
        renderAttitudeDisplay()
    End Sub
    ''' <summary>
    ''' Rebuilds the link indicator flags from the socket state on every tick and counts ticks since
    ''' the last reply.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If mobjSocketClient Is Nothing Then
            nS.connection = False
            nS.xfer = False
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False
        Else
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True
            ' Waiting or connecting counts as data transfer, closed as no link.
            If mobjSocketClient.State = VB.vbs.ClientState.closed Then
                nS.connection = False
                nS.xfer = False
            End If
            If mobjSocketClient.State = VB.vbs.ClientState.waiting Then nS.xfer = True
            If mobjSocketClient.State = VB.vbs.ClientState.connecting Then nS.xfer = True
            ' Any state above closed counts as connected and advances the reply timeout.
            If mobjSocketClient.State > VB.vbs.ClientState.closed Then
                nS.connection = True
                receiveTimeOut += 1
                ' More than 20 ticks with no reply, since DataReceived resets the counter, treats
                ' the link as failed and stops polling.
                If receiveTimeOut > 20 And mobjSocketClient.State > VB.vbs.ClientState.closed Then
                    ' Disconnect tcp connection and clean up object
                    mobjSocketClient.Disconnect()
                    mobjSocketClient = Nothing
                    'stop the timer from requesting data
                    Timer1.Enabled = False
                    receiveTimeOut = 0
                    MsgBox("Fault in connection. Restart connection and uplink!")
                    Exit Sub
                End If
            End If
        End If
        ' The indicators only change every fifth tick; an active flag blinks, an inactive one is
        ' set to lime on black.
        Static overSampleCount As Integer = 0
        overSampleCount += 1
        If overSampleCount = 5 Then
            If nS.connection = True Then
                flipForeBackColors(Label19)
            Else
                Label19.BackColor = Color.Black
                Label19.ForeColor = Color.Lime
            End If
            If nS.xfer = True Then
                flipForeBackColors(Label21)
            Else
                Label21.BackColor = Color.Black
                Label21.ForeColor = Color.Lime
            End If
            overSampleCount = 0
        End If
        ' Caps the debug log that DataReceived appends to.
        If TextBox3.Text.Length > 2000 Then TextBox3.Clear()
        ' Both flags are cleared, so the next tick shows activity only if sendData or the state
        ' checks set them again.
        nS.xfer = False
        nS.connection = False
    End Sub

#End Region
#End Region
#Region " Send Receive "
    ''' <summary>
    ''' WithEvents connects the DataReceived handler to whichever client is assigned; setting it to
    ''' Nothing detaches it.
    ''' </summary>
    Private WithEvents mobjSocketClient As TCPConnection
    ''' <summary>
    ''' Builds the request list and the back buffers before any timer tick can use them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call initRequests()
        initialise()


    End Sub
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' If it has been created dispose of the object
        If (Not mobjSocketClient Is Nothing) Then
            mobjSocketClient.Disconnect()
            mobjSocketClient = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Each reply triggers the next request, so polling runs at the server's reply pace rather than
    ''' on a timer.
    ''' </summary>
    Private Sub mobjSocketClient_DataReceived(ByVal sender As TCPConnection, _
            ByVal Data As String, ByVal BytesReceived As Long) Handles mobjSocketClient.DataReceived
        'This sub is directly event triggered from a successful dataTransfer  
        'Since we have received data from OC we reset the timer so that no errors are flagged.
        nRequestPOS += 1
        If nRequestPOS > nRequests.Count Then nRequestPOS = 1
        Call sendData(nRequests(nRequestPOS))
        receiveTimeOut = 0
        'add the whole of what is received for testing/debugging purposes.
        'text is cleared in the timer2 sub if it gets to .length 2000.
        TextBox3.AppendText(Data & vbCrLf)
        Call interpretData(Data)
    End Sub
    ''' <summary>
    ''' A no-op while disconnected; each message ends in CRLF, and the transfer flag lets Timer2
    ''' show activity.
    ''' </summary>
    Public Function sendData(ByVal data As String)
        If (mobjSocketClient Is Nothing) Then Exit Function
        mobjSocketClient.SendData(data + vbCrLf)
        nS.xfer = True
    End Function
#End Region
End Class
