' Shows the main game form's statistics while that form is hidden and disabled, then keeps the
' play-time field current on a timer until Back re-enables and shows the game form.
Namespace BlackJack
Public Class frmStats

    Sub frmStats_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disabling and hiding form1 keeps the player from acting in the game while stats are
        ' open.
        form1.Enabled = False
        form1.Hide()
        txtWins.Text = CStr(form1.WinCount)
        txtLoss.Text = CStr(form1.LoseCount)
        txtGames.Text = CStr(form1.PubGames)
        txtTie.Text = CStr(form1.PubDraw)
        txtRatio.Text = CStr(form1.PubRatio)
        txtMaxCash.Text = "$ " & CStr(form1.PubMaxCash)
        txtBlackJacks.Text = CStr(form1.PubBlackJacks)
        txtPlayed.Text = form1.PubHourTimer & " : " & form1.PubMinTimer & " : " & form1.PubSecTimer
        Me.Focus()
        tmrUpdate.Start()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        form1.Enabled = True
        form1.Show()
        Me.Hide()

    End Sub
    
    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        ' Repeats the load-time hours : minutes : seconds formatting so the shown play time
        ' follows form1's running counters.
        txtPlayed.Text = form1.PubHourTimer & " : " & form1.PubMinTimer & " : " & form1.PubSecTimer
    End Sub

  
End Class
End Namespace
