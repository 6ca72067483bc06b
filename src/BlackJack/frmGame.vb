' Runs a simplified blackjack hand on one form. Each card is a random rank from 1 to 13, and that
' number is added to the total as it is, so an ace counts 1 and J, Q, K count 11, 12, 13. The
' Play, Hit, Stand and Restart handlers share the card fields and the two totals, and they read
' and update the bet and chip count. Play or Restart shows the betting dialog, deals two cards and
' calls SettleAt21OrOver; Hit adds up to three more cards; Stand draws the dealer's hand and
' compares the totals. Controls are shown and hidden by changing their stacking order, not their
' visibility.
Namespace BlackJack
Public Class frmGame
    ''' <summary>
    ''' The player's card ranks in deal order. A value of 0 marks a slot not yet dealt, and
    ''' btnHit_Click relies on this because a drawn rank is never 0.
    ''' </summary>
    Dim number1 As Integer
    Dim number2 As Integer
    Dim number3 As Integer
    Dim number4 As Integer
    Dim number5 As Integer

    ''' <summary>
    ''' The dealer's card ranks, set only in btnStand_Click; dealer3 is drawn only when the first
    ''' two cards sum to less than 16.
    ''' </summary>
    Dim dealer1 As Integer
    Dim dealer2 As Integer
    Dim dealer3 As Integer

    ''' <summary>
    ''' Running sums of the player's and the dealer's ranks, compared in btnStand_Click.
    ''' </summary>
    Dim total As Integer
    Dim dealerTotal As Integer

    ''' <summary>
    ''' Indexes 1 to 8 are used, one per card label: 1 to 5 for lblD1 to lblD5 and 6 to 8 for lblDe1
    ''' to lblDe3. Element 0 is never read. A value of 1 paints the label red and 2 paints it black.
    ''' </summary>
    Dim colour(8) As Integer

    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click
        ' Seeds Rnd from the system timer so each run deals different cards.
        Randomize()
        Me.Hide()
        ' ShowDialog blocks until the betting dialog closes, so the deal below starts only after
        ' it.
        Betting.ShowDialog()
        ' Under Mono a dialog ended by Hide leaves the other windows disabled.
        Me.Enabled = True
        number1 = 0
        number2 = 0
        number3 = 0
        number4 = 0
        number5 = 0
        total = 0
        dealerTotal = 0
        For a = 1 To 8
            ' Rnd is in [0,1), so Int(Rnd()*2)+1 is 1 or 2 with equal odds; for example, Rnd 0.7
            ' gives Int(1.4)+1 = 2, which is black.
            colour(a) = Int(Rnd() * 2) + 1
        Next

        If colour(1) = 1 Then
            lblD1.ForeColor = Color.Red
        Else
            lblD1.ForeColor = Color.Black
        End If

        If colour(2) = 1 Then
            lblD2.ForeColor = Color.Red
        Else
            lblD2.ForeColor = Color.Black
        End If

        If colour(3) = 1 Then
            lblD3.ForeColor = Color.Red
        Else
            lblD3.ForeColor = Color.Black
        End If

        If colour(4) = 1 Then
            lblD4.ForeColor = Color.Red
        Else
            lblD4.ForeColor = Color.Black
        End If

        If colour(5) = 1 Then
            lblD5.ForeColor = Color.Red
        Else
            lblD5.ForeColor = Color.Black
        End If

        If colour(6) = 1 Then
            lblDe1.ForeColor = Color.Red
        Else
            lblDe1.ForeColor = Color.Black
        End If

        If colour(7) = 1 Then
            lblDe2.ForeColor = Color.Red
        Else
            lblDe2.ForeColor = Color.Black
        End If

        If colour(8) = 1 Then
            lblDe3.ForeColor = Color.Red
        Else
            lblDe3.ForeColor = Color.Black
        End If

        ' Puts the start button behind and raises the player's labels and action buttons over it.
        ' The third to fifth cards and the dealer labels stay behind until they are dealt.
        btnPlay.SendToBack()

        lblUser.BringToFront()
        lblDealer.BringToFront()

        lblD1.BringToFront()
        lblD2.BringToFront()
        btnHit.BringToFront()
        btnStand.BringToFront()
        btnDouble.BringToFront()
        lblTotal.BringToFront()
        lblTxtTotal.BringToFront()

        ' Int(Rnd()*13)+1 yields a rank from 1 to 13; for example, Rnd 0.95 gives Int(12.35)+1 =
        ' 13, which is shown as K and adds 13 to the total.
        number1 = Int(Rnd() * 13) + 1
        number2 = Int(Rnd() * 13) + 1
        total = number1 + number2
        lblTotal.Text = total
        ' Ranks 11 to 13 and 1 are shown as J, Q, K and A, and other ranks show their number. The
        ' total always uses the raw rank.
        If number1 = 11 Then
            lblD1.Text = "J"
        ElseIf number1 = 12 Then
            lblD1.Text = "Q"
        ElseIf number1 = 13 Then
            lblD1.Text = "K"
        ElseIf number1 = 1 Then
            lblD1.Text = "A"
        Else
            lblD1.Text = number1
        End If

        If number2 = 11 Then
            lblD2.Text = "J"
        ElseIf number2 = 12 Then
            lblD2.Text = "Q"
        ElseIf number2 = 13 Then
            lblD2.Text = "K"
        ElseIf number2 = 1 Then
            lblD2.Text = "A"
        Else
            lblD2.Text = number2
        End If

        ' Two cards can already reach 21 or more: K (13) with 8 gives 21, a win, and K with Q
        ' gives 25, a bust.
        SettleAt21OrOver()
    End Sub

    ''' <summary>
    ''' Ends the hand when the player's total is 21 (a win) or over 21 (a loss).
    ''' </summary>
    Private Sub SettleAt21OrOver()
        ' Totals under 21 fall through with no effect, leaving the hand open for Hit or Stand.
        If total = 21 Then
            MessageBox.Show("Blackjack! You win! +" & bet)
            ' picHide3 is raised first and btnRestart after it, so the restart button sits on top
            ' of the cover.
            picHide3.BringToFront()
            btnRestart.BringToFront()
            chips = chips + bet
            lblChips.Text = "Chips: " & chips
        ElseIf total > 21 Then
            MessageBox.Show("Bust -" & bet)
            picHide3.BringToFront()
            btnRestart.BringToFront()
            chips = chips - bet
            lblChips.Text = "Chips: " & chips
        End If
    End Sub

    Private Sub btnHit_Click(sender As Object, e As EventArgs) Handles btnHit.Click
        ' Fills the first empty slot of number3, number4 and number5 in turn and raises the
        ' matching label. Once all three are set, a click deals nothing.
        If number3 = 0 Then
            number3 = Int(Rnd() * 13) + 1
            lblD3.BringToFront()
            total = total + number3
            lblTotal.Text = total
            If number3 = 11 Then
                lblD3.Text = "J"
            ElseIf number3 = 12 Then
                lblD3.Text = "Q"
            ElseIf number3 = 13 Then
                lblD3.Text = "K"
            ElseIf number3 = 1 Then
                lblD3.Text = "A"
            Else
                lblD3.Text = number3
            End If
        ElseIf number4 = 0 Then
            number4 = Int(Rnd() * 13) + 1
            lblD4.BringToFront()
            total = total + number4
            lblTotal.Text = total
            If number4 = 11 Then
                lblD4.Text = "J"
            ElseIf number4 = 12 Then
                lblD4.Text = "Q"
            ElseIf number4 = 13 Then
                lblD4.Text = "K"
            ElseIf number4 = 1 Then
                lblD4.Text = "A"
            Else
                lblD4.Text = number4
            End If
        ElseIf number5 = 0 Then
            number5 = Int(Rnd() * 13) + 1
            lblD5.BringToFront()
            total = total + number5
            lblTotal.Text = total
            ' Five cards still under 21 win at once, for example 2+3+4+5+6 = 20. Exactly 21 is
            ' left to SettleAt21OrOver, and over 21 becomes a bust there.
            If total < 21 Then
                MessageBox.Show("Rule of five! You win! +" & bet)
                picHide3.BringToFront()
                btnRestart.BringToFront()
                chips = chips + bet
                lblChips.Text = "Chips: " & chips
            End If
            If number5 = 11 Then
                lblD5.Text = "J"
            ElseIf number5 = 12 Then
                lblD5.Text = "Q"
            ElseIf number5 = 13 Then
                lblD5.Text = "K"
            ElseIf number5 = 1 Then
                lblD5.Text = "A"
            Else
                lblD5.Text = number5
            End If
        End If

        ' Runs after every hit so that a total of 21 or a bust is settled straight away.
        SettleAt21OrOver()
    End Sub

    Private Sub btnRestart_Click(sender As Object, e As EventArgs) Handles btnRestart.Click
        ' With chips left, the hand is redealt the same way as in btnPlay_Click after hiding cards
        ' 3 to 5, the dealer labels and the dealer total. Otherwise the three pictures cover the
        ' table and lblOut is shown.
        If chips > 0 Then
            Me.Hide()
            Betting.ShowDialog()
            Me.Enabled = True
            total = 0
            dealerTotal = 0
            picHide3.SendToBack()
            lblD3.SendToBack()
            lblD4.SendToBack()
            lblD5.SendToBack()
            lblDe1.SendToBack()
            lblDe2.SendToBack()
            lblDe3.SendToBack()
            lblDTotal.SendToBack()
            btnRestart.SendToBack()

            ' Redraws all eight label colours for the new hand, as in btnPlay_Click.
            For b = 1 To 8
                colour(b) = Int(Rnd() * 2) + 1
            Next

            If colour(1) = 1 Then
                lblD1.ForeColor = Color.Red
            Else
                lblD1.ForeColor = Color.Black
            End If

            If colour(2) = 1 Then
                lblD2.ForeColor = Color.Red
            Else
                lblD2.ForeColor = Color.Black
            End If

            If colour(3) = 1 Then
                lblD3.ForeColor = Color.Red
            Else
                lblD3.ForeColor = Color.Black
            End If

            If colour(4) = 1 Then
                lblD4.ForeColor = Color.Red
            Else
                lblD4.ForeColor = Color.Black
            End If

            If colour(5) = 1 Then
                lblD5.ForeColor = Color.Red
            Else
                lblD5.ForeColor = Color.Black
            End If

            If colour(6) = 1 Then
                lblDe1.ForeColor = Color.Red
            Else
                lblDe1.ForeColor = Color.Black
            End If

            If colour(7) = 1 Then
                lblDe2.ForeColor = Color.Red
            Else
                lblDe2.ForeColor = Color.Black
            End If

            If colour(8) = 1 Then
                lblDe3.ForeColor = Color.Red
            Else
                lblDe3.ForeColor = Color.Black
            End If

            ' Clearing number3 to number5 to 0 lets btnHit_Click deal from the third slot again.
            number1 = 0
            number2 = 0
            number3 = 0
            number4 = 0
            number5 = 0
            total = 0
            dealerTotal = 0

            number1 = Int(Rnd() * 13) + 1
            number2 = Int(Rnd() * 13) + 1
            total = number1 + number2
            lblTotal.Text = total
            If number1 = 11 Then
                lblD1.Text = "J"
            ElseIf number1 = 12 Then
                lblD1.Text = "Q"
            ElseIf number1 = 13 Then
                lblD1.Text = "K"
            ElseIf number1 = 1 Then
                lblD1.Text = "A"
            Else
                lblD1.Text = number1
            End If
            If number2 = 11 Then
                lblD2.Text = "J"
            ElseIf number2 = 12 Then
                lblD2.Text = "Q"
            ElseIf number2 = 13 Then
                lblD2.Text = "K"
            ElseIf number2 = 1 Then
                lblD2.Text = "A"
            Else
                lblD2.Text = number2
            End If

            SettleAt21OrOver()
        Else
            picHide1.BringToFront()
            picHide2.BringToFront()
            picHide3.BringToFront()
            lblOut.BringToFront()
        End If
    End Sub

    Private Sub btnStand_Click(sender As Object, e As EventArgs) Handles btnStand.Click
        ' The dealer's hand is drawn only when the player stands, and no further player input
        ' follows.
        dealer1 = Int(Rnd() * 13) + 1
        lblDe1.BringToFront()
        dealer2 = Int(Rnd() * 13) + 1
        lblDe2.BringToFront()

        dealerTotal = dealer1 + dealer2

        ' The dealer draws a third card only below 16: 7 and 8 make 15 and draw, while 8 and 8
        ' make 16 and stand.
        If dealerTotal < 16 Then
            dealer3 = Int(Rnd() * 13) + 1
            dealerTotal = dealerTotal + dealer3
            lblDe3.BringToFront()
        End If

        If dealer1 = 11 Then
            lblDe1.Text = "J"
        ElseIf dealer1 = 12 Then
            lblDe1.Text = "Q"
        ElseIf dealer1 = 13 Then
            lblDe1.Text = "K"
        ElseIf dealer1 = 1 Then
            lblDe1.Text = "A"
        Else
            lblDe1.Text = dealer1
        End If

        If dealer2 = 11 Then
            lblDe2.Text = "J"
        ElseIf dealer2 = 12 Then
            lblDe2.Text = "Q"
        ElseIf dealer2 = 13 Then
            lblDe2.Text = "K"
        ElseIf dealer2 = 1 Then
            lblDe2.Text = "A"
        Else
            lblDe2.Text = dealer2
        End If

        If dealer3 = 11 Then
            lblDe3.Text = "J"
        ElseIf dealer3 = 12 Then
            lblDe3.Text = "Q"
        ElseIf dealer3 = 13 Then
            lblDe3.Text = "K"
        ElseIf dealer3 = 1 Then
            lblDe3.Text = "A"
        Else
            lblDe3.Text = dealer3
        End If

        lblDTotal.Text = dealerTotal
        lblDTotal.BringToFront()

        ' A dealer total over 21 wins for the player whatever the player's total. Otherwise the
        ' higher total wins, so player 18 against dealer 17 wins, and equal totals push with chips
        ' unchanged.
        If dealerTotal > 21 Then
            MessageBox.Show("Dealer bust. You win! +" & bet)
            picHide3.BringToFront()
            btnRestart.BringToFront()
            chips = chips + bet
            lblChips.Text = "Chips: " & chips
        Else
            If dealerTotal < total Then
                MessageBox.Show("You win! +" & bet)
                picHide3.BringToFront()
                btnRestart.BringToFront()
                chips = chips + bet
                lblChips.Text = "Chips: " & chips
            ElseIf dealerTotal > total Then
                MessageBox.Show("You lose! -" & bet)
                picHide3.BringToFront()
                btnRestart.BringToFront()
                chips = chips - bet
                lblChips.Text = "Chips: " & chips
            Else
                MessageBox.Show("Push (tie)")
                picHide3.BringToFront()
                btnRestart.BringToFront()
            End If
        End If
    End Sub
End Class
End Namespace
