' Stand-in for the caller ID unit: one or more simulated units sharing one serial line. socat joins
' two pseudo-terminals; SerialDiag opens one as /dev/ttyUSBn, this program opens the other.
'   mono SerialUnit.exe <pseudo-terminal> [version:line ...]     (default one unit, 9.7:1)
' From the line: "V" makes every unit send its settings line, "v" its version, a toggle letter sets
' that toggle, "R" restores the default toggles, "N...CR" sets the line number (last two characters,
' hex) and "ZMMDDhhmmCR" sets the clock.
' From standard input: "call [number [name]]" reports a call of the first unit, "select" presses its
' Line Select button (line +4, after 49 back to 1, settings line sent).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading

Module SerialUnit
    Const DefaultToggles As String = "ECXUDASOBKT"

    Class Unit
        Public Version As String
        Public Line As Integer
    End Class

    Private units As New List(Of Unit)
    Private toggles As String = DefaultToggles
    Private clockOffset As TimeSpan = TimeSpan.Zero
    Private output As FileStream

    Sub Main(ByVal args As String())
        For Each spec In args.Skip(1)
            Dim parts = spec.Split(":"c)
            units.Add(New Unit With {.Version = parts(0), .Line = Integer.Parse(parts(1))})
        Next
        If units.Count = 0 Then units.Add(New Unit With {.Version = "9.7", .Line = 1})
        output = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim input As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim listener As New Thread(Sub() Listen(input))
        listener.Start()

        Dim command As String = Console.ReadLine()
        Do While command IsNot Nothing
            Dim words = command.Trim.Split({" "c}, 3, StringSplitOptions.RemoveEmptyEntries)
            If words.Length > 0 AndAlso words(0) = "call" Then
                Dim clock = DateTime.Now + clockOffset
                Send(String.Format(CultureInfo.InvariantCulture, "{0:00} I S 0000 G A1 {1:MM/dd hh:mm tt} {2} {3}",
                                   units(0).Line, clock, Field(words, 1, 14), Field(words, 2, 15)))
            ElseIf words.Length > 0 AndAlso words(0) = "select" Then
                units(0).Line = If(units(0).Line + 4 > 49, 1, units(0).Line + 4)
                Send(Settings(units(0)))
            End If
            command = Console.ReadLine()
        Loop
    End Sub

    Private Function Field(ByVal words As String(), ByVal index As Integer, ByVal width As Integer) As String
        Dim text = If(index < words.Length, words(index), "")
        Return text.PadRight(width).Substring(0, width)
    End Function

    Private Function Settings(ByVal u As Unit) As String
        Return "V" & u.Version & " " & toggles & " L=" & u.Line.ToString("00") & " "
    End Function

    Private Sub Send(ByVal text As String)
        Dim bytes = Encoding.ASCII.GetBytes(text & vbCrLf)
        SyncLock output
            output.Write(bytes, 0, bytes.Length)
            output.Flush()
        End SyncLock
    End Sub

    Private Sub Listen(ByVal input As FileStream)
        Dim pending As StringBuilder = Nothing
        Dim b As Integer = input.ReadByte()
        Do While b >= 0
            Dim c As Char = ChrW(b)
            If pending IsNot Nothing Then
                If c = vbCr Then
                    Apply(pending.ToString)
                    pending = Nothing
                Else
                    pending.Append(c)
                End If
            ElseIf c = "N"c Or c = "Z"c Then
                pending = New StringBuilder(c.ToString)
            ElseIf c = "V"c Then
                For Each u In units
                    Send(Settings(u))
                Next
            ElseIf c = "v"c Then
                For Each u In units
                    Send("V" & u.Version)
                Next
            ElseIf c = "R"c Then
                toggles = DefaultToggles
            ElseIf DefaultToggles.IndexOf(Char.ToUpper(c)) >= 0 Then
                toggles = toggles.Replace(Char.ToUpper(c), c).Replace(Char.ToLower(c), c)
            End If
            b = input.ReadByte()
        Loop
    End Sub

    Private Sub Apply(ByVal command As String)
        If command.StartsWith("N") AndAlso command.Length >= 3 Then
            Dim line = Convert.ToInt32(command.Substring(command.Length - 2), 16)
            For Each u In units
                u.Line = line
            Next
        ElseIf command.StartsWith("Z") AndAlso command.Length = 9 Then
            Dim clock = DateTime.ParseExact(command.Substring(1), "MMddHHmm", CultureInfo.InvariantCulture)
            clockOffset = clock - DateTime.Now
        End If
    End Sub
End Module
