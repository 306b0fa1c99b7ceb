Public Class Loopback

    Private WithEvents comPort As clsSerialPort = frmSerialDiag.comPort

    Private Sub Loopback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Moves the form left by 163, about half the later widening, so it stays near center.
        Me.Location = New Point(Me.Location.X - 163, Me.Location.Y)

        If frmSerialDiag.cbComPorts.SelectedIndex <> 0 Then
            'This reset to 0 avoids possible "same as is checked" conflicts
            frmSerialDiag.cbComPorts.SelectedIndex = 0
        End If

        Scan_ports()
    End Sub

    Private Sub Scan_ports()
        dgvComList.Rows.Clear()
        dgvComList.Refresh()

        'Populate the Com port table
        Dim List_of_Ports As Dictionary(Of String, Integer) = comPort.Scan()
        ' Cleared before the loop so the list holds only ports found busy in this scan. Only IN_USE
        ' and ACCESS_DENIED are added.
        frmSerialDiag.unavailablePorts.Clear()

        For Each port As KeyValuePair(Of String, Integer) In List_of_Ports
            ' Any code outside PortStatus shows "Unknown Error" and is not marked unavailable.
            Select Case port.Value
                Case PortStatus.WCPROTOCOL
                    dgvComList.Rows.Add(port.Key, "CalleRio.com Unit Detected")
                Case PortStatus.IN_USE
                    dgvComList.Rows.Add(port.Key, "Another Program using Port")
                    frmSerialDiag.unavailablePorts.Add(port.Key)
                Case PortStatus.LOOPBACK
                    dgvComList.Rows.Add(port.Key, "Loopback Jumper Detected")
                Case PortStatus.ACCESS_DENIED
                    dgvComList.Rows.Add(port.Key, "Modem Detected")
                    frmSerialDiag.unavailablePorts.Add(port.Key)
                Case PortStatus.AVAILABLE
                    dgvComList.Rows.Add(port.Key, "Port Available")
                Case Else
                    dgvComList.Rows.Add(port.Key, "Unknown Error")
            End Select
        Next


    End Sub

    Private Sub btnScan_Click(sender As Object, e As EventArgs) Handles btnScan.Click
        frmSerialDiag.cbComPorts.SelectedIndex = 0
        Scan_ports()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLoopback_Click(sender As Object, e As EventArgs) Handles btnLoopback.Click
        btnScan.Location = New Point(506, 367)
        btnClose.Location = New Point(587, 367)
        ' GroupBox1 sits at x=366, beyond the 360-wide client area, so widening the form reveals
        ' the loopback instructions. The buttons above move under it.
        Me.Size = New Size(689, 433)
    End Sub
End Class
