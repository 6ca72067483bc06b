Imports BlackJack

' Drives the windows the program itself uses: the default instances My.Forms.frmGame and My.Forms.Betting.
Public Class FrmGameTests
    Implements IDisposable
    Private ReadOnly game As frmGame = My.Forms.frmGame
    Private ReadOnly bets As Betting = My.Forms.Betting

    ''' <summary>
    ''' boxes closes message boxes and betting answers the Betting window; both tick inside the
    ''' modal loops that the clicks open.
    ''' </summary>
    Private WithEvents boxes As New Timer With {.Interval = 20, .Enabled = True}
    Private WithEvents betting As New Timer With {.Interval = 20, .Enabled = True}
    Private said As String
    ' The amounts to choose in the (modal) Betting window, in turn (0: Bet with none chosen; 50
    ' once they run out), and the cards to seed just before each choice.
    Private ReadOnly amounts As New Queue(Of Integer)
    ''' <summary>
    ''' The ranks to seed at the next bet; ChooseBet uses them once and then clears them.
    ''' </summary>
    Private dealAtBet As Integer()
    ''' <summary>
    ''' Whether the game window was hidden while Betting was open.
    ''' </summary>
    Private gameHiddenWhileBetting As Boolean

    Public Sub New()
        ' chips and bet are shared game state reached unqualified; each test starts at 2000 chips
        ' and no bet, the base for every 2050 or 1950 below.
        chips = 2000
        bet = 0
        game.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        boxes.Dispose()
        betting.Dispose()
        ' Setting a My.Forms default instance to Nothing disposes it, so the next test's read
        ' builds new windows.
        My.Forms.frmGame = Nothing
        My.Forms.Betting = Nothing
    End Sub

    ' Seeds Rnd so that, after skip draws (Play and Restart first pick eight colours), the next
    ' draws Int(Rnd() * 13) + 1 are these ranks.
    Private Shared Sub Deal(skip As Integer, ParamArray cards As Integer())
        ' Tries seeds 1, 2, ... until, after skip draws, the next ranks match exactly, with 11 to
        ' 13 included; reseeding with the found seed then rewinds to the start.
        Dim s = 0
        Do
            s += 1
            Rnd(-s)
            For i = 1 To skip : Rnd() : Next
        Loop Until cards.All(Function(c) Int(Rnd() * 13) + 1 = c)
        Rnd(-s)
    End Sub

    ' Closes each (modal) message box as it opens, keeping the text of the last one.
    Private Sub CloseBoxes(sender As Object, e As EventArgs) Handles boxes.Tick
        ' Betting is modal too, but is left for ChooseBet to answer.
        For Each box In Application.OpenForms.OfType(Of Form).Where(Function(b) b.Modal AndAlso b IsNot bets).ToArray()
            said = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
            box.Close()
        Next
    End Sub

    ' Answers Betting as a player would; Play has called Randomize by then, so cards seeded here
    ' are the ones dealt after the bet.
    Private Sub ChooseBet(sender As Object, e As EventArgs) Handles betting.Tick
        ' Acts only while Betting is shown modally, that is, while Play or Restart waits on it.
        If Not (bets.Visible AndAlso bets.Modal) Then Return
        gameHiddenWhileBetting = Not game.Visible
        If dealAtBet IsNot Nothing Then Deal(8, dealAtBet) : dealAtBet = Nothing
        Dim amount = If(amounts.Count > 0, amounts.Dequeue(), 50)
        ' Checks only the radio button named rbtn plus the amount; with 0 no name matches, so none
        ' is checked.
        For Each r In bets.GroupBox1.Controls.OfType(Of RadioButton)() : r.Checked = r.Name = "rbtn" & amount : Next
        bets.btnBet.PerformClick()
    End Sub

    Private Sub PlayAndDeal(ParamArray cards As Integer())
        ' Stores the ranks for ChooseBet, which seeds them when the click opens Betting.
        dealAtBet = cards
        game.btnPlay.PerformClick()
    End Sub

    Private Function InFront(a As Control, b As Control) As Boolean
        ' A lower child index is nearer the front in Windows Forms, so the tests read which cover
        ' pictures and buttons are on top.
        Return game.Controls.GetChildIndex(a) < game.Controls.GetChildIndex(b)
    End Function

    <Fact> Public Sub PlayOpensBettingThenDealsTwoNewCards()
        Rnd(-1)
        For i = 1 To 10 : Rnd() : Next
        Dim unseeded = Rnd()
        Rnd(-1)
        game.btnPlay.PerformClick()
        Assert.NotEqual(unseeded, Rnd())                ' Randomize: each start deals other cards
        Assert.True(gameHiddenWhileBetting AndAlso game.Visible AndAlso game.Enabled AndAlso Not bets.Visible)
        ' The index in this list is the score: A counts 1 and J, Q and K count 11, 12 and 13, so a
        ' 2 and a 3 show a total of 5.
        Dim rank = Function(l As Label) Array.IndexOf({"", "A", "2", "3", "4", "5", "6", "7", "8", "9", "10", "J", "Q", "K"}, l.Text)
        Assert.Equal(CStr(rank(game.lblD1) + rank(game.lblD2)), game.lblTotal.Text)
        Assert.True(InFront(game.btnHit, game.picHide2) AndAlso InFront(game.picHide1, game.btnPlay))
    End Sub

    <Theory, InlineData(50), InlineData(100), InlineData(200), InlineData(500)>
    Public Sub BetSetsTheAmountAndShowsTheSameTable(amount As Integer)
        amounts.Enqueue(amount)
        ' Ranks 2 and 3 seeded at the bet give the total 5 whatever the amount.
        PlayAndDeal(2, 3)
        Assert.Equal(amount, bet)
        Assert.True(game.Visible AndAlso Not bets.Visible)
        Assert.Equal("5", game.lblTotal.Text)
    End Sub

    <Fact> Public Sub BetWithNoAmountChosenAsksForOne()
        ' 0 presses Bet with no amount chosen; the box's text is kept, and the next Betting tick
        ' chooses 200.
        amounts.Enqueue(0)
        amounts.Enqueue(200)
        PlayAndDeal(2, 3)
        Assert.Equal("Please choose an amount to bet", said)
        Assert.Equal(200, bet)
    End Sub

    ''' <summary>
    ''' 10 + 5 + 6 = 21 ends the hand at the third card; 2 + 3 + 2 + 3 + 4 = 14 with five cards wins
    ''' by the rule of five, but five cards making 21 count as blackjack.
    ''' </summary>
    <Theory>
    <InlineData("Blackjack! You win! +50", 2050, 10, 5, 6)>
    <InlineData("Bust -50", 1950, 10, 5, 9)>
    <InlineData("Rule of five! You win! +50", 2050, 2, 3, 2, 3, 4)>
    <InlineData("Blackjack! You win! +50", 2050, 2, 3, 4, 5, 7)>
    Public Sub HitDealsCards3To5AndEndsTheHandAt21OrOver(message As String, chipsAfter As Integer, ParamArray cards As Integer())
        PlayAndDeal(cards)
        For i = 3 To cards.Length : game.btnHit.PerformClick() : Next
        Assert.Equal(message, said)
        Assert.Equal(CStr(cards.Sum()), game.lblTotal.Text)
        ' The last card shows in lblD3 after one hit and in lblD5 after three.
        Assert.Equal(CStr(cards.Last()), If(cards.Length = 3, game.lblD3, game.lblD5).Text)
        Assert.Equal("Chips: " & chipsAfter, game.lblChips.Text)
        Assert.Equal(chipsAfter, chips)
        Assert.True(InFront(game.picHide3, game.btnHit) AndAlso InFront(game.btnRestart, game.picHide1))
    End Sub

    ''' <summary>
    ''' Cards run player, player, dealer, dealer, then the dealer's draws: in the last row the
    ''' dealer's 5 + 10 = 15, then a 13 gives 28.
    ''' </summary>
    <Theory>
    <InlineData("You win! +50", 2050, "17", 10, 9, 10, 7)>
    <InlineData("You lose! -50", 1950, "19", 10, 7, 10, 9)>
    <InlineData("Push (tie)", 2000, "18", 10, 8, 10, 8)>
    <InlineData("Dealer bust. You win! +50", 2050, "28", 10, 8, 5, 10, 13)>
    Public Sub StandShowsTheDealersCardsAndSettlesTheBet(message As String, chipsAfter As Integer, dealerTotal As String, ParamArray cards As Integer())
        PlayAndDeal(cards)
        game.btnStand.PerformClick()
        Assert.Equal(message, said)
        Assert.Equal({CStr(cards(2)), CStr(cards(3)), dealerTotal}, {game.lblDe1.Text, game.lblDe2.Text, game.lblDTotal.Text})
        ' lblDe3 comes in front of the first cover only when the dealer drew a third card.
        Assert.Equal(cards.Length = 5, InFront(game.lblDe3, game.picHide1))
        Assert.Equal("Chips: " & chipsAfter, game.lblChips.Text)
        Assert.True(InFront(game.picHide3, game.btnStand) AndAlso InFront(game.btnRestart, game.picHide1))
    End Sub

    <Fact> Public Sub RestartDealsANewHandThroughBetting()
        PlayAndDeal(2, 3, 4)
        game.btnHit.PerformClick()
        ' Seeded for the Betting that Restart opens, so the new hand deals 5 and 6, and the next
        ' hit 7.
        dealAtBet = {5, 6, 7}
        game.btnRestart.PerformClick()
        Assert.True(gameHiddenWhileBetting AndAlso game.Visible AndAlso game.Enabled)
        Assert.Equal({"5", "6", "11"}, {game.lblD1.Text, game.lblD2.Text, game.lblTotal.Text})
        Assert.True(InFront(game.picHide1, game.btnRestart) AndAlso InFront(game.picHide2, game.lblD3))
        game.btnHit.PerformClick()
        Assert.Equal({"7", "18"}, {game.lblD3.Text, game.lblTotal.Text})
    End Sub

    ' The hand after Restart settles with the amount chosen for it, not the last hand's bet.
    <Theory, InlineData("Bust -500", 1500, 12, 13), InlineData("Blackjack! You win! +500", 2500, 10, 11)>
    Public Sub RestartsTwoCardsEndTheHandWithTheBetJustChosen(message As String, chipsAfter As Integer, card1 As Integer, card2 As Integer)
        ' The first bet takes the default 50 and Restart's bet takes 500: Queen and King make 25
        ' and lose 500, while 10 and Jack make 21 and win 500.
        PlayAndDeal(2, 3)
        dealAtBet = {card1, card2}
        amounts.Enqueue(500)
        game.btnRestart.PerformClick()
        Assert.Equal(message, said)
        Assert.Equal(chipsAfter, chips)
    End Sub

    <Fact> Public Sub PlaysTwoCardsOver21EndTheHand()
        ' Q + K = 25 is over 21 before any hit, so the deal alone ends the hand.
        PlayAndDeal(12, 13)
        Assert.Equal("Bust -50", said)
        Assert.Equal(1950, chips)
        Assert.True(InFront(game.picHide3, game.btnStand) AndAlso InFront(game.btnRestart, game.picHide1))
    End Sub

    <Fact> Public Sub RestartWithNoChipsLeftShowsOutOfChips()
        PlayAndDeal(2, 3)
        chips = 0
        game.btnRestart.PerformClick()
        ' Child index 0 puts lblOut in front of every other control.
        Assert.Equal(0, game.Controls.GetChildIndex(game.lblOut))
        Assert.True(InFront(game.picHide1, game.btnRestart) AndAlso game.Visible AndAlso Not bets.Visible)
    End Sub
End Class
