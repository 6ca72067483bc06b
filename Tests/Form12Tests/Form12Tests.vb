Imports Blackjack

Public Class Form12Tests
    Implements IDisposable
    ''' <summary>
    ''' A new Form1 for each test, since xUnit builds a fresh instance of this class for every test
    ''' and calls Dispose after it.
    ''' </summary>
    Private ReadOnly f As New Form1

    ''' <summary>
    ''' Ticks while a modal message box runs its own message loop, which lets CloseBoxes close the
    ''' box so the click that opened it can return.
    ''' </summary>
    Private WithEvents boxes As New Timer With {.Interval = 20, .Enabled = True}
    ''' <summary>
    ''' Stays Nothing until a box has been closed, so Assert.Null checks that no message was shown.
    ''' </summary>
    Private said As String

    Public Sub New()
        f.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        boxes.Dispose()
        f.Dispose()
    End Sub

    ' Seeds Rnd so that the next draws, Int(Rnd() * 13) + 1 capped at 10, are these cards (0: any).
    Private Shared Sub Deal(ParamArray cards As Integer())
        ' Tries seeds 1, 2, ... in turn; each Rnd(-s) restarts the generator from seed s, and All
        ' stops at the first draw that misses, so each wrong seed costs only a few draws.
        Dim s = 0
        Do
            s += 1
            Rnd(-s)
        Loop Until cards.All(Function(c) Math.Min(Int(Rnd() * 13) + 1, 10) = c OrElse c = 0)
        ' Reseeding with the found seed rewinds the sequence, so the game's next draws are exactly
        ' the ones just checked.
        Rnd(-s)
    End Sub

    ' Closes each (modal) message box as it opens, keeping the text of the last one.
    Private Sub CloseBoxes(sender As Object, e As EventArgs) Handles boxes.Tick
        ' ToArray copies the list first because closing a box removes it from OpenForms during the
        ' loop.
        For Each box In Application.OpenForms.OfType(Of Form).Where(Function(b) b.Modal).ToArray()
            said = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
            box.Close()
        Next
    End Sub

    Private Function Shown() As String()
        ' The computer's two cards and total, then the player's; Skip(3) keeps the player's three.
        Return {f.lblComputerCard1.Text, f.lblComputerCard2.Text, f.lblComputerTotal.Text, f.lblPlayerCard1.Text, f.lblPlayerCard2.Text, f.lblPlayerTotal.Text}
    End Function

    <Fact> Public Sub NewDealsTwoCardsEachWithOneHidden()
        ' The game draws the player's two cards first, then the computer's shown card, then its
        ' hidden one.
        Deal(5, 10, 7, 0)
        f.MenuItem2.PerformClick()
        Assert.Equal({"7", "?", "?", "5", "10", "15"}, Shown())
        Assert.True(f.cmdHit.Enabled AndAlso f.cmdStand.Enabled)
    End Sub

    <Fact> Public Sub HitAddsACardToTheTotal()
        Deal(5, 9, 0, 0, 3)
        f.MenuItem2.PerformClick()
        ' After a hit, card 1 shows the previous total and card 2 the new card: 5 + 9 = 14, then
        ' 14 + 3 = 17.
        f.cmdHit.PerformClick()
        Assert.Null(said)
        Assert.Equal({"14", "3", "17"}, Shown().Skip(3))
        Assert.True(f.cmdHit.Enabled)
    End Sub

    ''' <summary>
    ''' Cards run player, player, computer, computer, then the computer's draws: in the fourth row
    ''' 10 + 6 = 16 is under 17, so it draws 10 and busts at 26.
    ''' </summary>
    <Theory>
    <InlineData("Player Wins!", "17", 10, 10, 10, 7)>
    <InlineData("Computer Wins!", "19", 10, 7, 10, 9)>
    <InlineData("Push!", "18", 10, 8, 10, 8)>
    <InlineData("Player Wins!", "26", 10, 9, 10, 6, 10)>
    <InlineData("Computer Wins!", "19", 10, 8, 1, 5, 10, 3)>
    Public Sub StandShowsTheHiddenCardAndTheComputerDrawsTo17(message As String, computerTotal As String, ParamArray cards As Integer())
        Deal(cards)
        f.MenuItem2.PerformClick()
        f.cmdStand.PerformClick()
        Assert.Equal(message, said)
        Assert.Equal(computerTotal, f.lblComputerTotal.Text)
        ' Only with four cards has the computer drawn nothing, so its second label still shows the
        ' revealed hidden card.
        If cards.Length = 4 Then Assert.Equal(CStr(cards(3)), f.lblComputerCard2.Text)
        Assert.False(f.cmdHit.Enabled OrElse f.cmdStand.Enabled)
    End Sub

    <Fact> Public Sub TwoAcesDealtMake12()
        Deal(1, 1, 1, 1)
        f.MenuItem2.PerformClick()
        ' Each ace shows as 11, but the pair totals 12, one of them counting 1.
        Assert.Equal({"11", "?", "?", "11", "11", "12"}, Shown())
    End Sub

    <Fact> Public Sub AcesCount11Then1AndABustEndsTheHand()
        ' Ace and 10 make 21; the hit ace would make 32, and both aces drop to 1 to reach 12; the
        ' next 10 gives 22.
        Deal(1, 10, 0, 0, 1, 10)
        f.MenuItem2.PerformClick()
        f.cmdHit.PerformClick()
        Assert.Null(said)
        Assert.Equal({"21", "11", "12"}, Shown().Skip(3))
        f.cmdHit.PerformClick()
        Assert.Equal("You busted, game over!", said)
        Assert.Equal("22", f.lblPlayerTotal.Text)
        Assert.False(f.cmdHit.Enabled OrElse f.cmdStand.Enabled)
    End Sub

    <Fact> Public Sub ExitEndsTheProgram()
        ' Runs this test assembly itself under mono, whose entry point is Main below; the quotes
        ' keep a path with spaces as one argument.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & New Uri(GetType(Form12Tests).Assembly.CodeBase).LocalPath & """") With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(60000))
        Assert.Equal(0, p.ExitCode)
    End Sub

    ' The child process of ExitEndsTheProgram: returns 1 unless File > Exit ends it first.
    Public Shared Function Main() As Integer
        Dim f As New Form1
        f.Show()
        f.MenuItem4.PerformClick()
        Return 1
    End Function
End Class
