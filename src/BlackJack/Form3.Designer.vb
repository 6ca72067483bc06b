Namespace BlackJack
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKbtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 190)
        Me.Label1.Text = "You start with 100." & vbCrLf & vbCrLf & _
            "Choose a bet of 5, 10 or 20, then press Deal: you get two cards face up, the dealer one face up and one face down." & vbCrLf & _
            "Hit: take another card (five at most). Over 21 loses the round." & vbCrLf & _
            "Stand: the dealer shows the hidden card and draws until 17 or more (five cards at most). You win if the dealer goes over 21 or your total is higher; ties and a dealer 21 lose." & vbCrLf & _
            "Double: double the bet and take exactly one more card." & vbCrLf & _
            "An ace counts 11, or 1 when a hand would go over 21." & vbCrLf & _
            "New Round: play again with your total. Finish Game: end the game and see your final total." & vbCrLf & _
            "The game is over when your money runs out."
        '
        'OKbtn
        '
        Me.OKbtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKbtn.Location = New System.Drawing.Point(175, 210)
        Me.OKbtn.Name = "OKbtn"
        Me.OKbtn.Size = New System.Drawing.Size(75, 23)
        Me.OKbtn.Text = "OK"
        '
        'Form3
        '
        Me.AcceptButton = Me.OKbtn
        Me.ClientSize = New System.Drawing.Size(424, 245)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKbtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "How to play"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKbtn As System.Windows.Forms.Button

End Class
End Namespace
