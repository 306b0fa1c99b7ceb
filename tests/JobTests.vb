Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq
Imports Xunit

''' <summary>One test a job of the program (../shared/JOBS.md), through the main form as the program joins it.</summary>
<Collection("Program")>
Public Class JobTests
    ''' <summary>
    ''' Reading Form starts the program on first use, so building this class waits for the whole
    ''' start; every test then drives that one main form.
    ''' </summary>
    Private ReadOnly f As frmSerialDiag = Form

    ''' <summary>
    ''' Controls belong to the UI thread, so the status text is read through OnUI.
    ''' </summary>
    Private Function Status() As String
        Return OnUI(Function() f.ToolStripStatusCom.Text)
    End Function

    <Fact>
    Public Sub Job01_StartListsThePortsAndConnectsToTheUnitFound()
        ' AtStart was captured once when the program started, so these checks hold whatever order
        ' the tests run in; index 0 is the "None" entry.
        Assert.Equal("None", AtStart.Items(0))
        ' The harness answered the scan's "V" with a settings line, which is what marks the port
        ' as a unit.
        Assert.Equal(UnitPort & " (WC Unit Found)", AtStart.Selected)
        Assert.Contains("/dev/ttyS0", AtStart.Items)
        ' The busy port is still listed, but it is also recorded as unavailable.
        Assert.Contains("/dev/ttyS0", AtStart.Unavailable)
        Assert.Equal(UnitPort & " Connected OK", AtStart.Status)
        ' The status label shows the full assembly version of the program.
        Assert.Equal(GetType(frmSerialDiag).Assembly.GetName.Version.ToString, AtStart.Version)
        ' The scan's "V", then the one sent on connecting.
        Assert.Equal("VV", AtStart.Sent)
    End Sub

    <Fact>
    Public Sub Job02_ChoosingAPortOpensItClosesItOrRefusesIt()
        ' Ready connects to the unit's port and clears what was sent, so each Expect below starts
        ' from nothing.
        Ready()
        ' Index 0 is "None", which leaves the port closed.
        OnUI(Sub() f.cbComPorts.SelectedIndex = 0)
        Assert.Equal("None NOT Connected", Status())
        Assert.False(f.mySerialPort.IsOpen)
        ' Reconnecting sends one "V"; Expect returns everything sent since the last call, so
        ' equality also shows nothing else went out.
        OnUI(Sub() f.cbComPorts.SelectedIndex = AtStart.Items.IndexOf(AtStart.Selected))
        Assert.Equal("V", Expect("V"))
        Assert.Equal(UnitPort & " Connected OK", Status())

        ' Choosing a port listed as unavailable shows the box instead of opening it, and the
        ' selection then falls back to "None".
        Dim text = MessageOf(Sub() f.cbComPorts.SelectedItem = "/dev/ttyS0")
        Assert.StartsWith("Another software application is using /dev/ttyS0.", text)
        Assert.True(WaitUntil(Function() OnUI(Function() f.cbComPorts.SelectedIndex = 0)))

        ' A port that is not known to be busy, and fails to open.
        OnUI(Sub()
                 ' The port is out of the list only for this one assignment, so the program tries
                 ' to open it; adding it back keeps the list Job15 asserts.
                 f.unavailablePorts.Remove("/dev/ttyS0")
                 f.cbComPorts.SelectedItem = "/dev/ttyS0"
                 f.unavailablePorts.Add("/dev/ttyS0")
             End Sub)
        ' Opening fails here, so the status names the port as not connected.
        Assert.Equal("/dev/ttyS0 NOT Connected", Status())
    End Sub

    <Fact>
    Public Sub Job03_ChoosingABaudRateReopensThePortAtIt()
        Ready()
        ' The loop ends at 9600, clsSerialPort's default Speed, so later tests find the port at
        ' that rate.
        For Each baud In {1200, 38400, 9600}
            ' Entries begin with the rate's digits, so StartsWith picks, for example, the entry
            ' for 38400.
            OnUI(Sub() f.cbBaudRate.SelectedItem = f.cbBaudRate.Items.Cast(Of String).First(Function(r) r.StartsWith(baud.ToString)))
            Assert.Equal("V", Expect("V"))
            Assert.True(f.mySerialPort.IsOpen)
            ' Both the open port and the scanner's Speed follow the chosen rate.
            Assert.Equal(baud, f.mySerialPort.BaudRate)
            Assert.Equal(baud, f.comPort.Speed)
        Next
    End Sub

    <Fact>
    Public Sub Job04_EveryLineGoesToTheRawLogAndClearAllEmptiesLogAndGrid()
        Ready()
        Send("hello from the unit")
        ' Waiting for a grid row below shows that this call record, and the plain line before it,
        ' have been handled.
        Send("01 I S 0000 G A1 12/15 09:38 PM 555-0100       JOHN SMITH     ")
        Assert.True(WaitUntil(Function() OnUI(Function() f.dgvLines.RowCount > 0)))
        ' Harness.Send ends the line with CR LF, so the log is expected to hold the text, a CR,
        ' then CR LF.
        Assert.Contains("hello from the unit" & vbCr & vbCrLf, OnUI(Function() f.tbSerialIO.Text))
        ' One button empties both the log and the grid.
        OnUI(Sub() f.btnClearAll.PerformClick())
        Assert.Equal("", OnUI(Function() f.tbSerialIO.Text))
        Assert.Equal(0, OnUI(Function() f.dgvLines.RowCount))
    End Sub

    <Fact>
    Public Sub Job05_ACallRecordBecomesARowOfTheGrid()
        Ready()
        ' The grid is emptied first, so the two records become rows 0 and 1.
        OnUI(Sub() f.dgvLines.Rows.Clear())
        Send("03 O E 0042 B A3 12/15 09:38 PM 555-0100       JOHN SMITH     ")
        Send("01 I S 0000 G A1 12/16 10:05 AM 555-0199       JANE DOE       ")
        Assert.True(WaitUntil(Function() OnUI(Function() f.dgvLines.RowCount = 2)))
        ' Each row becomes its cell values joined with "|", so one string compares the whole row.
        Dim rows = OnUI(Function() f.dgvLines.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList)
        ' The fields split on single spaces: B becomes "Bad" and G "Good", the number takes 14
        ' characters, padding kept, and the name 15.
        Assert.Equal("03|O|E|0042|Bad|A3|12/15|09:38 PM|555-0100      |JOHN SMITH     ", rows(0))
        Assert.Equal("01|I|S|0000|Good|A1|12/16|10:05 AM|555-0199      |JANE DOE       ", rows(1))
    End Sub

    ''' <summary>
    ''' Only buttons whose state a click would change are enabled. An all-lowercase reply leaves the
    ''' upper row enabled, giving "ECXUDASOBKT"; an all-uppercase reply gives "ecxudasobkt".
    ''' </summary>
    Private Function Toggles() As String
        ' Each letter whose button can be clicked, upper row then lower row.
        Dim buttons = {f.btnUE, f.btnUC, f.btnUX, f.InternalBlockOffButton, f.btnUD, f.btnUA, f.btnUS, f.InboundOnlyButton, f.btnUB, f.btnUK, f.btnUT,
                       f.btnLE, f.DollarLeadOnButton, f.LimitedFormatButton, f.InternalBlockOnButton, f.btnLD, f.btnLA, f.btnLS, f.btnLO, f.FirstRingBlockOffButton, f.btnLK, f.btnLT}
        ' The Text of each enabled button, concatenated in the order listed.
        Return OnUI(Function() String.Concat(buttons.Where(Function(b) b.Enabled).Select(Function(b) b.Text)))
    End Function

    <Fact>
    Public Sub Job06_ASettingsReplySetsEachTogglePairAndTheUnitKind()
        Ready()
        ' The form is first put in its basic-unit state, so the reply must change each of these.
        OnUI(Sub()
                 f.tsDeluxeUnit.Text = "Basic Unit"
                 f.SetDeluxeUnitToBasicToolStripMenuItem.Visible = False
                 f.ToolStripComboBox1.Enabled = False
                 f.abilities = "None"
             End Sub)
        ' An all-lowercase settings line enables every upper-row button.
        Send("V9.7 ecxudasobkt L=01 ")
        Assert.True(WaitUntil(Function() Toggles() = "ECXUDASOBKT"))
        Assert.Equal("Deluxe Unit", OnUI(Function() f.tsDeluxeUnit.Text))
        Assert.Equal(Color.Green, OnUI(Function() f.tsDeluxeUnit.ForeColor))
        Assert.True(OnUI(Function() f.SetDeluxeUnitToBasicToolStripMenuItem.Available))
        ' The line-count box is still disabled right after the reply; the next check shows it is
        ' enabled only after a delay.
        Assert.False(OnUI(Function() f.ToolStripComboBox1.Enabled))
        Assert.True(WaitUntil(Function() OnUI(Function() f.ToolStripComboBox1.Enabled AndAlso f.ApplyToolStripMenuItem.Enabled)))
        ' A version 9.7 reply sets abilities to "All".
        Assert.Equal("All", f.abilities)

        ' An all-uppercase line turns the enabled buttons over to the lower row.
        Send("V9.7 ECXUDASOBKT L=01 ")
        Assert.True(WaitUntil(Function() Toggles() = "ecxudasobkt"))
        ' Waits out the delayed enabling seen above, so it does not land in the next test.
        Thread.Sleep(900)
    End Sub

    <Fact>
    Public Sub Job07_EachToggleButtonSendsItsLetterThenV()
        Ready()
        Dim sent = ""
        ' The uppercase reply enables the lower row, so the first eleven clicks send lowercase
        ' letters; the lowercase reply then enables the upper row.
        For Each settings In {"V9.7 ECXUDASOBKT L=01 ", "V9.7 ecxudasobkt L=01 "}
            Send(settings)
            Thread.Sleep(900)
            For Each letter In Toggles()
                ' The button is found by its text among the form's own controls.
                OnUI(Sub() f.Controls.OfType(Of Button).First(Function(b) b.Text = letter).PerformClick())
                ' Each click sends its letter and then "V"; Expect waits for that pair and returns
                ' it.
                sent &= Expect(letter & "V")
            Next
        Next
        ' Twenty-two pairs: eleven lowercase letters, then eleven uppercase, each followed by V.
        Assert.Equal("eVcVxVuVdVaVsVoVbVkVtVEVCVXVUVDVAVSVOVBVKVTV", sent)
    End Sub

    <Fact>
    Public Sub Job08_RetreiveTogglesSendsVAndRetreiveJumpersSendsLowercaseV()
        Ready()
        OnUI(Sub() f.btnRetToggles.PerformClick())
        ' Equality with "V" also shows that no other byte went out.
        Assert.Equal("V", Expect("V"))
        OnUI(Sub() f.btnRetJumpers.PerformClick())
        Assert.Equal("v", Expect("v"))
    End Sub

    <Fact>
    Public Sub Job09_ResetUnitAsksThenSendsR()
        Ready()
        ' Cancelling the question must send nothing, which the short pause and the empty Sent
        ' confirm.
        Assert.Equal("Reset Unit to default settings?", MessageOf(Sub() f.btnReset.PerformClick(), DialogResult.Cancel))
        Thread.Sleep(300)
        Assert.Equal("", Sent())
        MessageOf(Sub() f.btnReset.PerformClick())
        Assert.Equal("R", Expect("R"))
        ' The menu item asks the same question; OK then sends R.
        Assert.Equal("Reset Unit to default settings?", MessageOf(Sub() f.ResetToDefaultsToolStripMenuItem.PerformClick()))
        Assert.Equal("R", Expect("R"))
    End Sub

    <Fact>
    Public Sub Job10_SeveralUnitsOnOneLineAreListedTheFirstTime()
        Ready()
        ' With firstToggleCommand set, the replies that follow are counted and listed in a box.
        OnUI(Sub() f.firstToggleCommand = True)
        Send("V9.7 ECXUDASOBKT L=01 ")
        Send("V6.5 ECXUDASOBKT L=05 ")
        ' Units are lettered A, B in the order their replies came, each with its L= field as
        ' received.
        Assert.Equal("2 units detected." & vbCrLf & vbCrLf & "Units Set to Line Numbers:" & vbCrLf & "------------------------------" & vbCrLf &
                     "Unit A - Line Number: 'L=01'" & vbCrLf & "Unit B - Line Number: 'L=05'" & vbCrLf, MessageOf(Nothing))
        Assert.True(WaitUntil(Function() f.abilities = "All"))

        ' Versions 9.6 and 9.5 turn abilities into "Firmware Issue", and this time no box appears.
        Send("V9.6 ECXUDASOBKT L=01 ")
        Send("V9.5 ECXUDASOBKT L=05 ")
        Assert.True(WaitUntil(Function() f.abilities = "Firmware Issue"))
        Assert.False(OnUI(Function() Application.OpenForms.Cast(Of Form).Any(Function(box) box.GetType.Name = "MessageBoxForm")))

        ' Replies that arrive together: the second unit alone would make it "All".
        f.abilities = "None"
        ' Both replies arrive in one write, the 6.5 unit first.
        Send("V6.5 ECXUDASOBKT L=01 " & vbCrLf & "V9.5 ECXUDASOBKT L=05 ")
        Assert.True(WaitUntil(Function() f.abilities <> "None"))
        Assert.Equal("Firmware Issue", f.abilities)
    End Sub

    <Fact>
    Public Sub Job11_TheLineCountWindowFollowsTheUnitBackToLine1()
        Ready()
        ' Reads the default instance on the UI thread each time, as the program's own code reaches
        ' it.
        Dim window = Function() OnUI(Function() SerialDiag.My.MyProject.Forms.LineCount)
        ' A settings line on a line other than 1 brings up the window with that line number.
        Send("V9.7 ECXUDASOBKT L=05 ")
        Assert.True(WaitUntil(Function() OnUI(Function() window().Visible)))
        Assert.Equal("05", OnUI(Function() window().tbLineCount.Text))
        ' A later line number updates the same window, which now tells the user to keep holding
        ' the button.
        Send("V9.7 ECXUDASOBKT L=09 ")
        Assert.True(WaitUntil(Function() OnUI(Function() window().tbLineCount.Text = "09")))
        Assert.Equal("Hold the button until it cycles back to 1.", OnUI(Function() window().lblHint.Text))
        Thread.Sleep(900)
        Send("V9.7 ECXUDASOBKT L=01 ")
        Assert.True(WaitUntil(Function() OnUI(Function() window().lblHint.Text = "Release the button.")))
        Thread.Sleep(1000)
        Assert.True(OnUI(Function() window().Visible))
        Assert.True(WaitUntil(Function() OnUI(Function() Not window().Visible), 3000))

        Send("V9.7 ECXUDASOBKT L=05 ")
        Assert.True(WaitUntil(Function() OnUI(Function() window().Visible)))
        OnUI(Sub() window().btnIgnore.PerformClick())
        Assert.False(OnUI(Function() window().Visible))
        Thread.Sleep(900)
        Send("V9.7 ECXUDASOBKT L=05 ")
        Assert.True(WaitUntil(Function() OnUI(Function() window().Visible)))
        OnUI(Sub() window().btnIgnoreAlways.PerformClick())
        Thread.Sleep(900)
        Send("V9.7 ECXUDASOBKT L=05 ")
        Thread.Sleep(1200)
        Assert.False(OnUI(Function() window().Visible))
    End Sub

    <Fact>
    Public Sub Job12_ApplySendsTheStartingLineCountOrExplainsTheFirmware()
        Ready()
        OnUI(Sub()
                 ' "All" lets Apply send the line count.
                 f.abilities = "All"
                 f.ToolStripComboBox1.SelectedItem = "17"
                 f.ApplyToolStripMenuItem.PerformClick()
             End Sub)
        ' 17 is hex 11, so the command ends in "11", the last two characters the unit reads as the
        ' line number; CR ends it and three "V" follow.
        Assert.Equal("N0000007711" & vbCr & "VVV", Expect("VVV"))

        ' With "Firmware Issue" the box explains instead, and nothing is sent.
        OnUI(Sub() f.abilities = "Firmware Issue")
        Assert.StartsWith("The firmware version of this unit does not support setting line numbers", MessageOf(Sub() f.ApplyToolStripMenuItem.PerformClick()))
        Assert.Equal("", Sent())
    End Sub

    <Fact>
    Public Sub Job13_SetCurrentTimeSendsZAndTheTimeThenV()
        Ready()
        ' Taken before the click; the later check also accepts the minute after, in case the clock
        ' turns over in between.
        Dim before = Now.ToString("MMddHHmm")
        OnUI(Sub() f.ToolStripMenuItemSetTime.PerformClick())
        Dim sent = Expect(vbCr & "V")
        ' "Z" is followed by month, day and a 24-hour time, eight digits in all, then CR and "V".
        Assert.Contains(sent, {"Z" & before & vbCr & "V", "Z" & Now.ToString("MMddHHmm") & vbCr & "V"})
        ' The first ten characters, "Z", eight digits and CR, end the log followed by " - ".
        Assert.EndsWith(sent.Substring(0, 10) & " - ", OnUI(Function() f.tbSerialIO.Text))

        ' With no port open there is nothing to send.
        OnUI(Sub() f.cbComPorts.SelectedIndex = 0)
        OnUI(Sub() f.ToolStripMenuItemSetTime.PerformClick())
        ' The local sent hides the module's Sent, VB names being case-insensitive, so the function
        ' is named in full.
        Assert.Equal("", Harness.Sent())
    End Sub

    <Fact>
    Public Sub Job14_SetDeluxeUnitToBasicSendsTheBasicTogglesThenV()
        Ready()
        OnUI(Sub() f.SetDeluxeUnitToBasicToolStripMenuItem.PerformClick())
        ' The basic set keeps every toggle upper case except A and B, then asks for the settings
        ' with V.
        Assert.Equal("ECXUDaSObKTV", Expect("TV"))

        ' With no port open, the menu item sends nothing.
        OnUI(Sub() f.cbComPorts.SelectedIndex = 0)
        OnUI(Sub() f.SetDeluxeUnitToBasicToolStripMenuItem.PerformClick())
        Assert.Equal("", Sent())
    End Sub

    ''' <summary>
    ''' Each row's port name and status cells are joined with "|".
    ''' </summary>
    Private Function Rows(ByVal window As Loopback) As List(Of String)
        Return OnUI(Function() window.dgvComList.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(1).Value)).ToList)
    End Function

    <Fact>
    Public Sub Job15_PortScanListsEveryPortWithItsStatus()
        Ready()
        ' With Answer set, the harness answers the scan's "V" as a unit would.
        Answer = "V9.7 ECXUDASOBKT L=01 "
        Dim window = Forms().Loopback
        ' Opening the window runs a scan, so its rows are already there when the click returns.
        OnUI(Sub() f.LoopbackTestToolStripMenuItem.PerformClick())
        Assert.True(OnUI(Function() window.Visible))
        Assert.Contains(UnitPort & "|CalleRio.com Unit Detected", Rows(window))
        Assert.Contains("/dev/ttyS0|Another Program using Port", Rows(window))
        ' After the scan, exactly the busy port is recorded as unavailable, and the selection is
        ' back at "None".
        Assert.Equal({"/dev/ttyS0"}, f.unavailablePorts)
        Assert.Equal(0, OnUI(Function() f.cbComPorts.SelectedIndex))

        OnUI(Sub() window.dgvComList.Rows.Clear())
        ' Scan refills the emptied grid.
        OnUI(Sub() window.btnScan.PerformClick())
        Assert.Contains(UnitPort & "|CalleRio.com Unit Detected", Rows(window))
        ' Answer is cleared before the loopback test; the window then grows to 689 by 433.
        Answer = Nothing
        OnUI(Sub() window.btnLoopback.PerformClick())
        Assert.Equal(New Size(689, 433), OnUI(Function() window.Size))
        OnUI(Sub() window.btnClose.PerformClick())
        Assert.False(OnUI(Function() window.Visible))
    End Sub

    <Fact>
    Public Sub Job16_ThePortScanListIsRepeatedToTheTechnician()
        Ready()
        ' The technician's address is on this machine (checked in Harness), so the report arrives
        ' at this UDP listener on port 3531.
        Using listener As New UdpClient(New IPEndPoint(IPAddress.Loopback, 3531))
            ' A receive that exceeds five seconds throws instead of hanging the test.
            listener.Client.ReceiveTimeout = 5000
            OnUI(Sub() f.LoopbackTestToolStripMenuItem.PerformClick())
            Dim report = Encoding.ASCII.GetString(listener.Receive(Nothing))
            ' The report is every grid row, in grid order, each followed by CR.
            Assert.Equal(String.Concat(Rows(Forms().Loopback).Select(Function(r) r & vbCr)), report)
            OnUI(Sub() Forms().Loopback.Close())
            Assert.Contains("/dev/ttyS0|Another Program using Port" & vbCr, report)
        End Using
    End Sub

    <Fact>
    Public Sub Job17_LaunchDeviceManagerStartsDevmgmt()
        ' FakeCommand puts a script of that name first on PATH; its file appears only once the
        ' program runs it.
        Dim started = FakeCommand("devmgmt.msc")
        OnUI(Sub() f.OpenDeviceManagerToolStripMenuItem.PerformClick())
        Assert.True(WaitUntil(Function() File.Exists(started)))
    End Sub

    <Fact>
    Public Sub Job18_AboutShowsTheProgramAndOKClosesIt()
        OnUI(Sub() f.AboutToolStripMenuItem.PerformClick())
        ' Single also checks that exactly one About box is open.
        Dim about = OnUI(Function() Application.OpenForms.OfType(Of abAbout).Single)
        Assert.True(OnUI(Function() about.Visible))
        Assert.Equal("SerialDiag", OnUI(Function() about.lblProductName.Text))
        ' The About box and the status strip show the same version.
        Assert.Equal("Version " & OnUI(Function() f.ToolStripStatusLabel4.Text), OnUI(Function() about.lblVersion.Text))
        Assert.StartsWith("Copyright", OnUI(Function() about.lblCopyright.Text))
        Assert.NotEmpty(OnUI(Function() about.tbDescription.Text))
        OnUI(Sub() about.OKButton.PerformClick())
        Assert.False(OnUI(Function() about.Visible))
    End Sub

    <Fact>
    Public Sub Job19_HelpManualOpensTheManualBesideTheProgram()
        ' A fake xchm records the argument it is given.
        Dim started = FakeCommand("xchm")
        OnUI(Sub() f.HelpManualToolStripMenuItem.PerformClick())
        Assert.True(WaitUntil(Function() File.Exists(started)))
        ' The argument is the manual's path under the program's start-up folder.
        Assert.Equal(Application.StartupPath & "/Resources/serial_loop_help.chm", File.ReadAllText(started).Trim)
        ' Under the test runner the start-up path is the runner's: the build puts the manual beside the program.
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "serial_loop_help.chm")))
    End Sub

    <Fact>
    Public Sub Job20_UploadDataPostsTheReportAndShowsTheServicesAnswer()
        Ready()
        Send("line for the report")
        Assert.True(WaitUntil(Function() OnUI(Function() f.tbSerialIO.Text.Contains("line for the report"))))
        Using service As New HttpListener
            ' The listener takes any host, and the default proxy points at it, so the upload's
            ' request lands here whatever address it names.
            service.Prefixes.Add("http://*:8931/")
            service.Start()
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:8931/")
            Dim paste As String = Nothing
            ' Serves exactly one request and keeps the posted api_paste_code for the checks below.
            Dim serving = Tasks.Task.Run(Sub()
                                             Dim context = service.GetContext()
                                             Dim form = Web.HttpUtility.ParseQueryString(New StreamReader(context.Request.InputStream).ReadToEnd)
                                             paste = form("api_paste_code")
                                             Dim answer = Encoding.UTF8.GetBytes("http://127.0.0.1:8931/abc123")
                                             context.Response.OutputStream.Write(answer, 0, answer.Length)
                                             context.Response.Close()
                                         End Sub)
            ' The handler is private, so Handler calls it by reflection.
            Handler("UploadDataToFenmeMexToolStripMenuItem_Click")
            ' The box quotes the address the service answered with.
            Assert.StartsWith("Data has been sent to support.example via http://127.0.0.1:8931/abc123 and will be avaliable for 1 hour.", MessageOf(Nothing))
            serving.Wait()
            Dim report = XElement.Parse(paste)
            ' The report holds one COM_Ports element for every port name; the order is ignored.
            Assert.Equal(IO.Ports.SerialPort.GetPortNames.OrderBy(Function(p) p), report.Elements("COM_Ports").Select(Function(p) p.Value).OrderBy(Function(p) p))
            ' "0" is the value of PortStatus.IN_USE, which the busy port gets.
            Assert.Equal("0", report.Elements("COM_Ports").Single(Function(p) p.Value = "/dev/ttyS0").@status)
            Assert.Contains("line for the report", report.Element("Output").Value)
        End Using
    End Sub

    <Fact>
    Public Sub Job21_SaveDataLocallyWritesTheLogToTheChosenFile()
        Ready()
        ' The log is emptied first, so the file should hold just the two lines sent.
        OnUI(Sub() f.tbSerialIO.Text = "")
        Send("first line")
        Send("second line")
        Assert.True(WaitUntil(Function() OnUI(Function() f.tbSerialIO.Text.Contains("second line"))))
        Dim chosen = Path.Combine(Folder, "log-" & Guid.NewGuid.ToString & ".txt")
        ' BeginInvoke lets the save dialog open without blocking this thread.
        Handler("SaveDataLocallyToolStripMenuItem_Click")
        Dim dialog = f.sfdSaveLocal
        ' The dialog's file name box and Save button are private fields, read by reflection.
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
        ' Waits until the dialog's own form is showing before typing into it.
        Assert.True(WaitUntil(Function() OnUI(Function() CType(GetType(CommonDialog).GetField("form", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog), Form).Visible)))
        OnUI(Sub()
                 CType(field("fileNameComboBox"), ComboBox).Text = chosen
                 CType(field("openSaveButton"), Button).PerformClick()
             End Sub)
        Assert.True(WaitUntil(Function() File.Exists(chosen)))
        ' The file can exist before writing ends, so the short pause lets it finish.
        Thread.Sleep(200)
        ' Lines are trimmed and blanks dropped, so line endings do not affect the comparison.
        Dim lines = File.ReadAllLines(chosen).Select(Function(l) l.Trim).Where(Function(l) l <> "")
        Assert.Equal({"first line", "second line"}, lines)
    End Sub
End Class
