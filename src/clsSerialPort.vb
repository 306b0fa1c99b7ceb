Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' The codes are the ones Loopback.Scan_ports shows: IN_USE and ACCESS_DENIED mark a port unavailable.
''' </summary>
Public Enum PortStatus
    ''' <summary>
    ''' Scan returns these as plain integers, so the numbers themselves are what callers see.
    ''' </summary>
    IN_USE = 0
    AVAILABLE = 1
    LOOPBACK = 2
    ACCESS_DENIED = 3
    WCPROTOCOL = 4
End Enum

Public Class clsSerialPort
    ''' <summary>
    ''' One port object serves every probe, so probes run one at a time, and a port that opened is
    ''' closed before Probe returns.
    ''' </summary>
    Private port As New SerialPort
    ''' <summary>
    ''' Read afresh by each Probe, so a change takes effect at the next Scan.
    ''' </summary>
    Public Speed As Integer = 9600

    Public ReadOnly Property Name As String
        Get
            Return port.PortName
        End Get
    End Property

    Public ReadOnly Property IsConnected As Boolean
        Get
            Return port.IsOpen
        End Get
    End Property

    ''' <summary>
    ''' Opens every port in turn at Speed, sends "V" and reads what comes back for half a second.
    ''' </summary>
    Public Function Scan() As Dictionary(Of String, Integer)
        Dim result As New Dictionary(Of String, Integer)
        For Each portName As String In SerialPort.GetPortNames()
            ' The indexer overwrites, so a name listed twice keeps only its last result.
            result(portName) = Probe(portName)
        Next
        Return result
    End Function

    Private Function Probe(ByVal portName As String) As PortStatus
        port.PortName = portName
        port.BaudRate = Speed
        ' A write that cannot finish within half a second throws, and the outer Catch then reports
        ' IN_USE.
        port.WriteTimeout = 500
        Try
            ' The UnauthorizedAccessException handler comes first; any other failure to open
            ' counts as IN_USE.
            port.Open()
        Catch ex As UnauthorizedAccessException
            Return PortStatus.ACCESS_DENIED
        Catch ex As Exception
            Return PortStatus.IN_USE
        End Try
        Try
            ' Old bytes are dropped, so only what follows this "V" is read.
            port.DiscardInBuffer()
            port.Write("V")
            Dim reply As String = ""
            Dim sw = Stopwatch.StartNew
            ' Polls every 50 ms for half a second, about ten reads, and ends early once a full
            ' settings line has arrived.
            Do While sw.ElapsedMilliseconds < 500
                Thread.Sleep(50)
                If port.BytesToRead > 0 Then
                    reply &= port.ReadExisting()
                End If
                ' The same settings line that frmSerialDiag.DataReceivedHandler reads.
                If Regex.IsMatch(reply, "V([0-9\.]*) ([Ee])([Cc])([Xx])([Uu])([Dd])([Aa])([Ss])([Oo])([Bb])([Kk])([Tt]) L=(..) ") Then
                    ' For example "V9.7 ECXUDASOBKT L=01 " matches: a version, the eleven letters
                    ' in either case, and two characters after L=.
                    Return PortStatus.WCPROTOCOL
                End If
            Loop
            ' A reply that starts with "V" but never matched, such as the bare "V" sent, gives
            ' LOOPBACK; silence or other text gives AVAILABLE.
            If reply.StartsWith("V") Then
                Return PortStatus.LOOPBACK
            End If
            Return PortStatus.AVAILABLE
        Catch ex As Exception
            Return PortStatus.IN_USE
        Finally
            ' Runs on every return inside the Try, so the shared port is free for the next name.
            port.Close()
        End Try
    End Function
End Class
