' A diagnostics form that finds serial ports, opens the one the user picks, shows all raw traffic,
' and parses two kinds of reply lines with regular expressions: call records and toggle-settings
' reports. Load scans the ports and fills cbComPorts, putting "None" first. It then picks the
' first port whose scan status is WCPROTOCOL, and that selection opens mySerialPort, attaches
' DataReceivedHandler and sends "V" to ask for the settings. Replies arrive on the serial worker
' thread and reach the grid, text box and buttons only through BeginInvoke. Settings replies
' collected during one timerMultiUnit interval decide abilities, which gates the line-number
' command in ApplyToolStripMenuItem_Click. Separately, timerRepeater sends the Loopback grid over
' UDP, and the debug data can be saved or posted as XML.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Web
Imports System.Text

Public Class frmSerialDiag
    ''' <summary>
    ''' Cleared after the first multi-unit summary box, so that box appears once per form instance.
    ''' </summary>
    Public firstToggleCommand As Boolean = True
    ''' <summary>
    ''' True only while timerMultiUnit is running; settings lines arriving in that window are
    ''' appended to units instead of starting a new list.
    ''' </summary>
    Public possibleMultiUnit As Boolean = False
    ''' <summary>
    ''' Written by matchSettingsSub on the UI thread and read by timerMultiUnit_Tick, also on the UI
    ''' thread, so the list is never touched from the serial thread.
    ''' </summary>
    Public units As New List(Of unit)()
    ''' <summary>
    ''' One entry per settings line received within a timerMultiUnit window, holding its L= value
    ''' and parsed version.
    ''' </summary>
    Public Structure unit
        Dim lineCount As Integer
        Dim version As Double
    End Structure
    ''' <summary>
    ''' Used only by timerRepeater_Tick, which sends to myTech.
    ''' </summary>
    Public myUdpRepeater As New UdpClient
    ' The appSetting myTech, where present, gives the listener another address.
    Public myTech As IPEndPoint = New IPEndPoint(IPAddress.Parse(If(System.Configuration.ConfigurationManager.AppSettings("myTech"), "203.0.113.10")), 3531) 'Static IP address for listener end of the program.
    ''' <summary>
    ''' Stays "None" until timerMultiUnit_Tick sets "All" or "Firmware Issue";
    ''' ApplyToolStripMenuItem_Click sends a line number only when it is "All".
    ''' </summary>
    Public abilities As String = "None"
    ''' <summary>
    ''' Set from mySerialPort.IsOpen in cbComPorts_SelectedIndexChanged; the command handlers check
    ''' it before writing.
    ''' </summary>
    Public connected As Boolean = False
    ''' <summary>
    ''' Used for the port scan, the speed setting and the status-bar timer; all commands and replies
    ''' go through mySerialPort instead.
    ''' </summary>
    Public WithEvents comPort As New clsSerialPort
    Public strLastLine As String
    ''' <summary>
    ''' Cleared once a line number has been sent, which stops timerMultiUnit_Tick from opening
    ''' LineCount again.
    ''' </summary>
    Public bAllowLineCount As Boolean = True
    Public mySerialPort As New SerialPort 'setup comm port
    Public myBaud As Integer = 9600 'default baud rate
    Private lineCountOverride As Boolean = False
    ''' <summary>
    ''' Filled from Load's scan with every port reported IN_USE or ACCESS_DENIED;
    ''' cbComPorts_SelectedIndexChanged refuses these names.
    ''' </summary>
    Public unavailablePorts As New List(Of String)
    Public udpRepeatCode As String = "none"
    ''' <summary>
    ''' Order matters here: the combo boxes get their selections first, the port list is built,
    ''' "None" is selected, and only then can the WC port be selected, which opens it.
    ''' </summary>
    Private Sub frmSerialDiag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Serial Loop II (" & Application.ProductVersion & ")" 'Updates the form (upper left hand corner) to the current program version

        timerRepeater.Start() 'begin searching for clients
        ToolStripComboBox1.SelectedIndex = 0 'default selection for combobox is 1 which equates to line count 1.
        ' Changing the selection from none to 0 raises cbBaudRate_SelectedIndexChanged, which sets
        ' myBaud before any port is opened.
        cbBaudRate.SelectedIndex = 0

        Dim availablePorts As Dictionary(Of String, Integer)
        ' Maps each port name to a PortStatus value as an Integer.
        availablePorts = comPort.Scan

        'set wcuport to null, then if the scan delects it then set it to the proper com port.
        timerGUI.Start()
        ' "None" is always row 0; the other handlers select index 0 to mean "disconnect".
        cbComPorts.Items.Add("None")
        dgvLines.Font = New Font("Courier New", 10)
        ToolStripStatusLabel4.Text = My.Application.Info.Version.ToString

        ' Holds a port name, not an index; if several ports report WCPROTOCOL, the last one gets
        ' the label.
        Dim wcuIndex As String = "not found"

        For Each kvp As KeyValuePair(Of String, Integer) In availablePorts
            Select Case kvp.Value
                Case PortStatus.IN_USE
                    unavailablePorts.Add(kvp.Key)
                Case PortStatus.ACCESS_DENIED
                    unavailablePorts.Add(kvp.Key)
                Case PortStatus.WCPROTOCOL
                    wcuIndex = kvp.Key
                Case Else
            End Select
        Next

        ' The loop runs over the same dictionary again, so the combo rows after "None" follow the
        ' scan's order.
        For Each kvp As KeyValuePair(Of String, Integer) In availablePorts
            If (wcuIndex = kvp.Key) Then
                cbComPorts.Items.Add(kvp.Key & " (WC Unit Found)")
            Else
                cbComPorts.Items.Add(kvp.Key)
            End If
        Next

        ' Selecting "None" runs cbComPorts_SelectedIndexChanged, which closes any open port and
        ' clears connected.
        cbComPorts.SelectedIndex = 0
        'if a WC unit is listed, set that as the default com port.
        Dim i As Integer = 0
        Dim found As Boolean = False
        For Each status As Integer In availablePorts.Values
            If status = PortStatus.WCPROTOCOL Then
                Dim x As Integer = 0
                For Each port As String In availablePorts.Keys
                    If i = x Then
                        Dim y As Integer = 0
                        For Each cbPort As String In cbComPorts.Items
                            If cbPort.Replace(" (WC Unit Found)", "") = port Then
                                Exit For
                            Else
                                y += 1
                            End If
                        Next
                        ' This selection raises cbComPorts_SelectedIndexChanged, which opens the
                        ' port and requests the toggles.
                        cbComPorts.SelectedIndex = y
                        found = True
                        Exit For
                    Else
                        x += 1
                    End If
                Next
            End If
            If found Then
                Exit For
            Else
                i += 1
            End If
        Next
        Thread.Sleep(50)
    End Sub
    ''' <summary>
    ''' Appends one grid row per call-record line, using the groups of the pattern in
    ''' DataReceivedHandler. The columns do not follow the group numbers: groups 1 to 4 go to cells
    ''' 0 to 3, group 5 (G or B) becomes "Good" or "Bad" in cell 4, groups 6 and 7 are joined into
    ''' cell 5, and groups 8 to 11 fill cells 6 to 9.
    ''' </summary>
    Private Sub matchCallSub(ByVal matchCall As Match)
        ' DataReceived is raised off the UI thread. BeginInvoke runs this on the UI thread without
        ' blocking the reader, so closing the port on the UI thread never waits on a blocked reader.
        If InvokeRequired Then
            Dim x As New matchCallSubCallback(AddressOf matchCallSub)
            BeginInvoke(x, New Object() {matchCall})
        Else
            dgvLines.Rows.Add()
            With dgvLines.Rows(dgvLines.RowCount - 1)
                If matchCall.Groups(5).Value = "G" Then
                    .Cells(4).Value = "Good"
                Else
                    .Cells(4).Value = "Bad"
                End If
                ' I O S/E
                .Cells(0).Value = matchCall.Groups(1).Value
                .Cells(1).Value = matchCall.Groups(2).Value
                .Cells(2).Value = matchCall.Groups(3).Value
                .Cells(3).Value = matchCall.Groups(4).Value

                ' Dur Ring.cadence
                .Cells(5).Value = matchCall.Groups(6).Value & matchCall.Groups(7).Value

                ' Date Time Numder Name
                .Cells(6).Value = matchCall.Groups(8).Value
                .Cells(7).Value = matchCall.Groups(9).Value
                .Cells(8).Value = matchCall.Groups(10).Value
                .Cells(9).Value = matchCall.Groups(11).Value

            End With
        End If
    End Sub
    ''' <summary>
    ''' Applies one settings line. Groups 2 to 12 are the eleven toggle letters, in the fixed order
    ''' E C X U D A S O B K T, and each letter's case sets one button pair. Group 13 is the two
    ''' characters after "L=", and version is group 1. The version is parsed with the invariant
    ''' culture, so "9.6" reads as nine point six under any regional setting. An empty version,
    ''' which the pattern allows, makes Double.Parse throw on the UI thread.
    ''' </summary>
    Private Sub matchSettingsSub(ByVal matchSettings As Match, ByVal version As String)
        If InvokeRequired Then
            Dim x As New matchSettingsSubCallback(AddressOf matchSettingsSub)
            BeginInvoke(x, New Object() {matchSettings, version})
        Else
            For i = 2 To 12
                UpdateToggleButton(matchSettings.Groups(i).Value)
            Next

            tsDeluxeUnit.Text = "Deluxe Unit"
            tsDeluxeUnit.ForeColor = Color.Green
            SetDeluxeUnitToBasicToolStripMenuItem.Visible = True

            ' Passes the whole matched text on to LineCount only while that form is showing.
            If LineCount.Visible = True Then
                LineCount.comPort_DataReceived(matchSettings.Value)
            End If

            ' The first settings line opens a collection window: it resets units, records this
            ' unit and starts timerMultiUnit. Any further lines before the tick are appended. For
            ' example, if two units answer one "V", both lines land here before the tick, so
            ' units.Count is 2 when the tick runs.
            If Not possibleMultiUnit Then
                units.Clear()
                Dim newUnit As New unit
                newUnit.lineCount = Integer.Parse(matchSettings.Groups(13).Value)
                newUnit.version = Double.Parse(version, System.Globalization.CultureInfo.InvariantCulture)
                units.Add(newUnit)
                possibleMultiUnit = True
                timerMultiUnit.Start()
            Else
                Dim newUnit As New unit
                newUnit.lineCount = Integer.Parse(matchSettings.Groups(13).Value)
                newUnit.version = Double.Parse(version, System.Globalization.CultureInfo.InvariantCulture)
                units.Add(newUnit)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs on the SerialPort's worker thread. Each line is split on the LF set as NewLine, echoed
    ''' to the text box, and then tested against both patterns independently, so a line matching
    ''' both is handled twice. Every UI change goes through the BeginInvoke wrappers. A read that
    ''' times out after ReadTimeout (500 ms) gives an empty line, which is still echoed as a blank
    ''' line.
    ''' </summary>
    Public Sub DataReceivedHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Dim sp As SerialPort = CType(sender, SerialPort)
        Dim ln As String = ""
        ' One event can bring several lines, as when several units reply together, so each line
        ' waiting is read. A read that times out ends the loop.
        Do
            Try
                ln = sp.ReadLine
            Catch ex As Exception
                ln = ""
            End Try
            UpdateTextBox(ln & vbNewLine)
            'V9.6 E C X U D A S O B K T L=05 
            Dim matchSettings As Match = Regex.Match(ln, "V([0-9\.]*) ([Ee])([Cc])([Xx])([Uu])([Dd])([Aa])([Ss])([Oo])([Bb])([Kk])([Tt]) L=(..) ")
            Dim matchCall As Match = Regex.Match(ln, "(\d\d) ([IO]) ([ES]) (\d{4}) ([GB]) (.)(\d) (\d\d/\d\d) (\d\d:\d\d [AP]M) (.{14}) (.{15})")
            If matchCall.Success Then
                matchCallSub(matchCall)
            End If

            If matchSettings.Success Then
                matchSettingsSub(matchSettings, matchSettings.Groups(1).Value)
            End If
        Loop While ln <> "" AndAlso sp.IsOpen AndAlso sp.BytesToRead > 0
    End Sub

    ''' <summary>
    ''' Each letter the unit reports leaves exactly one button of its pair enabled: an uppercase
    ''' letter disables the first button and enables the second, and a lowercase letter does the
    ''' reverse. Any other string changes nothing.
    ''' </summary>
    Private Sub UpdateToggleButton(ByVal toggle As String)
        Select Case toggle
            Case "E"
                btnUE.Enabled = False
                btnLE.Enabled = True
            Case "C"
                btnUC.Enabled = False
                DollarLeadOnButton.Enabled = True
            Case "X"
                btnUX.Enabled = False
                LimitedFormatButton.Enabled = True
            Case "U"
                InternalBlockOffButton.Enabled = False
                InternalBlockOnButton.Enabled = True
            Case "D"
                btnUD.Enabled = False
                btnLD.Enabled = True
            Case "A"
                btnUA.Enabled = False
                btnLA.Enabled = True
            Case "S"
                btnUS.Enabled = False
                btnLS.Enabled = True
            Case "O"
                InboundOnlyButton.Enabled = False
                btnLO.Enabled = True
            Case "B"
                btnUB.Enabled = False
                FirstRingBlockOffButton.Enabled = True
            Case "K"
                btnUK.Enabled = False
                btnLK.Enabled = True
            Case "T"
                btnUT.Enabled = False
                btnLT.Enabled = True

            Case "e"
                btnUE.Enabled = True
                btnLE.Enabled = False
            Case "c"
                btnUC.Enabled = True
                DollarLeadOnButton.Enabled = False
            Case "x"
                btnUX.Enabled = True
                LimitedFormatButton.Enabled = False
            Case "u"
                InternalBlockOffButton.Enabled = True
                InternalBlockOnButton.Enabled = False
            Case "d"
                btnUD.Enabled = True
                btnLD.Enabled = False
            Case "a"
                btnUA.Enabled = True
                btnLA.Enabled = False
            Case "s"
                btnUS.Enabled = True
                btnLS.Enabled = False
            Case "o"
                InboundOnlyButton.Enabled = True
                btnLO.Enabled = False
            Case "b"
                btnUB.Enabled = True
                FirstRingBlockOffButton.Enabled = False
            Case "k"
                btnUK.Enabled = True
                btnLK.Enabled = False
            Case "t"
                btnUT.Enabled = True
                btnLT.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Sends "V"; the reply comes back through DataReceivedHandler and matchSettingsSub. If the
    ''' write fails, the port is closed and "None" is selected, and that re-runs the selection
    ''' handler, which sets connected to False.
    ''' </summary>
    Private Sub btnRetToggles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetToggles.Click
        If connected Then
            Try
                mySerialPort.Write("V") 'Alt get toggle setting
            Catch ex As Exception
                mySerialPort.Close()
                cbComPorts.SelectedIndex = 0 'No COM port selected
                MsgBox("COM port failed write test. Please try another COM port.", MsgBoxStyle.OkOnly, "Error")
            End Try
        End If
    End Sub

    Private Sub tbSerialIO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbSerialIO.KeyPress
    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Sends "R" only after the user confirms and only while connected.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        If MsgBox("Reset Unit to default settings?", MsgBoxStyle.OkCancel, "Reset Unit") = MsgBoxResult.Ok Then
            If connected Then
                mySerialPort.Write("R")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for every selection change, including the ones code makes. It resets the unit label,
    ''' strips the " (WC Unit Found)" suffix, refuses ports the scan marked unavailable, and reopens
    ''' mySerialPort with the current myBaud. The connected flag comes only from IsOpen at the end,
    ''' so a failed Open leaves the form disconnected.
    ''' </summary>
    Private Sub cbComPorts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbComPorts.SelectedIndexChanged
        tsDeluxeUnit.Text = "Basic Unit"
        tsDeluxeUnit.ForeColor = Color.Black
        Dim selectedPort As String = cbComPorts.SelectedItem.ToString.Replace(" (WC Unit Found)", "")
        If selectedPort <> "None" Then
            For Each badPort As String In unavailablePorts
                If selectedPort = badPort Then
                    MsgBox("Another software application is using " & selectedPort.Replace("COM", "COM ") & ".  Close any Caller ID programs or other applications that may be using " & selectedPort.Replace("COM", "COM ") & ".  Or, choose another COM port to connect to.", MsgBoxStyle.OkOnly, "Unable to connect to " & selectedPort.Replace("COM", "COM "))
                    ' Selecting row 0 re-enters this handler with "None" before Exit Sub returns.
                    cbComPorts.SelectedIndex = 0
                    Exit Sub
                End If
            Next

            ' The port is closed before PortName changes, because SerialPort refuses to change the
            ' name while open.
            If mySerialPort.IsOpen = True Then
                mySerialPort.Close()
            End If

            mySerialPort.PortName = selectedPort
            mySerialPort.BaudRate = myBaud
            mySerialPort.DiscardNull = True
            ' With these limits, a ReadLine or Write that stalls gives up after half a second
            ' instead of hanging.
            mySerialPort.ReadTimeout = 500
            mySerialPort.WriteTimeout = 500
            ' Replies end with LF; DataReceivedHandler reads up to it and adds its own newline for
            ' the text box.
            mySerialPort.NewLine = vbLf

            ' Removing before adding keeps exactly one subscription, however many times this
            ' handler runs.
            RemoveHandler mySerialPort.DataReceived, AddressOf DataReceivedHandler
            AddHandler mySerialPort.DataReceived, AddressOf DataReceivedHandler

            ' Open failures are ignored here on purpose and show up only through IsOpen below.
            Try
                mySerialPort.Open()
            Catch ex As Exception
            End Try
        Else
            If mySerialPort.IsOpen = True Then
                mySerialPort.Close()
            End If
        End If

        'Next 3 lines connects to the Serial Loop unit and grabs the state of the toggles.
        If mySerialPort.IsOpen = True Then
            ToolStripStatusCom.Text = selectedPort & " Connected OK"
            connected = True
            ' Calling the click handler directly sends "V", so the toggle buttons update right
            ' after connecting.
            btnRetToggles_Click(sender, e)
        Else
            ToolStripStatusCom.Text = selectedPort & " NOT Connected"
            connected = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every toggle button. It writes the button's Text, resolved late-bound
    ''' from sender, then waits 100 ms and sends "V" so the reply resets the button pairs.
    ''' Thread.Sleep blocks the UI thread for that time.
    ''' </summary>
    Private Sub btnUE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUE.Click, btnUC.Click, btnUD.Click, btnUA.Click, btnUB.Click, btnUK.Click, InboundOnlyButton.Click, btnUS.Click, btnUT.Click, btnUX.Click, InternalBlockOffButton.Click, btnLA.Click, FirstRingBlockOffButton.Click, DollarLeadOnButton.Click, btnLD.Click, btnLE.Click, btnLK.Click, btnLO.Click, btnLS.Click, btnLT.Click, InternalBlockOnButton.Click, LimitedFormatButton.Click
        If connected Then
            mySerialPort.Write(sender.Text) 'toggles setting
        End If
        Thread.Sleep(100)
        If connected Then
            mySerialPort.Write("V") 'Alt get toggle setting
        End If
    End Sub

    ''' <summary>
    ''' Reflects comPort's state only; it never changes connected or reports a disconnect.
    ''' </summary>
    Private Sub timerGUI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerGUI.Tick
        If comPort.IsConnected Then
            ToolStripStatusCom.Text = comPort.Name + " Connected OK"
        End If
    End Sub

    ''' <summary>
    ''' Lowercase "v", unlike the "V" sent by the other handlers.
    ''' </summary>
    Private Sub btnRetJumpers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetJumpers.Click
        If connected Then
            mySerialPort.Write("v") 'soft read version
        End If
    End Sub

    ''' <summary>
    ''' Only the first four characters of the item are compared, so an item starting with "38400"
    ''' matches "3840"; an item shorter than four characters makes Substring throw. The port is then
    ''' reopened at the new rate: "None" is selected to close it, waitFor lets events run for 500
    ''' ms, and the previous row is selected again. If "None" was already selected, nothing reopens.
    ''' </summary>
    Private Sub cbBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBaudRate.SelectedIndexChanged
        Select Case cbBaudRate.SelectedItem.ToString.Substring(0, 4)
            Case "9600"
                comPort.Speed = 9600
                myBaud = 9600
            Case "1200"
                comPort.Speed = 1200
                myBaud = 1200
            Case "3840"
                comPort.Speed = 38400
                myBaud = 38400
            Case Else
                comPort.Speed = 9600
                myBaud = 9600
        End Select
        Dim index = cbComPorts.SelectedIndex
        If cbComPorts.Items.Count > 0 Then
            cbComPorts.SelectedIndex = 0
        End If
        waitFor(500)
        cbComPorts.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' These delegates let the three UI updaters re-post themselves with BeginInvoke from the
    ''' serial thread.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)
    Delegate Sub matchCallSubCallback(ByVal matchCall As Match)
    Delegate Sub matchSettingsSubCallback(ByVal matchSettings As Match, ByVal version As String)
    ''' <summary>
    ''' Appends text and scrolls to the end. The whole Text is rebuilt on each call, and it keeps
    ''' growing until btnClearAll_Click empties it.
    ''' </summary>
    Private Sub UpdateTextBox(ByVal newText As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.tbSerialIO.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf UpdateTextBox)
            Me.BeginInvoke(d, New Object() {newText})
        Else
            tbSerialIO.Text &= newText
            tbSerialIO.SelectionStart = tbSerialIO.Text.Length
            tbSerialIO.SelectionLength = 1
            tbSerialIO.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' Sends "Z", then month, day, 24-hour hour and minute, each two digits, then CR; a time of
    ''' 9:05 gives "0905" as the last four digits. Characters go one at a time, 50 ms apart, using
    ''' waitFor so the UI keeps processing messages, and a "V" afterwards refreshes the toggles.
    ''' </summary>
    Private Sub ToolStripMenuItemSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSetTime.Click
        If Not connected Then Exit Sub
        Dim d As Date = Now
        Dim st As String
        st = d.Month.ToString.PadLeft(2, "0") & d.Day.ToString.PadLeft(2, "0") & d.Hour.ToString.PadLeft(2, "0") & d.Minute.ToString.PadLeft(2, "0")
        st = "Z" & st & vbCr

        For Each s In st
            mySerialPort.Write(s)
            waitFor(50)
        Next

        waitFor(100)
        UpdateTextBox(st & " - ")

        mySerialPort.Write("V") 'toggle update

    End Sub


    Private Sub LoopbackTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoopbackTestToolStripMenuItem.Click
        Loopback.Show()
        Loopback.Focus()
    End Sub

    Private Sub OpenDeviceManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDeviceManagerToolStripMenuItem.Click
        System.Diagnostics.Process.Start("devmgmt.msc")
    End Sub

    ''' <summary>
    ''' Goes through btnReset_Click, so the same confirmation box appears.
    ''' </summary>
    Private Sub ResetToDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetToDefaultsToolStripMenuItem.Click
        btnReset_Click(Me, New EventArgs())
    End Sub

    Private Sub UploadDataToFenmeMexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadDataToFenmeMexToolStripMenuItem.Click
        Upload_Debug_Data()
    End Sub

    ''' <summary>
    ''' Splits the box's text on CRLF, the line ending UpdateTextBox appends, and writes each piece
    ''' back as its own line.
    ''' </summary>
    Private Sub SaveDataLocallyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDataLocallyToolStripMenuItem.Click
        sfdSaveLocal.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If sfdSaveLocal.ShowDialog = DialogResult.OK Then
            Dim output = tbSerialIO.Text.Split({ControlChars.CrLf}, StringSplitOptions.None)
            Using outputStream As New System.IO.StreamWriter(sfdSaveLocal.FileName)
                For Each str As String In output
                    outputStream.WriteLine(str)
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Builds an XML report in memory: an ELConfig root holding the time, computer name, user, OS,
    ''' one COM_Ports element per scanned port with its status attribute, and the whole text box.
    ''' With save True, the report goes to a file the user picks; otherwise it is posted as form
    ''' data to a paste API and the response body is shown. The only caller in this form passes no
    ''' argument, so that path posts.
    ''' </summary>
    Private Sub Upload_Debug_Data(Optional ByVal save As Boolean = False)
        Dim requestBuffer As Byte() = Nothing
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(New Uri("http://pastebin.com/api/api_post.php")), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"

        Dim response As HttpWebResponse = Nothing
        Dim requestStream As Stream = Nothing
        Dim reader As StreamReader
        Dim mystringbuilder As StringBuilder
        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        settings.Indent = True
        settings.IndentChars = "  "
        settings.NewLineOnAttributes = True

        Dim ms As MemoryStream = New MemoryStream()

        ' Create the XmlWriter object and write some content.
        Dim writer As XmlWriter = XmlWriter.Create(ms, settings)
        writer.WriteStartDocument()
        writer.WriteStartElement("ELConfig")
        writer.WriteElementString("Time_Recorded", DateTime.Now.ToString("dddd, dd MMMM yyyy hh:mm tt"))
        writer.WriteElementString("PC_Name", My.Computer.Name)
        writer.WriteElementString("User", My.User.Name)
        writer.WriteElementString("Operating_System", My.Computer.Info.OSFullName)
        Dim availablePorts = comPort.Scan()
        For Each kvp As KeyValuePair(Of String, Integer) In availablePorts
            writer.WriteStartElement("COM_Ports")
            ' The Integer status is converted to its decimal text for the attribute.
            writer.WriteAttributeString("status", kvp.Value)
            writer.WriteString(kvp.Key)
            writer.WriteEndElement()
        Next
        writer.WriteElementString("Output", tbSerialIO.Text)
        writer.WriteEndElement()

        writer.WriteEndDocument()
        writer.Flush()
        writer.Close()
        reader = New StreamReader(ms)
        ' The stream must be rewound after writing, or ReadToEnd would return an empty string.
        ms.Position = 0
        Dim Str = reader.ReadToEnd
        If save Then
            Dim sfd = New SaveFileDialog()
            sfd.CreatePrompt = True
            sfd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            sfd.FileName = "SerialLoop_Debug"
            sfd.Filter = "XML (*.xml) | *.xml| (*.txt) |*.txt"
            If sfd.ShowDialog = DialogResult.OK Then
                Dim sw As StreamWriter = New StreamWriter(sfd.FileName)
                sw.Write(Str)
                sw.Flush()
                sw.Close()
            End If
        End If

        If Not save Then
            ' We need to be clear with Encoding, tell the server what you are sending
            ' In our case, we're just going to send form style data
            mystringbuilder = New StringBuilder()
            ' Each value is URL-encoded separately, so characters in the XML such as & and =
            ' cannot break the form fields.
            mystringbuilder.Append("api_option=" & HttpUtility.UrlEncode("paste"))
            mystringbuilder.Append("&api_dev_key=" & HttpUtility.UrlEncode("YOUR_PASTEBIN_DEV_KEY"))
            mystringbuilder.Append("&api_user_key=" & HttpUtility.UrlEncode("YOUR_PASTEBIN_USER_KEY"))
            mystringbuilder.Append("&api_paste_code=" & HttpUtility.UrlEncode(Str))
            mystringbuilder.Append("&api_paste_name=" & HttpUtility.UrlEncode("SL-" & My.Computer.Name))
            mystringbuilder.Append("&api_paste_expire_date=" & HttpUtility.UrlEncode("1H"))
            mystringbuilder.Append("&api_paste_private=" & HttpUtility.UrlEncode("1"))
            mystringbuilder.Append("&api_paste_format=" & HttpUtility.UrlEncode("xml"))
            ' ContentLength must equal the UTF-8 byte count actually written, not the string
            ' length.
            requestBuffer = System.Text.Encoding.UTF8.GetBytes(mystringbuilder.ToString())

            request.ContentLength = requestBuffer.Length

            ' Get the request stream
            Try
                requestStream = request.GetRequestStream()
                requestStream.Write(requestBuffer, 0, requestBuffer.Length)
            Finally
                If requestStream IsNot Nothing Then
                    requestStream.Close()
                End If
            End Try

            ' Get the response
            Try
                ' GetResponse throws WebException for failure status codes, so the message box
                ' appears only on success.
                response = DirectCast(request.GetResponse(), HttpWebResponse)
                reader = New StreamReader(response.GetResponseStream())

                MsgBox("Data has been sent to support.example via " & reader.ReadToEnd & " and will be avaliable for 1 hour." & vbCrLf & "Contact support.example Tech Support at 555-0100.", MsgBoxStyle.Information, "Uploaded")
            Finally
                If response IsNot Nothing Then
                    response.Close()
                End If
            End Try
        End If


    End Sub

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStripComboBox1_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Waits at least interval milliseconds while pumping messages. Timers, clicks and queued
    ''' BeginInvoke calls from the serial thread therefore run during the wait, and handlers can
    ''' re-enter. A zero or negative interval returns at once.
    ''' </summary>
    Public Sub waitFor(ByVal interval As Integer)
        Dim sw As New Stopwatch
        sw.Start()
        Do While sw.ElapsedMilliseconds < interval
            Application.DoEvents()
        Loop
        sw.Stop()
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        dgvLines.Rows.Clear()
        tbSerialIO.Text = ""
    End Sub

    ''' <summary>
    ''' While Loopback is showing, each row of its grid becomes "cell0|cell1" followed by CR, and
    ''' the block is sent as one ASCII datagram to myTech; an empty grid sends an empty datagram.
    ''' </summary>
    Private Sub timerRepeater_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerRepeater.Tick
        If Loopback.Visible Then
            Dim rpt As String = ""
            For i = 0 To Loopback.dgvComList.Rows.Count - 1
                Dim rptLine As String = Loopback.dgvComList.Rows(i).Cells(0).Value.ToString + "|" + Loopback.dgvComList.Rows(i).Cells(1).Value.ToString
                rpt = rpt + rptLine + vbCr

            Next
            myUdpRepeater.Send(Encoding.ASCII.GetBytes(rpt), rpt.Length, myTech)
        End If
    End Sub

    ''' <summary>
    ''' Only when abilities is "All". Values below 10 are sent as "N000000770" plus the digit, so 5
    ''' gives "N0000007705" and CR. For 17, 21, 25 and 33, the codes 11, 15, 19 and 21 follow
    ''' "N00000077"; any other value of 10 or more sends only that prefix and CR. Each character is
    ''' followed by a 5 ms Thread.Sleep, and Integer.Parse throws if the item is not numeric.
    ''' </summary>
    Private Sub ApplyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyToolStripMenuItem.Click
        If abilities = "All" Then
            ' Stops timerMultiUnit_Tick from opening LineCount after this change.
            bAllowLineCount = False
            Dim rn = tbSerialIO.Text
            If connected Then
                If (Integer.Parse(ToolStripComboBox1.SelectedItem.ToString) < 10) Then
                    Dim Str As String = "N000000770" & ToolStripComboBox1.SelectedItem.ToString & vbCr
                    For Each c In Str
                        mySerialPort.Write(c)
                        Thread.Sleep(5)
                    Next
                Else
                    Dim Str As String = "N00000077"
                    Dim strafter As String = ""
                    Select Case ToolStripComboBox1.SelectedItem.ToString
                        Case "17"
                            strafter = "11"
                        Case "21"
                            strafter = "15"
                        Case "25"
                            strafter = "19"
                        Case "33"
                            strafter = "21"
                    End Select
                    Str = Str & strafter & vbCr
                    For Each c In Str
                        mySerialPort.Write(c)
                        Thread.Sleep(5)
                    Next
                End If
            End If
            If connected Then
                btnRetToggles.PerformClick()
            End If
            If connected Then
                btnRetToggles.PerformClick()
            End If

            tbSerialIO.Text = rn

            If connected Then
                btnRetToggles.PerformClick()
            End If
            Me.Focus()
        Else
            MsgBox("The firmware version of this unit does not support setting line numbers with software.  You must use the 'Line Select' button on the back on the unit to change the starting line count. After closing this message, depress the button for 2 second to increment the line count by 4.")
        End If
    End Sub

    ''' <summary>
    ''' Closes the collection window and decides abilities from the versions collected. With several
    ''' units, it shows the line-number summary once and then marks basic false for any version
    ''' below 9.7 and deluxe true for any above 9.6. Versions 9.6 and 9.8 give "All", while 9.5 and
    ''' 9.6 give "Firmware Issue". With one unit, version 9.6 gives "Firmware Issue", and 6.5 or 9.7
    ''' gives "All".
    ''' </summary>
    Private Sub timerMultiUnit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMultiUnit.Tick
        possibleMultiUnit = False
        timerMultiUnit.Stop()

        If units.Count > 1 Then
            Dim lineCountOutput As String = vbNewLine & vbNewLine & _
                "Units Set to Line Numbers:" & vbNewLine & _
                "------------------------------" & vbNewLine
            Dim unitCount As Integer = 0
            For Each u In units
                Dim lc = u.lineCount.ToString
                If lc.Length = 1 Then
                    ' Pads single digits, so 5 is shown as 'L=05', matching the unit's
                    ' two-character field.
                    lc = "0" + lc
                End If
                lineCountOutput &= "Unit " & getAlpha(unitCount + 1) & " - Line Number: 'L=" & lc & "'" & vbNewLine
                unitCount += 1
            Next

            If firstToggleCommand Then
                MsgBox(units.Count.ToString & " units detected." & lineCountOutput, MsgBoxStyle.OkOnly)
                firstToggleCommand = False
            End If


            Dim basic As Boolean = True
            Dim deluxe As Boolean = False

            For Each u In units
                If u.version < 9.7 Then
                    basic = False
                ElseIf u.version > 9.6 Then
                    deluxe = True
                End If
            Next

            If basic And deluxe Then
                abilities = "All"
            ElseIf Not basic And deluxe Then
                abilities = "All"
            ElseIf Not basic And Not deluxe Then
                abilities = "Firmware Issue"
            End If
        Else
            ' units holds at least one entry here, because the timer starts only right after an
            ' entry is added.
            If Not lineCountOverride Then
                If units(0).lineCount > 1 Then
                    If Not LineCount.Visible Then
                        If bAllowLineCount Then
                            LineCount.Show()
                            LineCount.setLineCount(units(0).lineCount)
                        End If
                    End If
                End If
            End If

            If units(0).version < 6.9 Or units(0).version > 9.6 Then
                abilities = "All"
            Else
                abilities = "Firmware Issue"
            End If
        End If

        ' The line-number controls stay disabled until the first tick has decided abilities.
        ToolStripComboBox1.Enabled = True
        ApplyToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Maps 1 to 9 to "A" to "I"; every other number, including a tenth unit, gives "...".
    ''' </summary>
    Public Function getAlpha(ByVal number As Integer) As String
        Select Case number
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
            Case 5
                Return "E"
            Case 6
                Return "F"
            Case 7
                Return "G"
            Case 8
                Return "H"
            Case 9
                Return "I"
            Case Else
                Return "..."
        End Select
    End Function

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        abAbout.Show()
    End Sub

    Private Sub HelpManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpManualToolStripMenuItem.Click
        ' The help file is looked up under the Resources folder next to the executable.
        Dim helpFile = Application.StartupPath + "\Resources\serial_loop_help.chm"
        Help.ShowHelp(Me, helpFile)
    End Sub


    ''' <summary>
    ''' Writes a fixed set of eleven toggle letters, one every 100 ms with the UI thread blocked,
    ''' then reads the result back through btnRetToggles.
    ''' </summary>
    Private Sub SetDeluxeUnitToBasicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDeluxeUnitToBasicToolStripMenuItem.Click
        If Not connected Then Exit Sub

        mySerialPort.Write("E") 'echo off
        Thread.Sleep(100)
        mySerialPort.Write("C") '$ sign not sent as leading character in data stream & dashes inserted in phone number.
        Thread.Sleep(100)
        mySerialPort.Write("X") 'Comprehensive format with duration and checksum.
        Thread.Sleep(100)
        mySerialPort.Write("U") 'internal blocking/passing OFF
        Thread.Sleep(100)
        mySerialPort.Write("D") 'detail information for call not sent.
        Thread.Sleep(100)
        mySerialPort.Write("a") 'data sent as defined by 'S,s' toggle.
        Thread.Sleep(100)
        mySerialPort.Write("S") 'data sent at start of call (if 'a' set above)
        Thread.Sleep(100)
        mySerialPort.Write("O") 'inbound call info sent
        Thread.Sleep(100)
        mySerialPort.Write("b") 'block first ring set to off.
        Thread.Sleep(100)
        mySerialPort.Write("K") 'internal block/passing on determined by 'k' or '1' (m4x11 toggle)
        Thread.Sleep(100)
        mySerialPort.Write("T") 'do not catpure DTMF on inbound calls.
        Thread.Sleep(100)

        btnRetToggles.PerformClick()

    End Sub
End Class
