''' <summary>
''' The link to the simulator's add-on server over a TcpClient that is already connected. Each
''' CR LF-terminated line received raises DataReceived, without the line break, on the thread
''' that created the link.
''' </summary>
Public Class TCPConnection
    Public Event DataReceived(ByVal sender As TCPConnection, ByVal Data As String, ByVal BytesReceived As Long)

    Private client As Net.Sockets.TcpClient
    Private stream As Net.Sockets.NetworkStream
    Private context As Threading.SynchronizationContext
    Private linkState As VB.vbs.ClientState

    Public Sub New(ByVal client As Net.Sockets.TcpClient)
        Me.client = client
        stream = client.GetStream()
        context = Threading.SynchronizationContext.Current
        linkState = VB.vbs.ClientState.connected
        Dim reader As New Threading.Thread(AddressOf receive)
        reader.IsBackground = True
        reader.Start()
    End Sub

    Public ReadOnly Property State() As VB.vbs.ClientState
        Get
            Return linkState
        End Get
    End Property

    ''' <summary>
    ''' Writes the text as it is; the link waits from then until a reply line arrives.
    ''' </summary>
    Public Sub SendData(ByVal data As String)
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(data)
        linkState = VB.vbs.ClientState.waiting
        Try
            stream.Write(bytes, 0, bytes.Length)
        Catch ex As Exception When TypeOf ex Is IO.IOException Or TypeOf ex Is ObjectDisposedException
            linkState = VB.vbs.ClientState.closed
        End Try
    End Sub

    Public Sub Disconnect()
        linkState = VB.vbs.ClientState.closed
        client.Close()
    End Sub

    Private Sub receive()
        Dim reader As New IO.StreamReader(stream, Text.Encoding.UTF8)
        Dim chars(4095) As Char
        Dim pending As String = ""
        Try
            Dim count As Integer = reader.Read(chars, 0, chars.Length)
            Do While count > 0
                pending &= New String(chars, 0, count)
                Dim lineEnd As Integer = pending.IndexOf(vbCrLf)
                Do While lineEnd >= 0
                    linkState = VB.vbs.ClientState.connected
                    context.Post(AddressOf raiseDataReceived, pending.Substring(0, lineEnd))
                    pending = pending.Substring(lineEnd + 2)
                    lineEnd = pending.IndexOf(vbCrLf)
                Loop
                count = reader.Read(chars, 0, chars.Length)
            Loop
        Catch ex As Exception When TypeOf ex Is IO.IOException Or TypeOf ex Is ObjectDisposedException
        End Try
        linkState = VB.vbs.ClientState.closed
    End Sub

    Private Sub raiseDataReceived(ByVal line As Object)
        RaiseEvent DataReceived(Me, CStr(line), Text.Encoding.UTF8.GetByteCount(CStr(line)) + 2)
    End Sub
End Class

Namespace VB.vbs
    ''' <summary>
    ''' The link's state. Every state above closed counts as connected.
    ''' </summary>
    Public Enum ClientState
        closed = 0
        connecting
        connected
        waiting
    End Enum
End Namespace
