''' <summary>
''' The program-wide state that Form1 reads and writes. nRequests is the polling list, filled by
''' initRequests in Load, and focusShip holds what the replies say of the ship in focus.
''' </summary>
Public Module Globals
    Public focusShip As New ShipElements
    Public bb1, bb2, bb3, bb4 As backBuffer
    Public xOff, yOff As Single
    Public nS As netStats
    Public fT As Collection
    Public nRequests As New Collection
    Public nRequestPOS As Integer
    Public receiveTimeOut As Integer
    Public refreshRate As Integer
    Public trackMode As Integer
    Public flightMode As Integer
    Public drgMode As Boolean
    Public bank, pitch As Double
End Module

''' <summary>
''' The flags behind the Network and Xfer status lights.
''' </summary>
Public Structure netStats
    Public connection As Boolean
    Public xfer As Boolean
End Structure
