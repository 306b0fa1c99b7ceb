<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LineCount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnIgnore = New System.Windows.Forms.Button()
        Me.tbLineCount = New System.Windows.Forms.TextBox()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.timerKill = New System.Windows.Forms.Timer(Me.components)
        Me.btnIgnoreAlways = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Line ="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(270, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Press 'Line Select' button on back of unit for 2 seconds." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To increment Line Number by" & _
    " 4."
        '
        'btnIgnore
        '
        Me.btnIgnore.Location = New System.Drawing.Point(218, 115)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Size = New System.Drawing.Size(75, 23)
        Me.btnIgnore.TabIndex = 2
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.UseVisualStyleBackColor = True
        '
        'tbLineCount
        '
        Me.tbLineCount.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.tbLineCount.Location = New System.Drawing.Point(54, 46)
        Me.tbLineCount.Name = "tbLineCount"
        Me.tbLineCount.ReadOnly = True
        Me.tbLineCount.Size = New System.Drawing.Size(64, 20)
        Me.tbLineCount.TabIndex = 3
        '
        'lblHint
        '
        Me.lblHint.AutoSize = True
        Me.lblHint.Location = New System.Drawing.Point(9, 76)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(0, 13)
        Me.lblHint.TabIndex = 4
        '
        'timerKill
        '
        '
        'btnIgnoreAlways
        '
        Me.btnIgnoreAlways.Location = New System.Drawing.Point(129, 115)
        Me.btnIgnoreAlways.Name = "btnIgnoreAlways"
        Me.btnIgnoreAlways.Size = New System.Drawing.Size(83, 23)
        Me.btnIgnoreAlways.TabIndex = 5
        Me.btnIgnoreAlways.Text = "Ignore Always"
        Me.btnIgnoreAlways.UseVisualStyleBackColor = True
        '
        'LineCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(305, 150)
        Me.Controls.Add(Me.btnIgnoreAlways)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.tbLineCount)
        Me.Controls.Add(Me.btnIgnore)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "LineCount"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LineCount"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnIgnore As System.Windows.Forms.Button
    Friend WithEvents tbLineCount As System.Windows.Forms.TextBox
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents timerKill As System.Windows.Forms.Timer
    Friend WithEvents btnIgnoreAlways As System.Windows.Forms.Button
End Class
