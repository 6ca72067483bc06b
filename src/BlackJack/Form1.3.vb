' Runs a single-player blackjack game on a Windows form against an automated dealer, with a
' bankroll that carries across rounds. Load fills a 52-card table once. Each round then moves
' through a bet button, Dealbtn, Hit, Double or Stand, and NewRoundbtn, and each handler enables
' only the buttons that are valid for the next step. All handlers share the form's fields: the
' deck's dealt flags, two five-slot hands where 0 marks an empty slot, and the totals that
' calctotals recomputes after every draw. getcard picks a random undealt index and leaves marking
' it dealt to the caller, while wins and losses move the bet into or out of totalScore.
Namespace BlackJack
Public Class Form1

    ''' <summary>
    ''' Bounds are 0 to 53, but only indices 1 to 52 hold cards; slot 0 and slot 53 keep default
    ''' values.
    ''' </summary>
    Private cardDeck(53) As Cards
    ''' <summary>
    ''' Slots 1 to 5 hold card point values and 0 means the slot is empty; slot 0 is never used.
    ''' </summary>
    Private dealerHand(5) As Integer
    Private myHand(5) As Integer
    ''' <summary>
    ''' After Dealbtn_Click this holds the index of the dealer's hidden first card, which
    ''' StandBTN_Click needs to reveal it.
    ''' </summary>
    Private dealCardOne As Integer
    Private myTotal As Integer = 0
    ''' <summary>
    ''' The bankroll starts at 100 and is never reset between rounds.
    ''' </summary>
    Private totalScore As Integer = 100
    Private dealerHandTotal As Integer = 0
    Private betAmount As Integer = 0

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
       
        Load_Card_Deck()
        SubmitScore.Enabled = False
        Initialize_Game()
        ' Initialize_Game leaves SubmitScore enabled, so this disables it again for the first
        ' round only; rounds started by NewRoundbtn keep it enabled until a bet is chosen.
        SubmitScore.Enabled = False
    End Sub

    ''' <summary>
    ''' Among the game buttons, only the three bets and SubmitScore stay enabled. It zeroes both
    ''' hands, clears all ten pictures and resets the dealt flags, but leaves totalScore and Msglbl
    ''' as the last round set them.
    ''' </summary>
    Private Sub Initialize_Game()
        DoubleBTN.Enabled = False
        Hit.Enabled = False
        StandBTN.Enabled = False
        Dealbtn.Enabled = False
        NewRoundbtn.Enabled = False
        SubmitScore.Enabled = False
        Bet10BTN.Enabled = True
        Bet20BTN.Enabled = True
        Bet5BTN.Enabled = True
        SubmitScore.Enabled = True

        betAmount = 0
        myTotal = 0
        dealerHandTotal = 0
        dealCardOne = 0
        For Index = 1 To 5
            myHand(Index) = 0
            dealerHand(Index) = 0
        Next
        ' With every slot at zero, this sets both totals to 0 and shows 0 in Label6.
        calctotals()
        Dealer1.Image = Nothing
        Dealer2.Image = Nothing
        Dealer3.Image = Nothing
        Dealer4.Image = Nothing
        Dealer5.Image = Nothing
        You1.Image = Nothing
        You2.Image = Nothing
        You3.Image = Nothing
        You4.Image = Nothing
        You5.Image = Nothing
        ' Clearing the flags returns every card, so each round draws from a full deck.
        For Index = 1 To 53
            cardDeck(Index).dealt = False
        Next
    End Sub

    ''' <summary>
    ''' value is the blackjack point value, with aces stored as 11; dealt marks a card drawn in the
    ''' current round; pic is the face shown in the picture boxes.
    ''' </summary>
    Public Structure Cards
        Dim value As Integer
        Dim dealt As Boolean
        Dim pic As Image
    End Structure

    ''' <summary>
    ''' Assigns four cards to each point value, running down as the index rises: 1 to 4 are 11, 5 to
    ''' 20 are 10, 21 to 24 are 9, and so on until 49 to 52 are 2. Each picture comes from the
    ''' resource with the same number.
    ''' </summary>
    Private Sub Load_Card_Deck()
      
        cardDeck(52).value = 2
        cardDeck(52).pic = My.Resources._52
        cardDeck(51).value = 2
        cardDeck(51).pic = My.Resources._51
        cardDeck(50).value = 2
        cardDeck(50).pic = My.Resources._50
        cardDeck(49).value = 2
        cardDeck(49).pic = My.Resources._49
        cardDeck(48).value = 3
        cardDeck(48).pic = My.Resources._48
        cardDeck(47).value = 3
        cardDeck(47).pic = My.Resources._47
        cardDeck(46).value = 3
        cardDeck(46).pic = My.Resources._46
        cardDeck(45).value = 3
        cardDeck(45).pic = My.Resources._45
        cardDeck(44).value = 4
        cardDeck(44).pic = My.Resources._44
        cardDeck(43).value = 4
        cardDeck(43).pic = My.Resources._43
        cardDeck(42).value = 4
        cardDeck(42).pic = My.Resources._42
        cardDeck(41).value = 4
        cardDeck(41).pic = My.Resources._41
        cardDeck(40).value = 5
        cardDeck(40).pic = My.Resources._40
        cardDeck(39).value = 5
        cardDeck(39).pic = My.Resources._39
        cardDeck(38).value = 5
        cardDeck(38).pic = My.Resources._38
        cardDeck(37).value = 5
        cardDeck(37).pic = My.Resources._37
        cardDeck(36).value = 6
        cardDeck(36).pic = My.Resources._36
        cardDeck(35).value = 6
        cardDeck(35).pic = My.Resources._35
        cardDeck(34).value = 6
        cardDeck(34).pic = My.Resources._34
        cardDeck(33).value = 6
        cardDeck(33).pic = My.Resources._33
        cardDeck(32).value = 7
        cardDeck(32).pic = My.Resources._32
        cardDeck(31).value = 7
        cardDeck(31).pic = My.Resources._31
        cardDeck(30).value = 7
        cardDeck(30).pic = My.Resources._30
        cardDeck(29).value = 7
        cardDeck(29).pic = My.Resources._29
        cardDeck(28).value = 8
        cardDeck(28).pic = My.Resources._28
        cardDeck(27).value = 8
        cardDeck(27).pic = My.Resources._27
        cardDeck(26).value = 8
        cardDeck(26).pic = My.Resources._26
        cardDeck(25).value = 8
        cardDeck(25).pic = My.Resources._25
        cardDeck(24).value = 9
        cardDeck(24).pic = My.Resources._24
        cardDeck(23).value = 9
        cardDeck(23).pic = My.Resources._23
        cardDeck(22).value = 9
        cardDeck(22).pic = My.Resources._22
        cardDeck(21).value = 9
        cardDeck(21).pic = My.Resources._21
        cardDeck(20).value = 10
        cardDeck(20).pic = My.Resources._20
        cardDeck(19).value = 10
        cardDeck(19).pic = My.Resources._19
        cardDeck(18).value = 10
        cardDeck(18).pic = My.Resources._18
        cardDeck(17).value = 10
        cardDeck(17).pic = My.Resources._17
        cardDeck(16).value = 10
        cardDeck(16).pic = My.Resources._16
        cardDeck(15).value = 10
        cardDeck(15).pic = My.Resources._15
        cardDeck(14).value = 10
        cardDeck(14).pic = My.Resources._14
        cardDeck(13).value = 10
        cardDeck(13).pic = My.Resources._13
        cardDeck(12).value = 10
        cardDeck(12).pic = My.Resources._12
        cardDeck(11).value = 10
        cardDeck(11).pic = My.Resources._11
        cardDeck(10).value = 10
        cardDeck(10).pic = My.Resources._10
        cardDeck(9).value = 10
        cardDeck(9).pic = My.Resources._9
        cardDeck(8).value = 10
        cardDeck(8).pic = My.Resources._8
        cardDeck(7).value = 10
        cardDeck(7).pic = My.Resources._7
        cardDeck(6).value = 10
        cardDeck(6).pic = My.Resources._6
        cardDeck(5).value = 10
        cardDeck(5).pic = My.Resources._5
        cardDeck(4).value = 11
        cardDeck(4).pic = My.Resources._4
        cardDeck(3).value = 11
        cardDeck(3).pic = My.Resources._3
        cardDeck(2).value = 11
        cardDeck(2).pic = My.Resources._2
        cardDeck(1).value = 11
        cardDeck(1).pic = My.Resources._1
    End Sub

    ''' <summary>
    ''' Deals in this order: dealer slot 2, player slots 1 and 2, then dealer slot 1. Each card is
    ''' marked dealt before the next getcard call, so no card repeats in the round, and the last
    ''' index drawn stays in dealCardOne.
    ''' </summary>
    Private Sub Dealbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dealbtn.Click

        Bet5BTN.Enabled = False
        Bet10BTN.Enabled = False
        Bet20BTN.Enabled = False

        dealCardOne = getcard()
        Dealer2.Image = cardDeck(dealCardOne).pic
        dealerHand(2) = cardDeck(dealCardOne).value
        cardDeck(dealCardOne).dealt = True

        dealCardOne = getcard()
        You1.Image = cardDeck(dealCardOne).pic
        myHand(1) = cardDeck(dealCardOne).value
        cardDeck(dealCardOne).dealt = True

        dealCardOne = getcard()
        You2.Image = cardDeck(dealCardOne).pic
        myHand(2) = cardDeck(dealCardOne).value
        cardDeck(dealCardOne).dealt = True
       
        dealCardOne = getcard()
        ' The hidden card's value counts in the dealer total now, but its face is replaced by the
        ' b2fv image until the player stands.
        Dealer1.Image = My.Resources.b2fv
        dealerHand(1) = cardDeck(dealCardOne).value
        cardDeck(dealCardOne).dealt = True

        Dealbtn.Enabled = False
        Hit.Enabled = True
        StandBTN.Enabled = True
        DoubleBTN.Enabled = True
        calctotals()
        
    End Sub

    ''' <summary>
    ''' Sums slots 1 to 5 for both hands. A hand over 21 counts its 11s as 1, one at a time, until
    ''' it is 21 or less. For example, 11 + 10 + 5 = 26 becomes 16, and 11 + 11 = 22 becomes 12.
    ''' </summary>
    Public Sub calctotals()
        dealerHandTotal = 0
        myTotal = 0
        For Index = 1 To 5
            dealerHandTotal += dealerHand(Index)
            myTotal += myHand(Index)
        Next
        ' The outer test only skips the loop when neither hand is over 21; each inner test checks
        ' its own hand, so a hand at 21 or less keeps its 11s.
        If dealerHandTotal > 21 Or myTotal > 21 Then
            For Index = 1 To 5
                If dealerHand(Index) = 11 And dealerHandTotal > 21 Then
                    dealerHandTotal -= 10
                End If
                If myHand(Index) = 11 And myTotal > 21 Then
                    myTotal -= 10
                End If
            Next
        End If

        ' Only the player's total is shown; the dealer total, which includes the hidden card,
        ' stays off screen.
        Label6.Text = myTotal
    End Sub

    ''' <summary>
    ''' Picks an index from 1 to 52, since Random.Next excludes its upper bound of 53, and retries
    ''' until that card's dealt flag is False. The loop ends only if some card is undealt, and a
    ''' round uses at most ten. The flag is not set here; callers mark the card themselves.
    ''' </summary>
    Public Function getcard() As Integer
        Dim found As Boolean = False
        Dim index As Integer
        Dim x As New Random
        index = x.Next(1, 53)
        While found = False
            If cardDeck(index).dealt = False Then
                found = True
            Else
                x = New Random
                index = x.Next(1, 53)
            End If
        End While
        Return index
    End Function

    ''' <summary>
    ''' Puts one card into the first empty player slot from 3 to 5, and filling slot 5 disables Hit,
    ''' so a free slot exists whenever Hit is enabled. Going over 21 ends the round at once: the bet
    ''' is lost and the dealer does not play.
    ''' </summary>
    Private Sub Hit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hit.Click
        Dim hitindex As Integer
        hitindex = getcard()
        ' Doubling is only offered on the first two cards, so any hit turns it off.
        DoubleBTN.Enabled = False
        If myHand(3) = 0 Then
            hitindex = getcard()
            You3.Image = cardDeck(hitindex).pic
            myHand(3) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf myHand(4) = 0 Then
            hitindex = getcard()
            You4.Image = cardDeck(hitindex).pic
            myHand(4) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf myHand(5) = 0 Then
            hitindex = getcard()
            You5.Image = cardDeck(hitindex).pic
            myHand(5) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
            Hit.Enabled = False
        End If
        calctotals()
        If myTotal > 21 Then
            youLost()
            NewRoundbtn.Enabled = True
            SubmitScore.Enabled = True
            StandBTN.Enabled = False
            Hit.Enabled = False
            SubmitScore.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same slot filling as Hit_Click for dealer slots 3 to 5. It is only called from the
    ''' loop in StandBTN_Click, which stops once slot 5 is filled, so a free slot exists on every
    ''' call.
    ''' </summary>
    Private Sub DealerHit()
        Dim hitindex As Integer
        hitindex = getcard()
        DoubleBTN.Enabled = False
        If dealerHand(3) = 0 Then
            hitindex = getcard()
            Dealer3.Image = cardDeck(hitindex).pic
            dealerHand(3) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf dealerHand(4) = 0 Then
            hitindex = getcard()
            Dealer4.Image = cardDeck(hitindex).pic
            dealerHand(4) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf dealerHand(5) = 0 Then
            hitindex = getcard()
            Dealer5.Image = cardDeck(hitindex).pic
            dealerHand(5) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
            Hit.Enabled = False
        End If
        ' The loop in StandBTN_Click reads dealerHandTotal, so the total is recomputed after each
        ' card.
        calctotals()

    End Sub

    Private Sub StandBTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandBTN.Click
        Hit.Enabled = False
        DoubleBTN.Enabled = False
        StandBTN.Enabled = False
        ' dealCardOne still holds the hidden card because Hit, Double and the dealer draws use
        ' their own local index.
        Dealer1.Image = cardDeck(dealCardOne).pic
        calctotals()
        'dealer's turn
        ' The dealer draws while the total is below 17 and a slot from 3 to 5 is free.
        While dealerHandTotal < 17 And dealerHand(5) = 0
            DealerHit()
        End While
        ' Checks run in this order: a player bust loses, a dealer bust wins, a dealer 21 loses,
        ' and otherwise only a strictly higher player total wins. A tie at 20 against 20 is a
        ' loss, and so is player 21 against dealer 21.
        If myTotal > 21 Then
            youLost()
        ElseIf dealerHandTotal > 21 Then
            youWon()
        ElseIf dealerHandTotal = 21 Then
            youLost()
        ElseIf myTotal > dealerHandTotal Then
            youWon()
        Else
            youLost()
        End If
       
        NewRoundbtn.Enabled = True
        SubmitScore.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds the current bet, already doubled if DoubleBTN was used; for example, 100 with a bet of
    ''' 20 becomes 120.
    ''' </summary>
    Private Sub youWon()
        Msglbl.Text = "You won the round!"
        totalScore += betAmount
        totallbl.Text = totalScore
    End Sub
    ''' <summary>
    ''' Subtracts the bet. At zero or below, it shows the message and End stops the whole program;
    ''' for example, losing five bets of 20 from 100 reaches 0.
    ''' </summary>
    Private Sub youLost()
        Msglbl.Text = "You lost the round!"
        totalScore -= betAmount
        totallbl.Text = totalScore
        If totalScore <= 0 Then
            MsgBox("You have no money left. Game Over")
            End
        End If
    End Sub

    ''' <summary>
    ''' Stores the amount and opens the deal step. All three bets are disabled so the stake cannot
    ''' change mid-round, and SubmitScore stays off until the round ends.
    ''' </summary>
    Private Sub Bet5BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bet5BTN.Click
        Msglbl.Text = "You are betting 5"
        betAmount = 5
        Dealbtn.Enabled = True
        Bet10BTN.Enabled = False
        Bet20BTN.Enabled = False
        Bet5BTN.Enabled = False
        SubmitScore.Enabled = False
    End Sub

    ''' <summary>
    ''' totalScore carries into the new round because Initialize_Game does not touch it.
    ''' </summary>
    Private Sub NewRoundbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewRoundbtn.Click
        Initialize_Game()
    End Sub

    ''' <summary>
    ''' Same steps as Bet5BTN_Click with a bet of 10.
    ''' </summary>
    Private Sub Bet10BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bet10BTN.Click
        Msglbl.Text = "You are betting 10"
        betAmount = 10
        Dealbtn.Enabled = True
        Bet10BTN.Enabled = False
        Bet20BTN.Enabled = False
        Bet5BTN.Enabled = False
        SubmitScore.Enabled = False
    End Sub
    ''' <summary>
    ''' Same steps as Bet5BTN_Click with a bet of 20.
    ''' </summary>
    Private Sub Bet20BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bet20BTN.Click
        Msglbl.Text = "You are betting 20"
        betAmount = 20
        Dealbtn.Enabled = True
        Bet10BTN.Enabled = False
        Bet20BTN.Enabled = False
        Bet5BTN.Enabled = False
        SubmitScore.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows Form2 modally, then disables every game button, NewRoundbtn included; no handler in
    ''' this form enables them again, so play stops here.
    ''' </summary>
    Private Sub SubmitScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitScore.Click
        Form2.ShowDialog()
        Dealbtn.Enabled = False
        Bet10BTN.Enabled = False
        Bet20BTN.Enabled = False
        Bet5BTN.Enabled = False
        StandBTN.Enabled = False
        Hit.Enabled = False
        DoubleBTN.Enabled = False
        NewRoundbtn.Enabled = False
    End Sub


    Private Sub helpBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles helpBtn.Click
        Form3.ShowDialog()
    End Sub

    ''' <summary>
    ''' Doubles the bet and deals exactly one more card. Hit and Double are disabled, so Stand is
    ''' the only move left unless the card busts. For example, a bet of 10 becomes 20, and the
    ''' result moves 20 into or out of totalScore.
    ''' </summary>
    Private Sub DoubleBTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoubleBTN.Click
        Dim hitindex As Integer
        hitindex = getcard()
        DoubleBTN.Enabled = False
        Hit.Enabled = False
        betAmount = betAmount * 2
        Msglbl.Text = "You are now betting " & betAmount & ""
        If myHand(3) = 0 Then
            hitindex = getcard()
            You3.Image = cardDeck(hitindex).pic
            myHand(3) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf myHand(4) = 0 Then
            hitindex = getcard()
            You4.Image = cardDeck(hitindex).pic
            myHand(4) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
        ElseIf myHand(5) = 0 Then
            hitindex = getcard()
            You5.Image = cardDeck(hitindex).pic
            myHand(5) = cardDeck(hitindex).value
            cardDeck(hitindex).dealt = True
            Hit.Enabled = False
        End If
        calctotals()
        If myTotal > 21 Then
            youLost()
            NewRoundbtn.Enabled = True
            SubmitScore.Enabled = True
            StandBTN.Enabled = False
            Hit.Enabled = False
            SubmitScore.Enabled = True
        End If
    End Sub
End Class
End Namespace
