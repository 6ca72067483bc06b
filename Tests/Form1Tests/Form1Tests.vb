Imports System.Threading
Imports BlackJack

Public Class Form1Tests
    ''' <summary>
    ''' Rank names in order; a name's index plus 1 gives its rank from 1 to 13, and Math.Min(c, 10)
    ''' then scores Jack, Queen and King as 10.
    ''' </summary>
    Private Shared ReadOnly Names As String() = {"Ace", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Jack", "Queen", "King"}
    Private f As form1
    ''' <summary>
    ''' Counts the modal windows closed during a test; the fresh class instance for each test starts
    ''' it at 0.
    ''' </summary>
    Private msgs As Integer

    ' Plays on a fresh STA thread: VB keeps default form instances per thread, so My.Forms.form1 (the
    ' window Main runs and frmStats reads) is new for each test. A timer closes each MsgBox the game shows.
    Private Sub Play(body As Action)
        ' An exception thrown on the worker thread is kept here and rethrown on the test thread,
        ' the one xUnit watches.
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    f = My.Forms.form1
                                    f.Show()
                                    Application.DoEvents()
                                    ' The timer lives on the same thread as the form, so it ticks
                                    ' inside the modal loop of each MsgBox and can close it.
                                    Using tm As New Windows.Forms.Timer With {.Interval = 5}
                                        AddHandler tm.Tick, Sub()
                                                                ' ToList copies the windows first, since closing one
                                                                ' changes OpenForms.
                                                                For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                                                    msgs += 1
                                                                    d.Close()
                                                                Next
                                                            End Sub
                                        tm.Start()
                                        body()
                                    End Using
                                Catch ex As Exception
                                    err = ex
                                End Try
                                ' Closes every window left on this thread, whether the body passed
                                ' or failed, so nothing of one test carries into the next.
                                For Each o In Application.OpenForms.Cast(Of Form)().ToList()
                                    o.Close()
                                Next
                            End Sub)
        ' Windows Forms needs a single-threaded apartment thread.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' The test waits here until the thread's body and cleanup have finished.
        t.Join()
        ' ToString keeps the worker's own stack trace in the message.
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    Private Sub Bust()
        Do
            ' Keeps hitting until Hit turns off, which the tests treat as the end of the hand.
            f.btnHit.PerformClick()
        Loop While f.btnHit.Enabled
    End Sub

    Private Function Cards() As Integer
        ' Counts visible card pictures, leaving out the title picture.
        Return f.Controls.OfType(Of PictureBox)().Count(Function(p) p.Visible AndAlso p IsNot f.picTitle)
    End Function

    <Fact>
    Public Sub Hit_DealsCardsUntilBustEndsHand()
        Play(Sub()
                 ' Each hit must add one "You Draw" line and leave exactly one card picture
                 ' visible.
                 Do
                     Dim n = f.lstDraw.Items.Count
                     f.btnHit.PerformClick()
                     Assert.StartsWith("You Draw ", f.lstDraw.Items(n))
                     Assert.Equal(1, Cards())
                 Loop While f.btnHit.Enabled
                 ' A hand ended by hits alone must have gone over 21, shown by one message box and
                 ' a final "You Bust".
                 Assert.True(CInt(f.txtHand.Text) > 21)
                 Assert.Equal(1, msgs)
                 Assert.Equal("You Bust", f.lstDraw.Items(f.lstDraw.Items.Count - 1))
                 Assert.Equal("1", f.txtLoseCount.Text)
                 Assert.True(f.btnClear.Enabled And Not f.btnStand.Enabled And Not f.mnuOptions.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub Stand_DealerDrawsTo17AndCountsResult()
        Play(Sub()
                 f.btnHit.PerformClick()
                 f.btnStand.PerformClick()
                 Dim dealer = CInt(f.txtDealer.Text)
                 ' The dealer stops at 17 or more; its last draw comes from 16 or less and adds at
                 ' most 10 once an ace drops, so it ends at 26 at most.
                 Assert.InRange(dealer, 17, 26)
                 ' One card (at most 11) never ties a dealer at 17 or more.
                 Assert.Equal(If(dealer > 21, "Dealer Busts, You Win", "You Lose, Please Try Again"), f.lstDraw.Items(f.lstDraw.Items.Count - 1))
                 ' Each finished hand adds one to exactly one of the two counts.
                 Assert.Equal(If(dealer > 21, "1", "0"), f.txtWinCount.Text)
                 Assert.Equal(If(dealer > 21, "0", "1"), f.txtLoseCount.Text)
                 Assert.Equal(1, msgs)
                 Assert.True(f.btnClear.Enabled And Not f.btnHit.Enabled And Not f.btnStand.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub Again_StartsNextHandAndCountsGame()
        Play(Sub()
                 Bust()
                 f.btnClear.PerformClick()
                 Assert.Equal("1", f.txtGames.Text)
                 Assert.Equal(1, f.PubGames)
                 ' Both the draw list and the card pictures are empty after Again.
                 Assert.Equal(0, f.lstDraw.Items.Count + Cards())
                 Assert.True(f.btnHit.Enabled And Not f.btnStand.Enabled And Not f.btnClear.Enabled)
                 f.btnHit.PerformClick()
                 ' One card on a fresh hand: from 2 for a Two up to 11 for an ace.
                 Assert.InRange(CInt(f.txtHand.Text), 2, 11)
             End Sub)
    End Sub

    <Fact>
    Public Sub PlayAgainAndFileNew_ResetTheMatchAfterBankruptcy()
        Play(Sub()
                 ' Starting at 100, each bust costs 50, so two busts reach 0 and bankrupt the
                 ' player.
                 f.mnuStarting100.PerformClick()
                 Bust()
                 f.btnClear.PerformClick()
                 Bust()
                 Assert.Equal("0", f.txtDollars.Text)
                 Assert.True(f.lblBankrupt.Visible And f.btnNew.Visible And Not f.btnClear.Enabled)
                 ' New restores the starting 100 and clears the loss count; File > New then does
                 ' the same in the middle of a match.
                 f.btnNew.PerformClick()
                 Assert.False(f.lblBankrupt.Visible Or f.btnNew.Visible)
                 Assert.Equal("100", f.txtDollars.Text)
                 Assert.Equal("0", f.txtLoseCount.Text)
                 Assert.True(f.btnHit.Enabled And f.mnuOptions.Enabled)
                 Bust()
                 f.MnuFileNew.PerformClick()
                 Assert.Equal("100", f.txtDollars.Text)
                 Assert.Equal(0, f.LoseCount + f.lstDraw.Items.Count)
                 Assert.True(f.btnHit.Enabled And f.mnuOptions.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub FileNew_CountsAFinishedHandOnce()
        Play(Sub()
                 ' File > New before a hand or after one card counts no game; after a bust the
                 ' first File > New counts it and the second adds nothing.
                 f.MnuFileNew.PerformClick()
                 f.btnHit.PerformClick()
                 f.MnuFileNew.PerformClick()
                 Assert.Equal("0", f.txtGames.Text)
                 Bust()
                 f.MnuFileNew.PerformClick()
                 f.MnuFileNew.PerformClick()
                 Assert.Equal("1", f.txtGames.Text)
                 Assert.Equal(1, f.PubGames)
             End Sub)
    End Sub

    <Theory, InlineData(5), InlineData(10)>
    Public Sub GameType_FirstToEndsMatchAtThatManyLosses(n As Integer)
        Play(Sub()
                 If n = 5 Then f.mnuMatch5.PerformClick() Else f.mnuMatch10.PerformClick()
                 Assert.Equal("Game Mode: First to " & n, f.txtMode.Text)
                 ' Starting at n - 2 losses, the first bust gives n - 1 and the match goes on; the
                 ' second gives n and ends it. With n = 5: 3, then 4, then 5.
                 f.LoseCount = n - 2
                 Bust()
                 Assert.False(f.lblLoser.Visible)
                 f.btnClear.PerformClick()
                 Bust()
                 Assert.True(f.lblLoser.Visible And f.btnNew.Visible And Not f.btnClear.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub GameType_FreePlayHasNoLimit()
        Play(Sub()
                 ' Switching from First to 5 to Free Play must drop the limit, so a fifth loss
                 ' still leaves Again on.
                 f.mnuMatch5.PerformClick()
                 f.mnuMatchInfinite.PerformClick()
                 Assert.Equal("Game Mode: Free Play", f.txtMode.Text)
                 Assert.False(f.txtDollars.Visible)
                 f.LoseCount = 4
                 Bust()
                 Assert.Equal("5", f.txtLoseCount.Text)
                 Assert.True(f.btnClear.Enabled And Not f.lblLoser.Visible)
             End Sub)
    End Sub

    ' 0 is Points Mode itself, which starts at the default 1000.
    <Theory, InlineData(0), InlineData(1000), InlineData(500), InlineData(100)>
    Public Sub PointsModeAndStartingAmount_SetBalanceThatABustCuts(amount As Integer)
        Play(Sub()
                 ' Each bust takes 50 from the starting balance, for example 500 to 450.
                 Dim start = If(amount = 0, 1000, amount)
                 Select Case amount
                     Case 0 : f.mnuMatchPoints.PerformClick()
                     Case 1000 : f.mnuStarting1000.PerformClick()
                     Case 500 : f.mnuStarting500.PerformClick()
                     Case 100 : f.mnuStarting100.PerformClick()
                 End Select
                 Assert.Equal("Game Mode: Points", f.txtMode.Text)
                 Assert.True(f.txtDollars.Visible)
                 Assert.Equal(CStr(start), f.txtDollars.Text)
                 Bust()
                 Assert.Equal(CStr(start - 50), f.txtDollars.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Awards_UnlockAtTheirThresholdsOnAgain()
        Play(Sub()
                 Dim awards = {f.mnuAwards1, f.mnuAwards2, f.mnuAwards3, f.mnuAwards4, f.mnuAwards5}
                 f.mnuMatchPoints.PerformClick()
                 Bust()
                 ' The counts are set directly after the bust; with 49 wins and 9999 the first
                 ' Again unlocks no award, with 52 wins and 10000 the second unlocks all five.
                 f.WinCount = 49 : f.LoseCount = 13 : f.txtGames.Text = "98" : f.txtDollars.Text = "9999"
                 f.btnClear.PerformClick()
                 Assert.False(awards.Any(Function(m) m.Enabled))
                 Bust()
                 f.WinCount = 52 : f.LoseCount = 13 : f.txtDollars.Text = "10000"
                 f.btnClear.PerformClick()
                 Assert.True(awards.All(Function(m) m.Enabled))
             End Sub)
    End Sub

    <Fact>
    Public Sub Statistics_ShowsCountsAndTimeThenBackReturnsToGame()
        Play(Sub()
                 Bust()
                 f.btnClear.PerformClick()
                 ' At 59 minutes 59 seconds, the next second of the play clock rolls over to an
                 ' hour; the loop pumps messages for up to three seconds until PubHourTimer shows
                 ' it.
                 f.PubMinTimer = 59 : f.PubSecTimer = 59
                 Dim limit = Now.AddSeconds(3)
                 Do While f.PubHourTimer = 0 AndAlso Now < limit
                     Application.DoEvents()
                     Thread.Sleep(10)
                 Loop
                 f.MenuItem1.PerformClick()
                 Dim s = Application.OpenForms.OfType(Of frmStats)().Single()
                 Assert.False(f.Visible)
                 Assert.Equal({"0", "1", "1"}, {s.txtWins.Text, s.txtLoss.Text, s.txtGames.Text})
                 ' One hour and zero minutes; the seconds are not checked.
                 Assert.StartsWith("1 : 0 : ", s.txtPlayed.Text)
                 s.btnBack.PerformClick()
                 ' The statistics window hides the game while it is open; Back shows and enables
                 ' the game and hides itself.
                 Assert.True(f.Visible And f.Enabled And Not s.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersion()
        Play(Sub()
                 f.mnuAbout.PerformClick()
                 Dim a = Application.OpenForms.OfType(Of frmAbout)().Single()
                 ' The About window shows the game's version label with "Version " in front.
                 Assert.Equal("Version " & f.lblVersion.Text, a.lblVersion.Text)
                 a.btnOK.PerformClick()
                 Assert.Empty(Application.OpenForms.OfType(Of frmAbout)())
             End Sub)
    End Sub

    <Fact>
    Public Sub AceRule_ElevenWhileItFitsThenOne()
        Play(Sub()
                 ' soft is true while an ace in the hand still counts 11; seen collects which ace
                 ' cases have occurred.
                 Dim seen As New HashSet(Of String), soft = False
                 For i = 1 To 3000
                     ' A finished hand turns Hit off; Again then starts a new one with no soft
                     ' ace.
                     If Not f.btnHit.Enabled Then f.btnClear.PerformClick() : soft = False
                     Dim before = Val(f.txtHand.Text), n = f.lstDraw.Items.Count
                     f.btnHit.PerformClick()
                     Dim c = Array.IndexOf(Names, CStr(f.lstDraw.Items(n)).Split(" "c).Last()) + 1
                     ' The model: an ace is 11 when the hand is under 11, else 1; other cards
                     ' score their rank, capped at 10. Example: 8, then an ace, makes a soft 19.
                     Dim sum = before + If(c = 1, If(before < 11, 11, 1), Math.Min(c, 10))
                     If c = 1 Then seen.Add(If(before < 11, "11", "1")) : soft = soft Or before < 11
                     ' Over 21 with a soft ace, the ace drops to 1 once: A + 5 = 16 soft, then a
                     ' 10 makes 26, which drops to 16.
                     Dim down = sum > 21 AndAlso soft
                     If down Then
                         sum -= 10 : soft = False : seen.Add("down")
                         Assert.Equal("Your Ace now has the value of 1", f.lstDraw.Items(n + 1))
                     End If
                     Assert.Equal(sum, Val(f.txtHand.Text))
                     ' The card, the downgrade note, then a bust's blank line and "You Bust".
                     Assert.Equal(1 - CInt(down) - 2 * CInt(sum > 21), f.lstDraw.Items.Count - n)
                     ' Stops once all three cases have been seen and more than 300 hits have been
                     ' checked.
                     If seen.Count = 3 AndAlso i > 300 Then Exit For
                 Next
                 Assert.Equal(3, seen.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub AceRule_DealerAceAlsoDropsToOne()
        Play(Sub()
                 Dim down = False
                 For i = 1 To 1000
                     f.btnHit.PerformClick()
                     ' n marks where the dealer's lines start, so only this hand's "Dealer Draws"
                     ' lines are replayed.
                     Dim n = f.lstDraw.Items.Count, sum = 0, soft = False
                     f.btnStand.PerformClick()
                     For Each item In f.lstDraw.Items.Cast(Of String)().Skip(n).Where(Function(s) s.StartsWith("Dealer Draws "))
                         Dim c = Array.IndexOf(Names, item.Split(" "c).Last()) + 1
                         soft = soft Or (c = 1 AndAlso sum < 11)
                         ' The same ace rule as the player's, replayed over the dealer's drawn
                         ' cards starting from 0.
                         sum += If(c = 1, If(sum < 11, 11, 1), Math.Min(c, 10))
                         If sum > 21 AndAlso soft Then sum -= 10 : soft = False : down = True
                     Next
                     Assert.Equal(sum, Val(f.txtDealer.Text))
                     f.btnClear.PerformClick()
                     ' Repeats hands until a dealer ace has dropped to 1, for up to 1000 hands.
                     If down Then Exit For
                 Next
                 Assert.True(down)
             End Sub)
    End Sub

    <Fact>
    Public Sub MatchEnd_WinningTheLimitHandWinsTheMatch()
        Play(Sub()
                 f.mnuMatch5.PerformClick()
                 For i = 1 To 300
                     ' Setting 4 wins before each hand in First to 5 means the first won hand
                     ' gives 5 and ends the match; lost hands are retried, up to 300.
                     f.WinCount = 4 : f.LoseCount = 0
                     f.btnClear.PerformClick()
                     f.btnHit.PerformClick()
                     f.btnStand.PerformClick()
                     If f.lblWinner.Visible Then Exit For
                 Next
                 Assert.True(f.lblWinner.Visible And f.btnNew.Visible And Not f.btnClear.Enabled)
                 ' The match result is expected as the first line of the draw list.
                 Assert.Equal("You Win the Match", f.lstDraw.Items(0))
             End Sub)
    End Sub

    ' Hands hit to 17 or more; each settles the balance by its result: -50, 0 (draw), +50, or +300 for 21.
    <Fact>
    Public Sub Points_HandResultsMoveTheBalance()
        Play(Sub()
                 f.mnuMatchPoints.PerformClick()
                 Dim seen As New HashSet(Of Double)
                 For i = 1 To 400
                     ' Resetting the balance to 1000 before each hand makes the change this hand's
                     ' alone.
                     f.txtDollars.Text = "1000"
                     Do
                         f.btnHit.PerformClick()
                     Loop While f.btnHit.Enabled AndAlso Val(f.txtHand.Text) < 17
                     f.btnStand.PerformClick()
                     Dim hand = Val(f.txtHand.Text), dealer = Val(f.txtDealer.Text)
                     ' A bust loses even when the dealer also busts; a tie is checked before 21,
                     ' so 21 against 21 gives 0, and only a winning 21 pays 300.
                     Dim expected = If(hand > 21 OrElse (dealer <= 21 AndAlso dealer > hand), -50, If(hand = dealer, 0, If(hand = 21, 300, 50)))
                     Assert.Equal(expected, Val(f.txtDollars.Text) - 1000)
                     seen.Add(expected)
                     f.btnClear.PerformClick()
                     ' Stops once all four outcomes have been seen, for up to 400 hands.
                     If seen.Count = 4 Then Exit For
                 Next
                 Assert.Equal(4, seen.Count)
             End Sub)
    End Sub
End Class
