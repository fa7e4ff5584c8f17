''' <summary>
''' What the server's replies say of the ship in focus. Values are kept as the server sends them:
''' distances in metres, the elements' angles in degrees, times in seconds, the equatorial
''' position in radians and the attitude in degrees (interpretData converts it).
''' </summary>
Public Class ShipElements
    Public ke As keplerElements
    Public at As attitude
    Public gp As globalPosition
    Public nav As navModes

    Public Structure keplerElements
        Public majorbody As String
        Public sma, altitude, ecc, inc, lan, trl, lpe, mle, peA, apA, pet, apt, ped, apd As Double
    End Structure

    Public Structure attitude
        Public aoa, slip, pitch, bank As Double
    End Structure

    Public Structure globalPosition
        Public longitude, latitude, radius As Double
    End Structure

    Public Structure navModes
        Public killRot, horLvl, proGrade, retroGrade, normalPlus, normalMinus, holdAlt As Boolean
    End Structure

    ''' <summary>
    ''' The Elements1 reply. peA and apA are the periapsis and apoapsis radii.
    ''' </summary>
    Public Sub fillElements1(ByVal majorbody As String, ByVal a As Double, ByVal e As Double, ByVal i As Double, ByVal LAN As Double, ByVal LPe As Double, ByVal L As Double, ByVal MJD As Double)
        ke.majorbody = majorbody
        ke.sma = a
        ke.ecc = e
        ke.inc = i
        ke.lan = LAN
        ke.lpe = LPe
        ke.mle = L
        ke.peA = a * (1 - e)
        ke.apA = a * (1 + e)
    End Sub

    ''' <summary>
    ''' The twelve orbit parameters of the Elements2 reply.
    ''' </summary>
    Public Sub fillElements2(ByVal SMi As Double, ByVal PeD As Double, ByVal ApD As Double, ByVal MnA As Double, ByVal TrA As Double, ByVal MnL As Double, ByVal TrL As Double, ByVal EcA As Double, ByVal Lec As Double, ByVal T As Double, ByVal PeT As Double, ByVal ApT As Double)
        ke.ped = PeD
        ke.apd = ApD
        ke.trl = TrL
        ke.pet = PeT
        ke.apt = ApT
    End Sub
End Class
