' Stand-in, compiled into SerialDiag only when not building on Windows: fills two gaps of Mono's
' System.IO.Ports.SerialPort. Mono never raises DataReceived, so a background loop raises it while
' bytes wait; setting DiscardNull throws NotImplementedException, so it is kept here and applied
' in ReadLine. Mono takes a form as owned by its thread only once its Load has run, so until then
' the event waits, as a .NET Invoke would wait for the form's message loop. Being in the root
' namespace, it wins over the imported SerialPort in name lookup.
Imports System.IO.Ports
Imports System.Threading

Public Class SerialPort
    Inherits System.IO.Ports.SerialPort

    Private watcher As Thread

    Public Shadows Event DataReceived As SerialDataReceivedEventHandler

    Public Shadows Property DiscardNull As Boolean

    Public Shadows Sub Open()
        MyBase.Open()
        watcher = New Thread(AddressOf Watch)
        watcher.IsBackground = True
        watcher.Start()
    End Sub

    Private Sub Watch()
        Do While IsOpen AndAlso watcher Is Thread.CurrentThread
            Try
                Dim form = TryCast(DataReceivedEvent?.Target, Control)
                If BytesToRead > 0 AndAlso (form Is Nothing OrElse form.InvokeRequired) Then
                    RaiseEvent DataReceived(Me, Nothing)
                End If
                Thread.Sleep(10)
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
