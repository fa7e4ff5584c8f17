''' <summary>
''' One tank of the ship in focus. A level is a fraction from 0 (empty) to 1 (full).
''' </summary>
Public Class FuelTanks
    Private level As Double

    Public Sub New(ByVal level As Double)
        Me.level = level
    End Sub

    Public Function getFuelLevel() As Double
        Return level
    End Function

    Public Sub setFuelLevel(ByVal level As Double)
        Me.level = level
    End Sub
End Class
