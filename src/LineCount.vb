' Displays the line count a device reports over serial and guides the user through holding its
' button. Serial text enters comPort_DataReceived, and the two characters after "L=" go to
' UpdateTextBox, which stores them in nLine and sets the hint. A count of 1 starts timerKill.
Imports System.Text.RegularExpressions

Public Class LineCount
    Dim strLastLine As String = ""
    Dim nLine As Integer = 0
    Dim nTick As Integer = 0
    Delegate Sub UpdateTextBoxCallback(ByVal text As String)

    Sub comPort_DataReceived(ByVal data As String)
        ' look for verison line with last valid line at time of reset
        Dim match As Match = Regex.Match(data, "V([0-9\.]*) ([Ee])([Cc])([Xx])([Uu])([Dd])([Aa])([Ss])([Oo])([Bb])([Kk])([Tt]) L=(..) ")
        If match.Success Then
            UpdateTextBox(match.Groups(13).Value)
        End If
    End Sub

    Private Sub UpdateTextBox(ByVal text As String)
        ' Controls are touched only on the form's thread, so calls from elsewhere are re-run
        ' through Invoke.
        If Me.InvokeRequired Then
            Dim d As UpdateTextBoxCallback = New UpdateTextBoxCallback(AddressOf UpdateTextBox)
            Me.Invoke(d, New Object() {text})
        Else
            tbLineCount.Text = text
            nLine = text
            ' text is compared as a number, so "07" counts as 7 and takes this branch.
            If text > 1 And text < 40 Then
                lblHint.Text = "Hold the button until it cycles back to 1."
                lblHint.ForeColor = Color.Black
            ElseIf text >= 40 And text < 49 Then
                lblHint.Text = "Get ready to let go of the button."
                lblHint.ForeColor = Color.Black
            ElseIf text = 49 Then
                lblHint.Text = "One more time."
                lblHint.ForeColor = Color.Red
            ElseIf text = 1 Then
                lblHint.Text = "Release the button."
                lblHint.ForeColor = Color.Green
                timerKill.Start()
            End If
        End If
    End Sub

    Private Sub LineCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
        Me.Close()
    End Sub

    Private Sub timerKill_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerKill.Tick
        nTick  = nTick + 1
        ' After 21 ticks the form closes only if the count is still 1. Otherwise the counter
        ' resets and the timer stops.
        If nTick > 20 And nLine = 1 Then
            Me.Close()
        ElseIf nTick > 20 And nLine <> 1 Then
            nTick = 0
            timerKill.Stop()
        End If
    End Sub

    Public Sub setLineCount(ByVal count As Integer)
        Dim sNum As String = count.ToString
        ' Pads to two digits, so 5 shows as "05".
        If sNum.Length = 1 Then sNum = "0" & sNum
        tbLineCount.Text = sNum
    End Sub

    Private Sub btnIgnoreAlways_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnoreAlways.Click
        frmSerialDiag.bAllowLineCount = False
        Me.Close()
    End Sub
End Class
