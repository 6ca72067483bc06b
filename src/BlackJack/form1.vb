' Plays single-player blackjack against a dealer on one Windows form. Hit builds the player's hand
' card by card, Stand settles it against the dealer, and Again (btnClear) clears the table for the
' next hand. Menu handlers choose free play, a first-to-5 or first-to-10 match, or a points mode
' with a bankroll. Every handler shares the form-level totals, ace flags, mode flags and counters,
' so they only stay consistent when hands run in the order Hit, then Stand or a bust, then Again,
' or New once a match or bankroll has ended. Each card is a fresh random number from 1 to 13, not
' a draw from a deck. Award menu items unlock from the counters after each hand, and a one-second
' timer keeps elapsed play time in public fields.
Option Explicit
Imports System.Drawing.Graphics
Imports System.Drawing.Text


Namespace BlackJack
Public Class form1

    ''' <summary>
    ''' Set to 1 while the player's hand holds an ace counted as 11, so the bust check can take 10
    ''' back once. Again and New reset it to 0.
    ''' </summary>
    Dim intace As Integer
    ''' <summary>
    ''' Wins and losses in the current match. They are compared for equality against intMatchOption,
    ''' so the match menus and New reset them to 0.
    ''' </summary>
    Public WinCount As Integer
    Public LoseCount As Integer
    ''' <summary>
    ''' 1 in points mode, where each result moves txtDollars by 50 and a bankroll below 1 ends play;
    ''' 0 in the other modes.
    ''' </summary>
    Dim intPoints As Integer
    ''' <summary>
    ''' 0 means match play, which ends when WinCount or LoseCount reaches intMatchOption. Free play
    ''' and points mode both set it to 1, so no match limit applies.
    ''' </summary>
    Dim intinfinite As Integer
    Dim intMatchOption As Integer
    Dim intSum As Integer
    Dim intDealerDraw As Integer
    ''' <summary>
    ''' Player's card for the current hit, 1 to 13, where 1 is the ace and 11 to 13 are face cards.
    ''' </summary>
    Dim intdraw As Integer
    ''' <summary>
    ''' Dealer's running total. It is reset to 0 between hands, so each Stand starts the dealer from
    ''' nothing.
    ''' </summary>
    Dim intDealerSum As Integer
    ''' <summary>
    ''' Bankroll that points mode starts from and that New restores. Load sets it to 1000, and the
    ''' starting-amount menus replace it.
    ''' </summary>
    Dim decStarting As Decimal
    ''' <summary>
    ''' Running statistics kept as Public fields, updated by this form's handlers and the timer.
    ''' </summary>
    Public PubGames As Integer
    Public PubDraw As Integer
    Public PubMaxCash As Integer
    Public PubBlackJacks As Integer
    Public PubMinTimer As Integer
    Public PubSecTimer As Integer
    Public PubHourTimer As Integer
    Public PubRatio As Decimal

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(form1)
    End Sub

    ''' <summary>
    ''' Deals one card to the player, scores it, and ends the hand as a loss if the total passes 21
    ''' after any ace downgrade.
    ''' </summary>
    Sub btnHit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHit.Click
        '--------Sets All Cards To Invisible


        picAce.Hide()
        Pic2.Hide()
        pic3.Hide()
        pic4.Hide()
        pic5.Hide()
        pic6.Hide()
        pic7.Hide()
        pic8.Hide()
        pic9.Hide()
        pic10.Hide()
        picJack.Hide()
        PicQueen.Hide()
        PicKing.Hide()
        btnStand.Enabled = True
        btnClear.Enabled = False
        ' Reseeds Rnd from the system timer on every hit, before the draw below.
        Randomize()


        ' Shows the total before this card is added; it is updated again after the Select.
        txtHand.Text = intSum

        ' A card from 1 (ace) to 13 (king).
        intdraw = Int(13 * Rnd() + 1)
        ' Cases 11 to 13 are face cards worth 10.
        Select Case intdraw
            Case "1"

                ' The ace counts 11 only when the total stays at 21 or less.
                If intSum < 11 Then
                    intSum = intSum + 11
                    intace = 1
                Else
                    intSum = intSum + 1
                End If
                lstDraw.Items.Add("You Draw An Ace")
                picAce.Show()
            Case "2"
                intSum = intSum + 2
                lstDraw.Items.Add("You Draw A Two")
                Pic2.Show()
            Case "3"
                intSum = intSum + 3
                lstDraw.Items.Add("You Draw A Three")
                pic3.Show()
            Case "4"
                intSum = intSum + 4
                lstDraw.Items.Add("You Draw A Four")
                pic4.Show()
            Case "5"
                intSum = intSum + 5
                lstDraw.Items.Add("You Draw A Five")
                pic5.Show()
            Case "6"
                intSum = intSum + 6
                lstDraw.Items.Add("You Draw A Six")
                pic6.Show()
            Case "7"
                intSum = intSum + 7
                lstDraw.Items.Add("You Draw A Seven")
                pic7.Show()
            Case "8"
                intSum = intSum + 8
                lstDraw.Items.Add("You Draw An Eight")
                pic8.Show()
            Case "9"
                intSum = intSum + 9
                lstDraw.Items.Add("You Draw A Nine")
                pic9.Show()
            Case "10"
                intSum = intSum + 10
                lstDraw.Items.Add("You Draw A Ten")
                pic10.Show()
            Case "11"
                intSum = intSum + 10
                lstDraw.Items.Add("You Draw A Jack")
                picJack.Show()
            Case "12"
                intSum = intSum + 10
                lstDraw.Items.Add("You Draw A Queen")
                PicQueen.Show()
            Case "13"
                intSum = intSum + 10
                lstDraw.Items.Add("You Draw A King")
                PicKing.Show()
        End Select
        txtHand.Text = intSum
        ' The soft ace is downgraded before the bust test.
        If intSum > 21 Then
            ' Example: an ace counted as 11 plus a 5 gives 16. Drawing a 9 makes 25, which drops
            ' to 15, and clearing the flag stops a second downgrade of the same ace.
            If intace = 1 Then
                intSum = intSum - 10
                txtHand.Text = intSum
                lstDraw.Items.Add("Your Ace now has the value of 1")
                intace = 0
            End If
        End If
        ' A bust is settled here without the dealer playing. Hit and Stand are disabled, so Again
        ' (or New) is the only way on.
        If intSum > 21 Then


            MsgBox("You Bust, Please Try Again")
            btnHit.Enabled = False
            btnStand.Enabled = False
            'number of losses is increased by 1
            LoseCount = LoseCount + 1
            lstDraw.Items.Add("")
            lstDraw.Items.Add("You Bust")
            txtLoseCount.Text = LoseCount
            btnClear.Enabled = True
            btnClear.Focus()
            If intPoints = 1 Then
                ' The text is converted to a number for the subtraction and written back as text.
                txtDollars.Text = txtDollars.Text - 50
                ' Below 1 means a balance of exactly 0 also counts as bankrupt. Again is disabled,
                ' so only New continues.
                If txtDollars.Text < 1 Then
                    lblBankrupt.Show()
                    btnNew.Show()
                    btnHit.Enabled = False
                    btnClear.Enabled = False
                End If
            End If
        End If
        ' Runs on every hit, but LoseCount only changes on a bust, so the match can end here only
        ' on the losing bust.
        If (intinfinite = 0) Then
            If LoseCount = intMatchOption Then
                lblLoser.Show()
                btnNew.Show()
                btnClear.Enabled = False
                '-----------Clears entire window
                lstDraw.Items.Clear()
                intSum = 0
                picAce.Hide()
                Pic2.Hide()
                pic3.Hide()
                pic4.Hide()
                pic5.Hide()
                pic6.Hide()
                pic7.Hide()
                pic8.Hide()
                pic9.Hide()
                pic10.Hide()
                picJack.Hide()
                PicQueen.Hide()
                PicKing.Hide()
                intDealerSum = 0
                txtDealer.Text = ""
                btnStand.Enabled = False
                btnClear.Enabled = False
                txtHand.Text = ""
            End If
        End If
        ' Starting amount and mode can't change once a hand has begun; New re-enables both menus.
        mnuStartingAmount.Enabled = False
        mnuOptions.Enabled = False
    End Sub

    ''' <summary>
    ''' Closes a finished hand. It records statistics, clears the table, counts the game, and
    ''' unlocks awards. File New and the New button also call it so the last hand is counted.
    ''' </summary>
    Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' PubMaxCash keeps the highest balance seen.
        If PubMaxCash < txtDollars.Text Then

            PubMaxCash = txtDollars.Text
        End If

        ' The guard avoids dividing by zero losses.
        If LoseCount > 0 Then
            ' VB's / gives a fractional result, for example 7 wins over 2 losses gives 3.5.
            PubRatio = WinCount / LoseCount
        End If


        '--clears list box
        intace = 0
        lstDraw.Items.Clear()
        intSum = 0
        btnHit.Enabled = True
        btnStand.Enabled = True

        '--pictureboxes set to invisible
        picAce.Hide()
        Pic2.Hide()
        pic3.Hide()
        pic4.Hide()
        pic5.Hide()
        pic6.Hide()
        pic7.Hide()
        pic8.Hide()
        pic9.Hide()
        pic10.Hide()
        picJack.Hide()
        PicQueen.Hide()
        PicKing.Hide()
        intDealerSum = 0
        txtDealer.Text = ""
        btnStand.Enabled = False
        btnClear.Enabled = False
        txtHand.Text = ""
        btnHit.Focus()

        ' Games are counted when a finished hand is cleared, not when it is played.
        txtGames.Text = txtGames.Text + 1
        PubGames = PubGames + 1

        ' Award thresholds: 50 wins, 100 cleared games, 10000 dollars in points mode, and a
        ' win/loss ratio above 3.99 (12 wins to 3 losses gives 4).
        If WinCount > 49 Then
            mnuAwards1.Enabled = True
        End If
        If txtGames.Text > 99 Then
            mnuAwards2.Enabled = True
        End If
        If intPoints = 1 Then
            If txtDollars.Text > 9999 Then

                mnuAwards3.Enabled = True
            End If
        End If
        If LoseCount > 0 Then
            If WinCount / LoseCount > 3.99 Then

                mnuAwards4.Enabled = True
            End If
        End If
        ' The fifth award needs the other four. Only form1_Load disables awards, so they stay
        ' unlocked across new matches.
        If mnuAwards1.Enabled = True Then
            If mnuAwards2.Enabled = True Then
                If mnuAwards3.Enabled = True Then
                    If mnuAwards4.Enabled = True Then
                        mnuAwards5.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Plays out the dealer's hand after the player stands. It then settles the hand for messages,
    ''' counters, the list and the bankroll, and ends the match or play when a limit is reached.
    ''' </summary>
    Sub btnStand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStand.Click
        ' Set to 1 while the dealer's hand holds an ace counted as 11, like intace for the player.
        Dim intDealerAce As Integer
        Do


            ' A new card is drawn only while the dealer is under 17.
            If intDealerSum < 17 Then
                intDealerDraw = Int(13 * Rnd() + 1)
            End If
            Select Case intDealerDraw
                Case "1"
                    ' The dealer's ace uses the same 11-if-under-11 rule as the player's, and the
                    ' same later downgrade below.
                    If intDealerSum < 11 Then
                        intDealerSum = intDealerSum + 11
                        intDealerAce = 1
                    Else
                        intDealerSum = intDealerSum + 1
                    End If
                    lstDraw.Items.Add("Dealer Draws An Ace")

                Case "2"
                    intDealerSum = intDealerSum + 2
                    lstDraw.Items.Add("Dealer Draws A Two")

                Case "3"
                    intDealerSum = intDealerSum + 3
                    lstDraw.Items.Add("Dealer Draws A Three")

                Case "4"
                    intDealerSum = intDealerSum + 4
                    lstDraw.Items.Add("Dealer Draws A Four")

                Case "5"
                    intDealerSum = intDealerSum + 5
                    lstDraw.Items.Add("Dealer Draws A Five")

                Case "6"
                    intDealerSum = intDealerSum + 6
                    lstDraw.Items.Add("Dealer Draws A Six")


                Case "7"
                    intDealerSum = intDealerSum + 7
                    lstDraw.Items.Add("Dealer Draws A Seven")


                Case "8"
                    intDealerSum = intDealerSum + 8
                    lstDraw.Items.Add("Dealer Draws An Eight")


                Case "9"
                    intDealerSum = intDealerSum + 9
                    lstDraw.Items.Add("Dealer Draws A Nine")

                Case "10"
                    intDealerSum = intDealerSum + 10
                    lstDraw.Items.Add("Dealer Draws A Ten")


                Case "11"
                    intDealerSum = intDealerSum + 10
                    lstDraw.Items.Add("Dealer Draws A Jack")


                Case "12"
                    intDealerSum = intDealerSum + 10
                    lstDraw.Items.Add("Dealer Draws A Queen")


                Case "13"
                    intDealerSum = intDealerSum + 10
                    lstDraw.Items.Add("Dealer Draws A King")

            End Select
            ' Example: ace (11) plus 3 gives 14. Drawing a king makes 24, which drops to 14, so
            ' the dealer keeps drawing.
            If intDealerSum > 21 And intDealerAce = 1 Then
                intDealerSum = intDealerSum - 10
                intDealerAce = 0
            End If
            ' The loop stops at 17 or more, including a 17 that still holds an ace counted as 11.
            txtDealer.Text = intDealerSum
        Loop While intDealerSum < 17
        '----------GAME LOGIC
        If intSum < 22 Then
            If intSum > intDealerSum Then
                MsgBox("Congratulations You win")
            ElseIf intDealerSum < 22 Then
                If intDealerSum > intSum Then
                    MsgBox("You Lose, Please Try Again")
                ElseIf intDealerSum > 21 Then
                    MsgBox("Dealer Busts, You Win")
                End If
            End If
        End If

        ' Only a loss to a higher dealer total raises LoseCount here; a dealer bust adds its win
        ' further down.
        If intSum < 22 Then
            If intSum > intDealerSum Then
                WinCount = WinCount + 1
            ElseIf intDealerSum < 22 Then
                If intDealerSum > intSum Then
                    LoseCount = LoseCount + 1
                ElseIf intDealerSum > 21 Then
                    WinCount = WinCount + 1
                End If
            End If
        End If
        lstDraw.Items.Add("")
        If intSum < 22 Then
            If intSum > intDealerSum Then
                lstDraw.Items.Add("Congratulations You win")
            ElseIf intDealerSum < 22 Then
                If intDealerSum > intSum Then
                    lstDraw.Items.Add("You Lose, Please Try Again")
                ElseIf intDealerSum > 21 Then
                    lstDraw.Items.Add("Dealer Busts, You Win")
                End If
            End If
        End If

        ' When the dealer busts, the player's total is 21 or less, because Stand is disabled after
        ' a player bust.
        If intDealerSum > 21 Then
            MsgBox("Dealer Busts, You Win")
        End If
        If intDealerSum > 21 Then
            lstDraw.Items.Add("Dealer Busts, You Win")
        End If
        If intDealerSum > 21 Then
            WinCount = WinCount + 1
        End If
        ' Any final total of 21 that isn't tied counts, including a many-card 21 or a 21 against a
        ' dealer bust.
        If intSum <> intDealerSum Then
            If (intSum = 21) Then
                lstDraw.Items.Add("You Got a Blackjack")
                PubBlackJacks = PubBlackJacks + 1

            End If
        End If

        ' A tie changes neither WinCount nor LoseCount, and no points move.
        If intSum = intDealerSum Then
            MsgBox("Draw Game")
            PubDraw = PubDraw + 1
        End If
        'POINTS

        If intPoints = 1 Then
            If (intSum < 22) Then

                If intSum > intDealerSum Then
                    '---player wins-----50 points awarded
                    txtDollars.Text = txtDollars.Text + 50

                ElseIf intDealerSum < 22 Then
                    If intDealerSum > intSum Then
                        '-----player loses----50 points lost

                        txtDollars.Text = txtDollars.Text - 50


                    ElseIf intDealerSum > 21 Then
                        txtDollars.Text = txtDollars.Text - 50

                    End If
                End If
            End If
            'd.........dealer bust 50 pts won
            If intDealerSum > 21 Then
                txtDollars.Text = txtDollars.Text + 50
            End If
            'blackjack
            If intSum <> intDealerSum Then
                If (intSum = 21) Then

                    txtDollars.Text = txtDollars.Text + 250

                End If
            End If
        End If

        ' Awards are checked here too, so they unlock as soon as the hand is settled rather than
        ' on Again.
        If LoseCount > 0 Then
            If WinCount / LoseCount > 3.99 Then

                mnuAwards4.Enabled = True
            End If
        End If


        If WinCount > 49 Then
            mnuAwards1.Enabled = True
        End If
        ' txtGames counts only cleared hands, so the hand just played is not in it yet.
        If txtGames.Text > 99 Then
            mnuAwards2.Enabled = True
        End If
        If intPoints = 1 Then
            If txtDollars.Text > 9999 Then

                mnuAwards3.Enabled = True
            End If
        End If
        If LoseCount > 0 Then
            If WinCount / LoseCount > 3.99 Then

                mnuAwards4.Enabled = True
            End If
        End If
        If mnuAwards1.Enabled = True Then
            If mnuAwards2.Enabled = True Then
                If mnuAwards3.Enabled = True Then
                    If mnuAwards4.Enabled = True Then
                        mnuAwards5.Enabled = True
                    End If
                End If
            End If
        End If

        btnHit.Focus()
        txtWinCount.Text = WinCount
        txtLoseCount.Text = LoseCount
        btnHit.Enabled = False
        btnStand.Enabled = False
        btnClear.Enabled = True
        'If win list equals the option
        If (intinfinite = 0) Then
            If WinCount = intMatchOption Then
                lblWinner.Show()
                btnNew.Show()
                btnClear.Enabled = False
                '-----------Clears entire window
                lstDraw.Items.Clear()
                intSum = 0
                picAce.Hide()
                Pic2.Hide()
                pic3.Hide()
                pic4.Hide()
                pic5.Hide()
                pic6.Hide()
                pic7.Hide()
                pic8.Hide()
                pic9.Hide()
                pic10.Hide()
                picJack.Hide()
                PicQueen.Hide()
                PicKing.Hide()
                intDealerSum = 0
                txtDealer.Text = ""
                btnStand.Enabled = False
                btnClear.Enabled = False
                txtHand.Text = ""
                lstDraw.Items.Add("You Win the Match")
                lstDraw.Items.Add("Click File -> New To Begin a New Match")
            End If
            If LoseCount = intMatchOption Then
                lblLoser.Show()
                btnNew.Show()
                btnClear.Enabled = False
                '-----------Clears entire window
                lstDraw.Items.Clear()
                intSum = 0
                picAce.Hide()
                Pic2.Hide()
                pic3.Hide()
                pic4.Hide()
                pic5.Hide()
                pic6.Hide()
                pic7.Hide()
                pic8.Hide()
                pic9.Hide()
                pic10.Hide()
                picJack.Hide()
                PicQueen.Hide()
                PicKing.Hide()
                intDealerSum = 0
                txtDealer.Text = ""
                btnStand.Enabled = False
                btnClear.Enabled = False
                txtHand.Text = ""
                lstDraw.Items.Add("You Lost the Match")
                lstDraw.Items.Add("Click File -> New To Begin a New Match")

            End If
        End If
        'CHECKS IF LOST ALL POINTS
        If intPoints = 1 Then
            If txtDollars.Text < 1 Then
                lblBankrupt.Show()
                btnNew.Show()
                btnHit.Enabled = False
                btnClear.Enabled = False
            End If

        End If
        btnClear.Focus()

    End Sub

    ''' <summary>
    ''' Starts a new match in the current mode. It zeroes the counters and clears the table.
    ''' </summary>
    Public Sub MnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFileNew.Click
        ' A finished hand is counted here, as Again would count it: Again is enabled after it, or
        ' hidden behind New when the hand ended the match.
        If btnNew.Visible Or btnClear.Enabled Then btnClear_Click(sender, e)
        intace = 0
        lblLoser.Hide()
        lblBankrupt.Hide()
        lblWinner.Hide()
        btnNew.Hide()
        ' The bankroll goes back to decStarting only in points mode. The menus are re-enabled
        ' because Hit disables them.
        If intPoints = 1 Then
            txtDollars.Text = decStarting
        End If
        mnuStartingAmount.Enabled = True
        mnuOptions.Enabled = True
        btnClear.Enabled = True
        WinCount = 0
        LoseCount = 0

        txtWinCount.Text = WinCount
        txtLoseCount.Text = LoseCount
        '-----------Clears entire glist box
        lstDraw.Items.Clear()
        intSum = 0
        btnHit.Enabled = True
        btnStand.Enabled = False
        btnHit.Focus()

        '---pictureboxes set to invisible
        picAce.Hide()
        Pic2.Hide()
        pic3.Hide()
        pic4.Hide()
        pic5.Hide()
        pic6.Hide()
        pic7.Hide()
        pic8.Hide()
        pic9.Hide()
        pic10.Hide()
        picJack.Hide()
        PicQueen.Hide()
        PicKing.Hide()
        intDealerSum = 0
        txtDealer.Text = ""
        btnStand.Enabled = False
        btnClear.Enabled = False
        txtHand.Text = ""
    End Sub

    ''' <summary>
    ''' Switches to first-to-5 match play. The counters are zeroed so the equality test starts
    ''' fresh. The dollar display is hidden because intPoints becomes 0.
    ''' </summary>
    Public Sub mnuMatch5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMatch5.Click
        WinCount = 0
        LoseCount = 0
        txtWinCount.Text = WinCount
        txtLoseCount.Text = LoseCount
        mnuStartingAmount.Enabled = True
        txtDollars.Hide()
        lblDollarSign.Hide()
        intinfinite = 0
        intMatchOption = 5
        intPoints = 0
        mnuMatch5.Enabled = False
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = True
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: First to 5"
    End Sub

    ''' <summary>
    ''' Same as mnuMatch5_Click with a target of 10.
    ''' </summary>
    Public Sub mnuMatch10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMatch10.Click
        WinCount = 0
        LoseCount = 0
        txtWinCount.Text = WinCount
        txtLoseCount.Text = LoseCount
        mnuStartingAmount.Enabled = True
        txtDollars.Hide()
        lblDollarSign.Hide()
        intinfinite = 0
        intPoints = 0
        intMatchOption = 10
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = False
        mnuMatchPoints.Enabled = True
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: First to 10"
    End Sub

    ''' <summary>
    ''' Free play has no match limit. Unlike the match menus, it leaves WinCount and LoseCount as
    ''' they are.
    ''' </summary>
    Public Sub mnuMatchInfinite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMatchInfinite.Click
        mnuStartingAmount.Enabled = True
        txtDollars.Hide()
        lblDollarSign.Hide()
        intinfinite = 1
        intPoints = 0
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = True
        mnuMatchInfinite.Enabled = False
        txtMode.Text = "Game Mode: Free Play"
    End Sub
    ''' <summary>
    ''' Points mode without a match limit. The bankroll is set from decStarting (1000 unless a
    ''' starting amount was chosen), and the win and loss counters are not reset.
    ''' </summary>
    Public Sub mnuMatchPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMatchPoints.Click
        lblDollarSign.Show()
        txtDollars.Show()
        intPoints = 1
        txtDollars.Text = decStarting
        btnHit.Focus()
        intinfinite = 1
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = False
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: Points"
    End Sub

    ''' <summary>
    ''' Choosing a starting amount also switches to points mode, and resets PubMaxCash to that
    ''' amount as the new high mark.
    ''' </summary>
    Public Sub mnuStarting1000_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStarting1000.Click
        decStarting = 1000
        PubMaxCash = 1000
        lblDollarSign.Show()
        txtDollars.Show()
        intPoints = 1
        txtDollars.Text = decStarting
        btnHit.Focus()
        intinfinite = 1
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = False
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: Points"
    End Sub

    ''' <summary>
    ''' Same as mnuStarting1000_Click with 500.
    ''' </summary>
    Public Sub mnuStarting500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStarting500.Click
        decStarting = 500
        PubMaxCash = 500
        lblDollarSign.Show()
        txtDollars.Show()
        intPoints = 1
        txtDollars.Text = decStarting
        btnHit.Focus()
        intinfinite = 1
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = False
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: Points"
    End Sub

    ''' <summary>
    ''' Same as mnuStarting1000_Click with 100.
    ''' </summary>
    Public Sub mnuStarting100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStarting100.Click
        decStarting = 100
        PubMaxCash = 100
        lblDollarSign.Show()
        txtDollars.Show()
        intPoints = 1
        txtDollars.Text = decStarting
        btnHit.Focus()
        intinfinite = 1
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = False
        mnuMatchInfinite.Enabled = True
        txtMode.Text = "Game Mode: Points"

    End Sub

    ''' <summary>
    ''' Sets up free play with all awards locked and a hidden bankroll. The starting amount defaults
    ''' to 1000, and the one-second play timer starts.
    ''' </summary>
    Public Sub form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrSeconds.Start()
        mnuAwards1.Enabled = False
        mnuAwards2.Enabled = False
        mnuAwards3.Enabled = False
        mnuAwards4.Enabled = False
        mnuAwards5.Enabled = False
        lblDollarSign.Hide()
        txtDollars.Hide()

        lblDollarSign.Hide()
        intinfinite = 1
        intPoints = 0
        mnuMatch5.Enabled = True
        mnuMatch10.Enabled = True
        mnuMatchPoints.Enabled = True
        mnuMatchInfinite.Enabled = False
        txtMode.Text = "Game Mode: Free Play"
        txtGames.Text = 0
        decStarting = 1000
        btnClear.Enabled = False
        btnStand.Enabled = False
        ' Stays 0 until a starting amount is chosen or Again records a higher balance.
        PubMaxCash = 0
        txtDollars.Text = 0
        PubRatio = 0

    End Sub

    Public Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' A new window is created on each click, so repeated clicks open several.
        Dim frmAbout As New frmAbout
        frmAbout.Show()


    End Sub

    ''' <summary>
    ''' Unlike File New, this always runs btnClear_Click first, so the hand that ended the match or
    ''' bankroll is counted before the reset.
    ''' </summary>
    Public Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        btnClear_Click(sender, e)
        intace = 0
        lblLoser.Hide()
        lblBankrupt.Hide()
        lblWinner.Hide()
        btnNew.Hide()
        If intPoints = 1 Then
            txtDollars.Text = decStarting
        End If
        mnuStartingAmount.Enabled = True
        mnuOptions.Enabled = True
        btnClear.Enabled = True
        WinCount = 0
        LoseCount = 0

        txtWinCount.Text = WinCount
        txtLoseCount.Text = LoseCount
        '-----------Clears entire glist box
        lstDraw.Items.Clear()
        intSum = 0
        btnHit.Enabled = True
        btnStand.Enabled = False
        btnHit.Focus()

        '---pictureboxes set to invisible
        picAce.Hide()
        Pic2.Hide()
        pic3.Hide()
        pic4.Hide()
        pic5.Hide()
        pic6.Hide()
        pic7.Hide()
        pic8.Hide()
        pic9.Hide()
        pic10.Hide()
        picJack.Hide()
        PicQueen.Hide()
        PicKing.Hide()
        intDealerSum = 0
        txtDealer.Text = ""
        btnStand.Enabled = False
        btnClear.Enabled = False
        txtHand.Text = ""
    End Sub

    Public Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' A new statistics window is created on each click.
        Dim frmStats As New frmStats
        frmStats.Show()
    End Sub

    ''' <summary>
    ''' Fires every 1000 ms. Seconds and minutes roll over at 59, and hours have no upper limit.
    ''' </summary>
    Private Sub tmrSeconds_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSeconds.Tick
        ' Example: at 0 hours, 59 minutes, 59 seconds, the next tick sets seconds to 0; minutes
        ' are at 59, so hours become 1 and minutes reset to 0.
        If PubSecTimer < 59 Then
            PubSecTimer = PubSecTimer + 1
        Else
            PubSecTimer = 0
            If PubMinTimer < 59 Then
                PubMinTimer = PubMinTimer + 1
            Else
                PubHourTimer = PubHourTimer + 1
                PubMinTimer = 0
            End If
        End If

    End Sub

End Class
End Namespace
