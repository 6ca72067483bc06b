Imports System.Reflection
Imports BlackJack

''' <summary>
''' Reaches Form1's private fields by reflection (the deck, both hands, the score) to set up exact
''' hands instead of relying on random draws.
''' </summary>
Public Class Form13Tests
    Implements IDisposable
    ' The default instance, the window the program runs and Form2 reads; Dispose drops it after each test.
    Private ReadOnly f As Form1 = My.Forms.Form1

    Public Sub New()
        f.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting the default instance to Nothing disposes it, so the next test's read of
        ' My.Forms.Form1 builds a new form whose total is back to its starting value.
        My.Forms.Form1 = Nothing
    End Sub

    Private Function Field(name As String) As FieldInfo
        ' Returns Nothing when Form1 has no private instance field of that name.
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    Private Function Deck() As Form1.Cards()
        ' The deck's own array, not a copy: its cards sit in slots 1 to 52, and changes made
        ' through it change the form's deck.
        Return Field("cardDeck").GetValue(f)
    End Function

    ' Fills slots 1, 2, ... of myHand or dealerHand with these values and empties the rest.
    Private Sub SetHand(name As String, ParamArray values As Integer())
        ' h is the form's own hand array, so clearing it and copying into it change the hand in
        ' place; slot 0 is left at 0.
        Dim h As Integer() = Field(name).GetValue(f)
        Array.Clear(h, 0, h.Length)
        ' SetHand("myHand", 11, 10) gives slots 1 and 2 the values 11 and 10; more values than the
        ' array can hold would throw.
        values.CopyTo(h, 1)
    End Sub

    ' Marks every card dealt but these, so that getcard can only draw them.
    Private Sub Leave(ParamArray free As Integer())
        Dim d = Deck()
        For i = 1 To 52
            ' Writing through the array index changes the stored card whether Cards is a class or
            ' a structure; Leave(52), for example, leaves card 52 as the only one that can be
            ' drawn.
            d(i).dealt = Not free.Contains(i)
        Next
    End Sub

    ' Bets 10 and deals; then the hands are set to these values (player's first).
    Private Sub Deal(mine As Integer(), dealer As Integer())
        f.Bet10BTN.PerformClick()
        f.Dealbtn.PerformClick()
        ' Only the hand values are replaced; the card pictures shown by the deal stay as they
        ' were.
        SetHand("myHand", mine)
        SetHand("dealerHand", dealer)
    End Sub

    ' Closes each modal window (Form2, Form3, a message box) as it opens and returns its text.
    Private Shared Function Said(click As Action) As String
        Dim text As String = Nothing
        ' The timer must be running before the click, because the click does not return until the
        ' modal window it opens is closed.
        Using t As New Timer With {.Interval = 20}
            AddHandler t.Tick, Sub()
                                   For Each box In Application.OpenForms.OfType(Of Form).Where(Function(b) b.Modal).ToArray()
                                       Dim m = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       ' Message boxes keep their text in msgbox_text; other
                                       ' windows give the Text of each of their controls, joined
                                       ' by spaces.
                                       text = If(m IsNot Nothing, m.GetValue(box), String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                       ' Printed so that the child process of
                                       ' RunningOutOfMoneyEndsTheGame writes the text to its
                                       ' redirected output, where the parent looks for it.
                                       Console.WriteLine(text)
                                       box.Close()
                                   Next
                               End Sub
            t.Start()
            click()
        End Using
        ' Nothing when no modal window opened during the click.
        Return text
    End Function

    <Theory>
    <InlineData("Bet5BTN", 5)>
    <InlineData("Bet10BTN", 10)>
    <InlineData("Bet20BTN", 20)>
    Public Sub ABetEnablesDeal(button As String, bet As Integer)
        Assert.False(f.Dealbtn.Enabled)
        ' Controls(button) looks the button up by name among the form's direct controls.
        CType(f.Controls(button), Button).PerformClick()
        Assert.Equal("You are betting " & bet, f.Msglbl.Text)
        Assert.True(f.Dealbtn.Enabled)
        Assert.False(f.Bet5BTN.Enabled OrElse f.Bet10BTN.Enabled OrElse f.Bet20BTN.Enabled OrElse f.SubmitScore.Enabled)
    End Sub

    <Fact> Public Sub DealShowsTwoPlayerCardsAndOneDealerCard()
        f.Bet5BTN.PerformClick()
        ' With only cards 49 to 52 free, the deal must use them; Skip(49) lands on index 49
        ' because index 0 holds no card.
        Leave(49, 50, 51, 52)
        f.Dealbtn.PerformClick()
        Dim dealt = Deck().Skip(49).Take(4), pics = dealt.Select(Function(c) c.pic).ToList()
        Assert.True(dealt.All(Function(c) c.dealt))
        Assert.Equal("4", f.Label6.Text)
        Assert.True({f.You1, f.You2, f.Dealer2}.All(Function(p) pics.Contains(p.Image)))
        ' Dealer1 holds a picture, but not one of the four dealt cards, so the dealer's first card
        ' is not shown.
        Assert.DoesNotContain(f.Dealer1.Image, pics)
        Assert.NotNull(f.Dealer1.Image)
        Assert.True(f.Hit.Enabled AndAlso f.StandBTN.Enabled AndAlso f.DoubleBTN.Enabled AndAlso Not f.Dealbtn.Enabled)
    End Sub

    <Fact> Public Sub HitTakesUpToFiveCards()
        Deal({2, 2}, {10, 7})
        ' The hand values are set before the deck is limited, so the three hits draw from 49 to 52
        ' and raise 2 + 2 to 10.
        Leave(49, 50, 51, 52)
        For i = 1 To 3
            f.Hit.PerformClick()
        Next
        Assert.Equal("10", f.Label6.Text)
        Assert.True({f.You3, f.You4, f.You5}.All(Function(p) p.Image IsNot Nothing))
        ' After the fifth card Hit is off while Stand stays on.
        Assert.False(f.Hit.Enabled)
        Assert.True(f.StandBTN.Enabled)
    End Sub

    <Fact> Public Sub HitOver21LosesTheRound()
        Deal({10, 10}, {10, 7})
        ' 10 + 10 plus card 52 gives 22, so card 52 counts 2; losing the bet of 10 takes the total
        ' from 100 to 90.
        Leave(52)
        f.Hit.PerformClick()
        Assert.Equal("22", f.Label6.Text)
        Assert.Equal("You lost the round!", f.Msglbl.Text)
        Assert.Equal("90", f.totallbl.Text)
        Assert.False(f.Hit.Enabled OrElse f.StandBTN.Enabled)
        Assert.True(f.NewRoundbtn.Enabled AndAlso f.SubmitScore.Enabled)
    End Sub

    <Fact> Public Sub StandShowsTheDealerCardAndTheDealerDrawsUnder17()
        Deal({10, 9}, {10, 5})
        ' The dealer's 10 + 5 = 15 is under 17, so it draws card 52 (2) and stops at 17, leaving
        ' Dealer4 empty; the player's 19 wins 10.
        Leave(52)
        f.StandBTN.PerformClick()
        Dim d = Deck()
        ' dealCardOne holds the deck index of the hidden card, whose picture Stand now shows.
        Assert.Same(d(Field("dealCardOne").GetValue(f)).pic, f.Dealer1.Image)
        Assert.Same(d(52).pic, f.Dealer3.Image)
        Assert.Null(f.Dealer4.Image)
        Assert.Equal("You won the round!", f.Msglbl.Text)
        Assert.Equal("110", f.totallbl.Text)
        Assert.True(f.NewRoundbtn.Enabled AndAlso f.SubmitScore.Enabled)
        Assert.False(f.Hit.Enabled OrElse f.StandBTN.Enabled OrElse f.DoubleBTN.Enabled)
    End Sub

    <Fact> Public Sub StandDealerDrawsUntil17()
        Deal({10, 7}, {10, 2})
        Leave(49, 50, 51, 52)
        f.StandBTN.PerformClick()
        Assert.True({f.Dealer3, f.Dealer4, f.Dealer5}.All(Function(p) p.Image IsNot Nothing))
        Assert.Equal("You lost the round!", f.Msglbl.Text)
    End Sub

    ''' <summary>
    ''' mine is split as 10 and mine - 10, so 21 becomes 10 and 11; the second and third rows show
    ''' that a tie loses, and in the last row the dealer's three set cards total 26.
    ''' </summary>
    <Theory>
    <InlineData("You won the round!", "110", 18, 10, 7)>
    <InlineData("You lost the round!", "90", 18, 10, 8)>
    <InlineData("You lost the round!", "90", 21, 10, 11)>
    <InlineData("You won the round!", "110", 20, 10, 6, 10)>
    Public Sub StandWinsOrLosesTheBet(message As String, total As String, mine As Integer, ParamArray dealer As Integer())
        Deal({10, mine - 10}, dealer)
        f.StandBTN.PerformClick()
        Assert.Equal(message, f.Msglbl.Text)
        Assert.Equal(total, f.totallbl.Text)
    End Sub

    <Fact> Public Sub DoubleDoublesTheBetForOneCard()
        Deal({5, 6}, {10, 10})
        Leave(52)
        ' Double raises the bet from 10 to 20 and draws card 52: 5 + 6 + 2 = 13, which then loses
        ' 20 against the dealer's 20, leaving 80.
        f.DoubleBTN.PerformClick()
        Assert.Equal("You are now betting 20", f.Msglbl.Text)
        Assert.Equal("13", f.Label6.Text)
        Assert.False(f.Hit.Enabled OrElse f.DoubleBTN.Enabled)
        f.StandBTN.PerformClick()
        Assert.Equal("80", f.totallbl.Text)
    End Sub

    <Fact> Public Sub NewRoundClearsTheTableAndKeepsTheTotal()
        Deal({10, 10}, {10, 7})
        f.StandBTN.PerformClick()
        f.NewRoundbtn.PerformClick()
        Assert.Equal("110", f.totallbl.Text)
        Assert.Equal("0", f.Label6.Text)
        Assert.True({f.You1, f.You2, f.Dealer1, f.Dealer2}.All(Function(p) p.Image Is Nothing))
        Assert.DoesNotContain(Deck(), Function(c) c.dealt)
        Assert.True(f.Bet5BTN.Enabled AndAlso f.Bet10BTN.Enabled AndAlso f.Bet20BTN.Enabled AndAlso Not f.Dealbtn.Enabled)
    End Sub

    <Fact> Public Sub FinishGameShowsTheFinalTotalAndEndsTheGame()
        Deal({10, 10}, {10, 7})
        f.StandBTN.PerformClick()
        Assert.Contains("final total is 110", Said(AddressOf f.SubmitScore.PerformClick))
        Assert.False({f.Bet5BTN, f.Bet10BTN, f.Bet20BTN, f.Dealbtn, f.Hit, f.StandBTN, f.DoubleBTN, f.NewRoundbtn}.Any(Function(b) b.Enabled))
    End Sub

    <Fact> Public Sub HelpTellsHowToPlay()
        Dim help = Said(AddressOf f.helpBtn.PerformClick)
        Assert.True({"bet", "Deal", "Hit", "Stand", "Double", "New Round", "Finish Game"}.All(Function(w) help.Contains(w)))
    End Sub

    <Fact> Public Sub RunningOutOfMoneyEndsTheGame()
        ' Runs this assembly under mono with Main below as its entry point, capturing both output
        ' streams so the text Said prints can be checked.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & New Uri(GetType(Form13Tests).Assembly.CodeBase).LocalPath & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim output = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
        Assert.True(p.WaitForExit(60000))
        ' The output is the failure message, so a failing run shows what the child printed.
        Assert.True(p.ExitCode = 0, output)
        Assert.Contains("You have no money left. Game Over", output)
    End Sub

    ' The child process of RunningOutOfMoneyEndsTheGame: the last 10 is lost; returns 1 unless End stops it first.
    Public Shared Function Main() As Integer
        Dim t As New Form13Tests
        ' With only 10 left, betting 10 and busting on card 52 (10 + 10 + 2) leaves nothing.
        t.Field("totalScore").SetValue(t.f, 10)
        t.Deal({10, 10}, {10, 7})
        t.Leave(52)
        Said(AddressOf t.f.Hit.PerformClick)
        Return 1
    End Function

    <Fact> Public Sub AcesCountOneOnceAHandPasses21()
        SetHand("myHand", 11, 10)
        ' calctotals works from the hand arrays: 11 + 10 = 21 keeps the ace at 11, and 11 + 10 + 5
        ' = 26 drops it to 1 for 16.
        f.calctotals()
        Assert.Equal("21", f.Label6.Text)
        SetHand("myHand", 11, 10, 5)
        f.calctotals()
        Assert.Equal("16", f.Label6.Text)
    End Sub

    <Fact> Public Sub EachHandLowersItsOwnAcesOneAtATime()
        SetHand("myHand", 11, 7)
        SetHand("dealerHand", 11, 11)
        f.calctotals()
        Assert.Equal("18", f.Label6.Text)
        ' The player's 11 + 7 = 18 stays, while the dealer's 11 + 11 = 22 lowers only one ace, for
        ' 12.
        Assert.Equal(12, Field("dealerHandTotal").GetValue(f))
    End Sub

    <Fact> Public Sub GetcardNeverDealsADealtCard()
        Leave(17)
        ' With only card 17 free, both calls return 17, so getcard picks a free card without
        ' marking it dealt.
        Assert.Equal(17, f.getcard())
        Assert.Equal(17, f.getcard())
    End Sub

    <Fact> Public Sub TheDeckHoldsFourOfEachRankAndSixteenTens()
        Dim values = Deck().Skip(1).Take(52).Select(Function(c) c.value)
        ' Slots 1 to 52 hold ten distinct values: sixteen cards of value 10 and four of each other
        ' value.
        Assert.True(values.GroupBy(Function(v) v).All(Function(g) g.Count() = If(g.Key = 10, 16, 4)))
        Assert.Equal(10, values.Distinct().Count())
    End Sub
End Class
