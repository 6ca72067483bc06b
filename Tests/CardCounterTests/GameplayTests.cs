/*
 * Drives the card-counter game's GameplayScreen with key presses and frame steps from Harness, and
 * reads private fields by reflection to check hands, money, banners and whose turn it is. Play
 * opens a game from the main menu. FreePlay also clicks through the trial's opening messages, so
 * that a first hand is on the table and input is live. Tests then overwrite hands with Deal, act
 * with keys, and step a few hundred frames so the house plays and the hand settles. NextHand then
 * deals again. Deal is only used after FreePlay, once the first hand has been dealt behind the
 * messages.
 */
using System.Linq;
using BlackJack;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Input;
using Xunit;

public class GameplayTests : Harness
{
    /// <summary>
    /// The screen under test, set by Play. Every accessor below reads from it, so none of them can
    /// be used before Play.
    /// </summary>
    GameplayScreen g;

    Hand Hand(string name) { return F<Hand>(g, name); }
    MoneyHandler Money { get { return F<MoneyHandler>(g, "money"); } }
    int TutorialStep { get { return F<int>(g, "tCnt"); } }
    /// <summary>
    /// The turn field is read as an object and turned to text, so tests compare names such as
    /// "playerTurn", "houseTurn" and "splitTurn".
    /// </summary>
    string Turn { get { return F<object>(g, "wTurn").ToString(); } }
    /// <summary>
    /// Reads the named banner object, then that banner's own "words" string. The banners used here
    /// are mBanner, bannerP, bannerS, bannerO and banShuffle.
    /// </summary>
    string Words(string banner) { return F<string>(F<object>(g, banner), "words"); }

    /// <summary>
    /// Replaces a hand's cards with the given values in spades. CalcScore runs last so that the
    /// score reflects every added card.
    /// </summary>
    static void Deal(Hand h, params int[] values)
    {
        h.reset();
        foreach (int v in values)
            h.Add(new Card(v, Suit.Spades));
        h.CalcScore();
    }

    /// <summary>Main menu → Play Game (or Tutorial) through the loading screen.</summary>
    void Play(bool tutorial)
    {
        // Play Game is the first main-menu entry and is selected at start. Tutorial is second,
        // hence Down before Enter.
        Press(tutorial ? new[] { Keys.Down, Keys.Enter } : new[] { Keys.Enter });
        // Forty frames let the loading screen fade the menus off, so afterwards GameplayScreen is
        // the only screen left.
        Step(40);
        g = Assert.IsType<GameplayScreen>(Top);
        Assert.Equal(new[] { "GameplayScreen" }, Types);
    }

    /// <summary>Clicks through the trial's messages (the first hand is dealt behind them).</summary>
    void FreePlay()
    {
        Play(false);
        Press(Keys.H);
        Step(120);
        // The first H already took the step counter to 2, and the seven presses here, each
        // followed by 10 frames, take it to 9.
        Press(10, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H);
        Assert.Equal(9, TutorialStep);
    }

    void NextHand()
    {
        // H moves on from a settled hand, and 120 frames give the new deal time to finish.
        Press(Keys.H);
        Step(120);
    }

    [Fact]
    public void PlayGameInTrialStepsThroughTheMessagesWhileTheFirstHandIsDealt()
    {
        Play(false);
        Assert.StartsWith(" Welcome to Blackjack Card Counter.", Words("mBanner"));
        Press(Keys.H);
        // One H press moves the message counter to 2. The cards are then dealt during the next 120
        // frames.
        Assert.Equal(2, TutorialStep);
        Step(120);
        Assert.Equal(2, Hand("player").cards.Count);
        Assert.Equal(2, Hand("house").cards.Count);
        // Six more presses reach the trial message. Player input is still off here, so these
        // presses only advance the messages.
        Press(10, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H);
        Assert.StartsWith("You are playing the trial game.", Words("mBanner"));
        Assert.False(F<bool>(g, "inputActive"));
        Press(Keys.H);
        // This press turns input on without hitting. Only the press after it draws the third card.
        Assert.True(F<bool>(g, "inputActive"));
        Press(Keys.H);
        Assert.Equal(3, Hand("player").cards.Count);
    }

    [Fact]
    public void TutorialOfThePaidGameEndsInABoxBackToTheMainMenu()
    {
        // Switches to the paid game. Harness.Dispose sets trial mode back to true, so other tests
        // are not affected.
        Guide.IsTrialMode = false;
        Play(true);
        Press(Keys.H);
        Step(120);
        Press(10, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H, Keys.H);
        OkMessageBoxScreen box = Assert.IsType<OkMessageBoxScreen>(Top);
        Assert.StartsWith("That's it for the tutorial.", F<string>(box, "message"));
        // Exactly one box is pushed, even though H was pressed more times than there are messages.
        Assert.Single(Screens.OfType<OkMessageBoxScreen>());
        Press(Keys.Enter);
        Step(40);
        Assert.Equal(new[] { "BackgroundScreen", "MainMenuScreen" }, Types);
    }

    [Fact]
    public void HitAndStandPlayTheHandOutThenTheWagerMovesAndTheNextHandDeals()
    {
        FreePlay();
        // The player has 5 against the house's 19. One hit gives at most 16, so standing
        // afterwards must lose.
        Deal(Hand("player"), 2, 3);
        Deal(Hand("house"), 10, 9);
        Press(Keys.H);
        Assert.Equal(3, Hand("player").cards.Count);
        Press(Keys.Right);
        Assert.Equal(50, Money.wager);            // not while a hand is played
        Press(Keys.S);
        Assert.Equal("houseTurn", Turn);
        Step(300);
        Assert.Equal("Lose.", Words("bannerP"));
        // Losing the 50 wager: 1000 − 50 = 950.
        Assert.Equal(950, Money.money);

        // Between hands the wager moves in steps of 10: two Rights and one Left net one step, 50 →
        // 60.
        Press(Keys.Right, Keys.Right, Keys.Left);
        Assert.Equal(60, Money.wager);
        NextHand();
        Assert.Equal(2, Hand("player").cards.Count);
        Assert.False(F<bool>(g, "winnerPicked"));
    }

    [Fact]
    public void DoubleDownDoublesTheBetForExactlyOneCard()
    {
        FreePlay();
        // The player has 11 against the house's 19. The double-down card decides the outcome, so
        // money may end at 900, 1000 or 1100, i.e. the doubled wager of 100 lost, pushed or won.
        Deal(Hand("player"), 5, 6);
        Deal(Hand("house"), 10, 9);
        Press(Keys.D);
        Assert.Equal(100, Money.wager);
        Assert.Equal("Double Down", Words("bannerO"));
        Step(300);
        Assert.Equal(3, Hand("player").cards.Count);
        Assert.True(F<bool>(g, "winnerPicked"));
        Assert.Contains(Money.money, new[] { 900, 1000, 1100 });
        NextHand();
        // The wager goes back to 50 for the next hand, so doubling lasts for a single hand.
        Assert.Equal(50, Money.wager);
    }

    [Fact]
    public void SplitPlaysBothHands()
    {
        FreePlay();
        // Splitting a pair of 8s leaves one 8 in each hand.
        Deal(Hand("player"), 8, 8);
        Deal(Hand("house"), 10, 9);
        Press(Keys.P);
        Assert.Single(Hand("player").cards);
        Assert.Single(Hand("split").cards);
        Press(Keys.H);
        // The player hand is rigged to a pair again, to check that P is not honoured a second
        // time.
        Deal(Hand("player"), 8, 8);
        Press(Keys.P, Keys.S);                    // no second split
        Assert.Equal("splitTurn", Turn);
        Press(Keys.H, Keys.S);
        Assert.Equal("houseTurn", Turn);
        Step(300);
        // Each hand ends with two cards: the rigged 8,8 stood, and the split 8 plus one hit.
        Assert.Equal(2, Hand("player").cards.Count);
        Assert.Equal(2, Hand("split").cards.Count);
        Assert.Contains(Words("bannerP"), new[] { "Win!!", "Lose.", "Push" });
        Assert.Contains(Words("bannerS"), new[] { "Win!!", "Lose.", "Push" });
    }

    [Fact]
    public void InsuranceOnAnAcePaysAgainstBlackjackAndIsLostOtherwise()
    {
        FreePlay();
        Deal(Hand("player"), 10, 7);
        // The house holds 10 and an ace, so insurance is on offer.
        Deal(Hand("house"), 10, 1);
        Press(Keys.I);
        Assert.Equal("houseTurn", Turn);         // the house blackjack ends the hand at once
        Step(300);
        Assert.Equal("Insurance Paid", Words("bannerO"));
        // The lost 50 bet is offset by a 25 insurance bet paid 2:1: −50 + 2 × 25 = 0.
        Assert.Equal(1000, Money.money);         // bet lost, insurance paid 2:1

        NextHand();
        Deal(Hand("player"), 10, 7);
        Deal(Hand("house"), 9, 1);
        Press(Keys.I, Keys.S);
        Step(300);
        Assert.Equal("Insurance Lost", Words("bannerO"));
        // The player's 17 loses to the house's 20, and the 25 insurance bet is lost too: 1000 − 50
        // − 25 = 925.
        Assert.Equal(925, Money.money);

        NextHand();
        Deal(Hand("player"), 10, 7);
        Deal(Hand("house"), 9, 1);
        Press(Keys.S, Keys.I);                    // too late once the hole card shows
        Step(300);
        // No insurance is taken, so only the bet is lost: 925 − 50 = 875.
        Assert.Equal(875, Money.money);
    }

    [Fact]
    public void CSwapsInTheShoesFirstAceOnlyWhileItIsThere()
    {
        FreePlay();
        // The only thing checked is that after two presses the house's second card is an ace.
        Press(Keys.C, Keys.C);
        Assert.Equal(1, Hand("house").cards[1].value);
    }

    [Fact]
    public void OptionsShowOnlyWhileOIsHeld()
    {
        FreePlay();
        // HandleInput is called directly with O down. Skipping Press means no Step runs, so no
        // frame passes without the key.
        g.HandleInput(Down(Keys.O));
        Assert.True(F<bool>(g, "dOptions"));
        sm.Draw(new Microsoft.Xna.Framework.GameTime());
        // This update runs with no key held, which clears the flag.
        Step(1);
        Assert.False(F<bool>(g, "dOptions"));
    }

    [Fact]
    public void AnEmptyShoeIsShuffledUnderAShufflingBanner()
    {
        FreePlay();
        MultiDeck deck = F<MultiDeck>(g, "deck");
        // Empties the eight 52-card decks of the shoe except the last card of deck 0. Only decks 1
        // to 7 are flagged empty.
        for (int i = 0; i < 8; i++)
        {
            for (int j = 0; j < 52; j++)
                if (i > 0 || j < 51) deck.pull(i, j);
            deck.decks[i].empty = i > 0;
        }
        // Only one frame follows the press, so the shuffle is still under way when the banner is
        // checked.
        Press(1, Keys.H);
        Assert.Equal("Shuffling", Words("banShuffle"));
        Assert.True(deck.shuffleF);
        // A shuffle clears the running count.
        Assert.Equal(0, deck.count.Sum());
        Step(120);
        Assert.False(deck.shuffleF);
    }

    [Fact]
    public void EscapePausesAndGoToMainMenuReturnsToTheTitle()
    {
        FreePlay();
        Press(Keys.Escape);
        Assert.IsType<PauseMenuScreen>(Top);
        // The first pause entry resumes play, returning the same screen instance.
        Press(Keys.Enter);
        Assert.Same(g, Top);
        // The second pause entry leads to a confirmation box, and Enter accepts it.
        Press(Keys.Escape, Keys.Down, Keys.Enter);
        Assert.IsType<MessageBoxScreen>(Top);
        Press(Keys.Enter);
        Step(40);
        Assert.Equal(new[] { "BackgroundScreen", "MainMenuScreen" }, Types);
    }

    [Fact]
    public void DecideWinnerChecksBlackjacksAndBustsBeforeTotals()
    {
        Play(false);
        // decideWinner writes its result into the banner it is given, so the player banner is
        // passed.
        object bannerP = F<object>(g, "bannerP");
        // Each case gives the house cards, the player cards, the expected banner and the expected
        // money from 1000 with the 50 wager. A player blackjack against 19 pays 1.5 × 50, giving
        // 1075. When both hands bust, the player still loses.
        var cases = new[]
        {
            (new[] { 1, 13 }, new[] { 1, 12 }, "Push", 1000),
            (new[] { 10, 9 }, new[] { 1, 11 }, "Win!!", 1075),
            (new[] { 1, 13 }, new[] { 10, 9 }, "Lose.", 950),
            (new[] { 10, 6, 9 }, new[] { 10, 5, 9 }, "Lose.", 950),
            (new[] { 10, 6, 9 }, new[] { 10, 8 }, "Win!!", 1050),
            (new[] { 10, 9 }, new[] { 10, 8 }, "Lose.", 950),
            (new[] { 10, 8 }, new[] { 10, 9 }, "Win!!", 1050),
            (new[] { 10, 8 }, new[] { 9, 9 }, "Push", 1000),
        };
        foreach (var (house, player, word, money) in cases)
        {
            // Money is reset for every case, so each expected value starts from 1000.
            Money.money = 1000;
            Deal(Hand("house"), house);
            Deal(Hand("player"), player);
            Call(g, "decideWinner", Hand("player"), bannerP);
            // Compared as a tuple so that a failure shows both the banner and the money.
            Assert.Equal((word, money), (Words("bannerP"), Money.money));
        }
    }

    [Fact]
    public void PassToHouseWaitsSeventyCallsUnlessNow()
    {
        Play(false);
        // With now false, 70 calls leave the turn with the player and the 71st passes it to the
        // house.
        for (int i = 0; i < 70; i++)
            Call(g, "passToHouse", false);
        Assert.Equal("playerTurn", Turn);
        Call(g, "passToHouse", false);
        Assert.Equal("houseTurn", Turn);

        // The game data is reset first, so the immediate pass starts from a fresh hand.
        Call(g, "resetData");
        Call(g, "passToHouse", true);
        Assert.Equal("houseTurn", Turn);
    }

    [Fact]
    public void TheTrialEndsAfterTenFinishedHands()
    {
        FreePlay();
        for (int hand = 1; hand <= 10; hand++)
        {
            Assert.False(F<bool>(g, "trialOver"));
            Press(Keys.S);
            // Standing and then 300 frames let the house play and the hand settle.
            Step(300);
            Assert.True(F<bool>(g, "winnerPicked"));
            if (hand < 10) NextHand();
        }
        Assert.True(F<bool>(g, "trialOver"));
        // After the tenth hand, one H press with 120 frames takes the counter to 10.
        Press(120, Keys.H);
        Assert.Equal(10, TutorialStep);
        Assert.StartsWith("Thanks for playing.", Words("mBanner"));
        Assert.Empty(Hand("player").cards);           // and no further hand is dealt
    }
}
