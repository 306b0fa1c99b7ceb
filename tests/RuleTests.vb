Imports System.Threading
Imports Xunit

''' <summary>The rules that the jobs rest on: patterns, abilities, line-count commands, hints and the scan.</summary>
<Collection("Program")>
Public Class RuleTests
    ''' <summary>
    ''' Every test drives the one frmSerialDiag returned by Form. The Program collection keeps these
    ''' tests from running in parallel against that shared window.
    ''' </summary>
    Private ReadOnly f As frmSerialDiag = Form

    <Fact>
    Public Sub LinesThatMatchNeitherPatternOnlyGoToTheLog()
        Ready()
        OnUI(Sub()
                 f.dgvLines.Rows.Clear()
                 f.tsDeluxeUnit.Text = "Basic Unit"
             End Sub)
        ' The version reply comes first, and then a line that fits neither pattern.
        Send("V9.7 ECXUDASOBK L=01 ")
        Send("01 I S 042 G A1 12/15 09:38 PM 555-0100       JOHN SMITH     ")
        ' Waiting for the line to show in the serial log proves it was received, and the pause
        ' gives any late handling time to add a row or change the unit label before the asserts.
        Assert.True(WaitUntil(Function() OnUI(Function() f.tbSerialIO.Text.Contains("01 I S 042"))))
        Thread.Sleep(200)
        Assert.Equal(0, OnUI(Function() f.dgvLines.RowCount))
        Assert.Equal("Basic Unit", OnUI(Function() f.tsDeluxeUnit.Text))
    End Sub

    Private Function AbilitiesAfter(ByVal ParamArray versions As String()) As String
        ' Resetting abilities to None lets the wait below tell a fresh result from the previous
        ' call's, and it is done on the UI thread.
        OnUI(Sub() f.abilities = "None")
        For Each version In versions
            ' Each version is sent as its own reply, so several versions act as several units.
            Send("V" & version & " ECXUDASOBKT L=01 ")
        Next
        Assert.True(WaitUntil(Function() f.abilities <> "None"))
        ' The pause lets replies after the first still change abilities before it is read.
        Thread.Sleep(200)
        Return f.abilities
    End Function

    <Fact>
    Public Sub ASingleUnitCanDoAllBelow69OrAbove96()
        Ready()
        ' The bounds are 6.5 giving All, 6.9 and 9.6 giving Firmware Issue, and 9.7 giving All
        ' again.
        Assert.Equal("All", AbilitiesAfter("6.5"))
        Assert.Equal("Firmware Issue", AbilitiesAfter("6.9"))
        Assert.Equal("Firmware Issue", AbilitiesAfter("9.6"))
        Assert.Equal("All", AbilitiesAfter("9.7"))

        ' A PC whose culture writes 9,6 reads the unit's 9.6 all the same.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("Firmware Issue", AbilitiesAfter("9.6"))
        Finally
            ' Clearing the default culture returns later tests to the system culture.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub SeveralUnitsCanDoAllOnlyWithOneAt97OrAbove()
        Ready()
        ' Two units at 6.5 give Firmware Issue, although one unit at 6.5 gives All.
        Assert.Equal("Firmware Issue", AbilitiesAfter("6.5", "6.5"))
        Assert.Equal("All", AbilitiesAfter("9.7", "9.8"))
    End Sub

    <Fact>
    Public Sub ApplySendsTheLineCommandOfEachEntry()
        Ready()
        Dim commands As New List(Of String)
        For Each entry In {"1", "5", "9", "17", "21", "25", "33"}
            OnUI(Sub()
                     f.abilities = "All"
                     f.ToolStripComboBox1.SelectedItem = entry
                     f.ApplyToolStripMenuItem.PerformClick()
                 End Sub)
            ' Removing the carriage return and VVV leaves only the line command, for example 09
            ' for entry 9, 11 for 17 and 21 for 33.
            commands.Add(Expect("VVV").Replace(vbCr & "VVV", ""))
        Next
        Assert.Equal({"N0000007701", "N0000007705", "N0000007709", "N0000007711", "N0000007715", "N0000007719", "N0000007721"}, commands)
    End Sub

    <Fact>
    Public Sub TheLineCountHintsFollowTheLine()
        Dim window = Forms().LineCount
        Dim hintAt = Function(line As String)
                         Return OnUI(Function()
                                         ' The data handler is called directly with a reply whose
                                         ' L= field is the line, so no port is opened.
                                         window.comPort_DataReceived("V9.7 ECXUDASOBKT L=" & line & " ")
                                         Return window.tbLineCount.Text & " " & window.lblHint.Text & " " & window.lblHint.ForeColor.Name
                                     End Function)
                     End Function
        Assert.Equal("41 Get ready to let go of the button. Black", hintAt("41"))
        Assert.Equal("49 One more time. Red", hintAt("49"))
        Assert.Equal("00 One more time. Red", hintAt("00"))
        OnUI(Sub() window.Close())
    End Sub

    <Fact>
    Public Sub ScanTellsAUnitALoopbackJumperASilentPortAndARefusedOne()
        Ready()
        OnUI(Sub() f.cbComPorts.SelectedIndex = 0)
        Pty("/dev/ttyUSB8", "PIPE")
        Pty("/dev/ttyUSB7", "PTY,link=" & Folder & "/silent,raw,echo=0")
        Answer = "V9.7 ECXUDASOBKT L=01 "
        ' Scan needs a unit port that answers, a piped port that echoes back, a raw port that
        ' stays silent, and /dev/ttyS0, which is expected to be refused.
        Dim scanner As New clsSerialPort
        Dim ports = scanner.Scan()
        Answer = Nothing
        Assert.Equal(PortStatus.WCPROTOCOL, CType(ports(UnitPort), PortStatus))
        Assert.Equal(PortStatus.LOOPBACK, CType(ports("/dev/ttyUSB8"), PortStatus))
        Assert.Equal(PortStatus.AVAILABLE, CType(ports("/dev/ttyUSB7"), PortStatus))
        Assert.Equal(PortStatus.IN_USE, CType(ports("/dev/ttyS0"), PortStatus))
        ' Scanning leaves the scanner disconnected.
        Assert.False(scanner.IsConnected)
    End Sub
End Class
