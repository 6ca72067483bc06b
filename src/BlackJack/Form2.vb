Namespace BlackJack
Public Class Form2

    ''' <summary>
    ''' Finish Game: shows the balance that the game ends with. Form1 turns its buttons off once
    ''' this window closes.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Game over. Your final total is " & Form1.totallbl.Text & "."
    End Sub
End Class
End Namespace
