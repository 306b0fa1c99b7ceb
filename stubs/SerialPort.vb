' Stand-in, compiled into SerialDiag only when not building on Windows: fills two gaps of Mono's
' System.IO.Ports.SerialPort. Mono never raises DataReceived, so a background loop raises it when
' bytes arrive; setting DiscardNull throws NotImplementedException, so it is kept here and applied
' in ReadLine. Mono takes a form as owned by its thread only once its Load has run, so until then
' the event waits, as a .NET Invoke would wait for the form's message loop. Being in the root
' namespace, it wins over the imported SerialPort in name lookup.
Imports System.IO.Ports
Imports System.Threading

Public Class SerialPort
    Inherits System.IO.Ports.SerialPort

    Private watcher As Thread
    Private ReadOnly arrived As New AutoResetEvent(False)

    Public Shadows Event DataReceived As SerialDataReceivedEventHandler

    Public Shadows Property DiscardNull As Boolean

    Public Shadows Sub Open()
        MyBase.Open()
        watcher = New Thread(AddressOf Watch)
        watcher.IsBackground = True
        watcher.Start()
        Dim raiser As New Thread(AddressOf Raise) With {.IsBackground = True}
        raiser.Start(watcher)
    End Sub

    Private Sub Watch()
        Dim seen = 0
        Do While IsOpen AndAlso watcher Is Thread.CurrentThread
            Try
                Dim form = TryCast(DataReceivedEvent?.Target, Control)
                If form Is Nothing OrElse form.InvokeRequired Then
                    Dim waiting = BytesToRead
                    If waiting > seen Then arrived.Set()
                    seen = waiting
                End If
                Thread.Sleep(10)
            Catch ex As InvalidOperationException
                ' The port was closed while the loop was reading it.
            End Try
        Loop
    End Sub

    ' As in .NET, events come one at a time, each only while bytes wait when its turn comes.
    Private Sub Raise(ByVal owner As Object)
        Do While IsOpen AndAlso watcher Is owner
            Try
                If arrived.WaitOne(100) AndAlso BytesToRead > 0 Then RaiseEvent DataReceived(Me, Nothing)
            Catch ex As InvalidOperationException
                ' The port was closed while the loop was reading it.
            End Try
        Loop
    End Sub

    Public Shadows Function ReadLine() As String
        If DiscardNull Then
            Return MyBase.ReadLine().Replace(vbNullChar, "")
        End If
        Return MyBase.ReadLine()
    End Function
End Class
