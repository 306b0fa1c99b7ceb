Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Xunit

''' <summary>The tests share the one program, and close it when all have run.</summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramCollection.Closing)

    Public Class Closing
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
            Harness.Close()
        End Sub
    End Class
End Class

''' <summary>
''' The program, started by its own Sub Main on a UI thread of its own, with this process playing the
''' unit at the far end of a pseudo-terminal that the program lists as /dev/ttyUSB9.
''' </summary>
Friend Module Harness
    Public Const UnitPort As String = "/dev/ttyUSB9"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "serialdiag-tests")
    ''' <summary>While set, the far end answers every "V" with this settings line, as a unit does.</summary>
    Public Answer As String = "V9.7 ECXUDASOBKT L=01 "
    Private ReadOnly received As New StringBuilder
    Private output As FileStream
    Private program As frmSerialDiag
    Private ReadOnly starting As New Object

    ''' <summary>What the main form showed and the unit received once the start was over.</summary>
    Public Class StartState
        Public Items As New List(Of String)
        Public Selected, Status, Version, Sent As String
        Public Unavailable As List(Of String)
    End Class
    Public AtStart As New StartState

    Public ReadOnly Property Form As frmSerialDiag
        Get
            SyncLock starting
                If program Is Nothing Then Start()
            End SyncLock
            Return program
        End Get
    End Property

    Public Sub Close()
        If program IsNot Nothing Then program.Invoke(Sub() program.Close())
    End Sub

    Private Sub Start()
        Directory.CreateDirectory(Folder)
        Pty(UnitPort, "PTY,link=" & Folder & "/unit,raw,echo=0")
        output = New FileStream(Folder & "/unit", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim input As New FileStream(Folder & "/unit", FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim reader As New Thread(Sub() Listen(input)) With {.IsBackground = True}
        reader.Start()
        Dim ui As New Thread(Sub() SerialDiag.My.MyApplication.Main(New String() {})) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ' Under Mono a form takes Invoke from other threads once its Load is over.
        Assert.True(WaitUntil(Function() Application.OpenForms.OfType(Of frmSerialDiag).Any(Function(f) f.InvokeRequired), 20000))
        program = Application.OpenForms.OfType(Of frmSerialDiag).First
        ' The repeater sends only to this machine (tests/App.config).
        Assert.True(Net.IPAddress.IsLoopback(program.myTech.Address))
        Assert.True(WaitUntil(Function() OnUI(Function() program.tsDeluxeUnit.Text = "Deluxe Unit")))
        OnUI(Sub()
                 AtStart.Items.AddRange(program.cbComPorts.Items.Cast(Of String))
                 AtStart.Selected = program.cbComPorts.SelectedItem.ToString
                 AtStart.Status = program.ToolStripStatusCom.Text
                 AtStart.Version = program.ToolStripStatusLabel4.Text
                 AtStart.Unavailable = New List(Of String)(program.unavailablePorts)
             End Sub)
        AtStart.Sent = Sent()
        Answer = Nothing
    End Sub

    ''' <summary>Starts socat with a pseudo-terminal linked at link, joined to otherEnd.</summary>
    Public Sub Pty(ByVal link As String, ByVal otherEnd As String)
        Process.Start(New ProcessStartInfo("socat", "PTY,link=" & link & ",raw,echo=0 " & otherEnd) With {.UseShellExecute = False})
        Assert.True(WaitUntil(Function() File.Exists(link)))
    End Sub

    Private Sub Listen(ByVal input As FileStream)
        Dim b = input.ReadByte()
        Do While b >= 0
            SyncLock received
                received.Append(ChrW(b))
            End SyncLock
            If b = AscW("V") AndAlso Answer IsNot Nothing Then Send(Answer)
            b = input.ReadByte()
        Loop
    End Sub

    ''' <summary>Sends a line from the unit.</summary>
    Public Sub Send(ByVal line As String)
        Dim bytes = Encoding.ASCII.GetBytes(line & vbCrLf)
        SyncLock output
            output.Write(bytes, 0, bytes.Length)
            output.Flush()
        End SyncLock
    End Sub

    ''' <summary>Returns what the unit has received since the last call, and forgets it.</summary>
    Public Function Sent() As String
        SyncLock received
            Dim text = received.ToString
            received.Clear()
            Return text
        End SyncLock
    End Function

    ''' <summary>Waits until the unit has received text, then returns all it received.</summary>
    Public Function Expect(ByVal text As String) As String
        WaitUntil(Function()
                      SyncLock received
                          Return received.ToString.Contains(text)
                      End SyncLock
                  End Function)
        Return Sent()
    End Function

    Public Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew
        Do Until condition()
            If sw.ElapsedMilliseconds > milliseconds Then Return False
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Public Function OnUI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    Public Sub OnUI(ByVal action As Action)
        Form.Invoke(action)
    End Sub

    ''' <summary>The program's default instance of a form, as the program's own code reaches it.</summary>
    Public Function Forms() As SerialDiag.My.MyProject.MyForms
        Return OnUI(Function() SerialDiag.My.MyProject.Forms)
    End Function

    ''' <summary>
    ''' Starts action on the UI thread (none: waits for a box the program shows by itself), answers the
    ''' message box that comes up with result and returns its text.
    ''' </summary>
    Public Function MessageOf(ByVal action As Action, Optional ByVal result As DialogResult = DialogResult.OK) As String
        If action IsNot Nothing Then Form.BeginInvoke(action)
        Dim box As Form = Nothing
        Assert.True(WaitUntil(Function()
                                  box = OnUI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible))
                                  Return box IsNot Nothing
                              End Function), String.Join(", ", OnUI(Function() Application.OpenForms.Cast(Of Form).Select(Function(o) o.GetType.Name & " " & o.Text).ToList)))
        Return OnUI(Function()
                        Dim text = box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                        box.DialogResult = result
                        Return CStr(text)
                    End Function)
    End Function

    ''' <summary>Calls a private handler of the main form, as a click on its control does.</summary>
    Public Sub Handler(ByVal name As String)
        Form.BeginInvoke(Sub() GetType(frmSerialDiag).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(program, {program, EventArgs.Empty}))
    End Sub

    ''' <summary>Puts a command of that name first on PATH that writes its arguments to a file, returned, which appears whole.</summary>
    Public Function FakeCommand(ByVal name As String) As String
        Dim bin = Path.Combine(Folder, "bin")
        Directory.CreateDirectory(bin)
        Dim script = Path.Combine(bin, name)
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & script & ".part"" && mv """ & script & ".part"" """ & script & ".args""" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        File.Delete(script & ".args")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return script & ".args"
    End Function

    ''' <summary>Makes sure the main form is connected to the unit's port, with nothing waiting.</summary>
    Public Sub Ready()
        Dim f = Form
        OnUI(Sub()
                 f.firstToggleCommand = False
                 f.bAllowLineCount = True
                 If Not f.connected Then f.cbComPorts.SelectedItem = f.cbComPorts.Items.Cast(Of String).First(Function(p) p.StartsWith(UnitPort))
             End Sub)
        Thread.Sleep(900)
        Sent()
    End Sub
End Module
