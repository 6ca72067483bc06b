' Sets bet from whichever amount option is checked, then hides this form and shows the game form;
' with no option checked it only shows a prompt.
Namespace BlackJack
Public Class Betting

    Private Sub btnBet_Click(sender As Object, e As EventArgs) Handles btnBet.Click

        If rbtn50.Checked = True Then
            bet = 50
            Me.Hide()
            frmGame.Show()
        ElseIf rbtn100.Checked = True Then
            bet = 100
            Me.Hide()
            frmGame.Show()
        ElseIf rbtn200.Checked = True Then
            bet = 200
            Me.Hide()
            frmGame.Show()
        ElseIf rbtn500.Checked = True Then
            bet = 500
            Me.Hide()
            frmGame.Show()
        Else
            ' This form stays open, so the player can choose an amount and click again.
            MessageBox.Show("Please choose an amount to bet")
        End If

    End Sub
End Class
End Namespace
