/*
 * Drives the blackjack table game one frame at a time through a subclass. The subclass reads the
 * table's private fields by reflection and feeds input in two ways: keys through the keyboard's
 * non-public SetKeys, and buttons through an SDL virtual joystick. All tests share one instance,
 * reset through Initialize before each test, so parallel runs are turned off to keep one window
 * and one keyboard state.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using BlackJack;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Input;
using Xunit;
using Table = BlackJack.BlackJack;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace XnaTests
{
    /// <summary>The table game run frame by frame through its own Update and Draw, with keys fed
    /// to MonoGame's keyboard state (needs a display: run under xvfb-run).</summary>
    class TestTable : Table
    {
        /// <summary>
        /// Static, so it is invoked with a null target and a one-argument array holding the list of
        /// keys that are down.
        /// </summary>
        static readonly MethodInfo setKeys =
            typeof(Keyboard).GetMethod("SetKeys", BindingFlags.NonPublic | BindingFlags.Static);
        /// <summary>
        /// Every frame advances game time by 1/60 second, so Until's 3000-frame limit is 50 seconds
        /// of play.
        /// </summary>
        readonly GameTime time = new GameTime(TimeSpan.Zero, TimeSpan.FromSeconds(1 / 60.0));

        /// <summary>One window for all tests; each test starts the table afresh through Initialize.</summary>
        public static readonly TestTable Shared = new TestTable();

        /// <summary>
        /// Attaches a virtual joystick with six axes, 15 buttons and no hats, then opens it by the
        /// index that the attach returned.
        /// </summary>
        TestTable()
        {
            pad = SDL_JoystickOpen(SDL_JoystickAttachVirtual(1, 6, 15, 0));
            // The joystick is opened before this first frame, and this frame also sets up the game
            // before any test calls Update.
            RunOneFrame();
        }

        /// <summary>
        /// Initialize starts a fresh table on the shared window without creating a new one.
        /// </summary>
        public void Restart() => Initialize();

        /// <summary>
        /// Reads a private instance field of the base table by name; a misspelt name makes GetField
        /// return null, and the GetValue call on it throws.
        /// </summary>
        public T F<T>(string name) =>
            (T)typeof(Table).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(this);
        public Hand Player => F<Hand>("player");
        public Hand Split => F<Hand>("split");
        public Hand House => F<Hand>("house");
        public MultiDeck Deck => F<MultiDeck>("deck");
        public MoneyHandler Money => F<MoneyHandler>("money");
        /// <summary>
        /// Turns the turn field into its name, so tests compare strings such as "playerTurn".
        /// </summary>
        public string Turn => F<object>("wTurn").ToString();

        /// <summary>
        /// Drawing is optional; most steps only need Update, and Until passes true where the shown
        /// frames should also be drawn.
        /// </summary>
        public void Frame(bool draw = false)
        {
            Update(time);
            if (draw) Draw(time);
        }

        public void Press(Keys k)
        {
            // Holds the key for exactly one frame and releases it the next, so two Press calls in
            // a row count as two separate presses.
            setKeys.Invoke(null, new object[] { new List<Keys> { k } });
            Frame();
            setKeys.Invoke(null, new object[] { new List<Keys>() });
            Frame();
        }

        [DllImport("libSDL2-2.0.so.0")] static extern int SDL_JoystickAttachVirtual(int type, int axes, int buttons, int hats);
        [DllImport("libSDL2-2.0.so.0")] static extern IntPtr SDL_JoystickOpen(int index);
        [DllImport("libSDL2-2.0.so.0")] static extern int SDL_JoystickSetVirtualButton(IntPtr pad, int button, byte down);
        [DllImport("libSDL2-2.0.so.0")] static extern void SDL_JoystickUpdate();
        readonly IntPtr pad;

        /// <summary>Presses button 0 (A) or 1 (B) of an SDL virtual game controller, which the
        /// first RunOneFrame made known to MonoGame.</summary>
        public void PadPress(int button)
        {
            // The button state reaches the game only after SDL_JoystickUpdate, and a release frame
            // follows, as with Press.
            SDL_JoystickSetVirtualButton(pad, button, 1);
            SDL_JoystickUpdate();
            Frame();
            SDL_JoystickSetVirtualButton(pad, button, 0);
            SDL_JoystickUpdate();
            Frame();
        }

        public void Until(Func<bool> done, bool draw = false)
        {
            // Checks done before each frame, so nothing runs if it already holds; the assertion
            // fails if 3000 frames pass without it.
            for (int i = 0; i < 3000 && !done(); i++) Frame(draw);
            Assert.True(done());
        }

        /// <summary>
        /// Runs frames until the newHand flag clears, which is when both hands hold their opening
        /// cards.
        /// </summary>
        public void Deal() => Until(() => !F<bool>("newHand"));

        public static void Give(Hand h, params int[] values)
        {
            // Replaces the hand's cards with spades of the given values and scores them again,
            // without using the shoe.
            h.reset();
            foreach (int v in values) h.Add(new Card(v, Suit.Spades));
            h.CalcScore();
        }

        /// <summary>
        /// Exposes decideWinner so results can be checked without playing the house turn.
        /// </summary>
        public void Decide(Hand h) => decideWinner(h);
    }

    public class TableTests
    {
        /// <summary>
        /// xUnit builds a new TableTests for each test, but all of them share the one TestTable.
        /// </summary>
        readonly TestTable t = TestTable.Shared;

        /// <summary>
        /// Resets the shared table before every test, so no test sees another's hands, wager or
        /// money.
        /// </summary>
        public TableTests() { t.Restart(); }

        [Fact]
        public void DealsCardByCardAndFillsTheTables()
        {
            // The house gets its first card before the player gets any.
            t.Until(() => t.House.cards.Count == 1);
            Assert.Empty(t.Player.cards);
            t.Deal();
            Assert.Equal(2, t.House.cards.Count);
            Assert.Equal(2, t.Player.cards.Count);
            Assert.False(t.House.cards[0].counted);           // the hole card is face down
            // Four cards are dealt but the face-down hole card is not counted yet, which leaves 3.
            Assert.Equal(3, t.Deck.count.Sum());
            Assert.True(t.F<bool>("inputActive"));
            double[] house = t.F<EstProb>("prob").prob;
            // House totals 17 to 21 are its standing outcomes; the rest of the array is bust.
            double stand = house.Skip(17).Take(5).Sum();
            Assert.InRange(stand, 0.3, 0.999);
            // The house draws below 17, so it never ends on those totals.
            Assert.Equal(0, house.Take(17).Sum());
            Assert.Equal(1, t.F<double[]>("playerProb").Sum(), 6);
        }

        [Fact]
        public void HitAddsACardAndBustPassesTheTurn()
        {
            t.Deal();
            TestTable.Give(t.Player, 2, 3);
            // Counted after Give, which bypasses the shoe, so the one hit adds exactly one card.
            int used = t.Deck.count.Sum();
            t.Press(Keys.H);
            Assert.Equal(3, t.Player.cards.Count);
            Assert.Equal(used + 1, t.Deck.count.Sum());
            Assert.Equal("playerTurn", t.Turn);

            // 10, 10 and an ace make 21, so the next hit busts whatever card comes.
            TestTable.Give(t.Player, 10, 10, 1);
            TestTable.Give(t.Split, 5);
            t.Press(Keys.H);                                   // bust: the split hand plays next
            Assert.True(t.Player.bust);
            Assert.Equal("splitTurn", t.Turn);
            TestTable.Give(t.Split, 10, 10, 1);
            t.Press(Keys.H);
            Assert.True(t.Split.bust);
            Assert.Equal("houseTurn", t.Turn);
            Assert.False(t.F<bool>("inputActive"));
        }

        [Fact]
        public void StandGoesToTheSplitHandThenTheHouse()
        {
            t.Deal();
            // Giving the split hand a card makes the split turn take place after the player
            // stands.
            TestTable.Give(t.Split, 4);
            t.Press(Keys.S);
            Assert.Equal("splitTurn", t.Turn);
            t.Press(Keys.S);
            Assert.Equal("houseTurn", t.Turn);
        }

        [Fact]
        public void PadButtonsWaitForTheDeal()
        {
            t.Until(() => t.House.cards.Count == 1);
            t.PadPress(0);
            t.PadPress(1);
            Assert.Empty(t.Player.cards);
            Assert.Equal("playerTurn", t.Turn);
            t.Deal();
            TestTable.Give(t.Player, 2, 3);
            t.PadPress(0);                                     // A hits, B stands
            Assert.Equal(3, t.Player.cards.Count);
            t.PadPress(1);
            Assert.Equal("houseTurn", t.Turn);
        }

        [Fact]
        public void StandingEndsInputForTheHouseTurn()
        {
            t.Deal();
            // After standing, the D and P presses are ignored: the wager stays 50 and no split is
            // made.
            TestTable.Give(t.Player, 10, 8);
            TestTable.Give(t.House, 10, 6);
            t.Press(Keys.S);
            t.Press(Keys.D);
            t.Press(Keys.P);
            Assert.Equal(50, t.Money.wager);
            Assert.Empty(t.Split.cards);
        }

        [Fact]
        public void DoubleDoublesTheWagerForOneCard()
        {
            t.Deal();
            TestTable.Give(t.Player, 5, 6);
            t.Press(Keys.D);
            // A double takes the 50 wager to 100 and deals exactly one card.
            Assert.Equal(100, t.Money.wager);
            Assert.Equal(3, t.Player.cards.Count);
            Assert.Equal("houseTurn", t.Turn);
            t.Press(Keys.D);                                   // three cards: no second double
            Assert.Equal(3, t.Player.cards.Count);
            t.Until(() => t.Player.cards.Count == 0, true);    // next hand: the wager is back
            Assert.Equal(50, t.Money.wager);
        }

        [Fact]
        public void SplitMakesTwoHandsPlayedInTurn()
        {
            t.Deal();
            // A pair of eights can be split.
            TestTable.Give(t.Player, 8, 8);
            t.Press(Keys.P);
            Assert.Single(t.Player.cards);
            Assert.Single(t.Split.cards);
            // Each split hand keeps one eight.
            Assert.Equal(8, t.Split.score);
            t.Press(Keys.H);
            Assert.Equal(2, t.Player.cards.Count);
            t.Press(Keys.P);                                   // no second split
            t.Press(Keys.D);                                   // nor a double after one
            Assert.Single(t.Split.cards);
            // The wager is still 50, so the double after the split was refused.
            Assert.Equal(50, t.Money.wager);
            t.Press(Keys.S);
            t.Press(Keys.H);
            Assert.Equal(2, t.Split.cards.Count);
        }

        [Fact]
        public void ASplitHandStoodOnOneCardIsJudgedOnThatCard()
        {
            t.Deal();
            // A jack and an ace split into two hands of one card each.
            TestTable.Give(t.Player, 11, 1);
            TestTable.Give(t.House, 10, 10);
            t.Press(Keys.P);
            t.Press(Keys.S);                                   // the odds probe the lone ace
            t.Press(Keys.S);
            t.Until(() => t.F<bool>("winnerPicked"));
            Assert.Equal(11, t.Split.score);
            // Both single-card hands lose to the house's 20: 1000 - 50 - 50 = 900.
            Assert.Equal(900, t.Money.money);                  // J and A both lose to 20
        }

        [Fact]
        public void TRunsTheSimulationOnTheTableShoe()
        {
            t.Deal();
            int[] before = (int[])t.Deck.count.Clone();
            t.Press(Keys.T);
            // The simulation's totals form a full distribution, and none of it falls below 17.
            double[] p = t.F<Simulator>("sim").prob;
            Assert.Equal(1, p.Sum(), 6);
            Assert.Equal(0, p.Take(17).Sum());
            Assert.Equal(before, t.Deck.count);                // the real shoe is not used up
        }

        [Fact]
        public void ORecalculatesTheHouseOdds()
        {
            t.Deal();
            double[] house = t.F<EstProb>("prob").prob;
            double[] before = (double[])house.Clone();
            // Counting eight more tens changes the shoe, but the house odds stay stale until O is
            // pressed.
            for (int i = 0; i < 8; i++) t.Deck.CountCard(new Card(10, Suit.Hearts));
            Assert.Equal(before, house);
            t.Press(Keys.O);
            Assert.NotEqual(before, house);
        }

        [Fact]
        public void HouseDrawsTo17ThenResultMoneyAndNextHand()
        {
            t.Deal();
            TestTable.Give(t.Player, 10, 10);
            TestTable.Give(t.House, 10, 6);
            t.Press(Keys.S);
            t.Until(() => t.F<bool>("winnerPicked"));
            Hand h = t.House;
            var beforeLast = new Hand(h);
            // Dropping the last card shows the house was under 17 before its final draw.
            beforeLast.cards.RemoveAt(h.cards.Count - 1);
            Assert.True(h.cards.Count > 2 && h.score >= 17 && beforeLast.CalcScore() < 17);
            // With the player on 20, the player wins if the house busts or ends below 20, and
            // pushes on 20.
            bool win = h.score > 21 || h.score < 20, push = h.score == 20;
            Assert.Equal(win, t.F<bool>("playerWins"));
            Assert.Equal(push, t.F<bool>("push"));
            Assert.Equal(!win && !push, t.F<bool>("houseWins"));
            // A win or loss moves the 1000 start by the 50 wager.
            Assert.Equal(win ? 1050 : push ? 1000 : 950, t.Money.money);
            // Frames are drawn while the result message shows and then clears.
            t.Until(() => t.Player.cards.Count == 0, true);    // the message goes, a new hand starts
            Assert.False(t.F<bool>("playerWins") || t.F<bool>("push") || t.F<bool>("houseWins"));
            t.Deal();
            Assert.Equal(2, t.Player.cards.Count);
        }

        /// <summary>
        /// The money column is the change from 1000; a blackjack pays 1.5 × 50 = 75.
        /// </summary>
        [Theory]
        [InlineData(new[] { 1, 13 }, new[] { 10, 1 }, "push", 0)]      // both blackjack
        [InlineData(new[] { 1, 13 }, new[] { 10, 10 }, "playerWins", 75)]      // blackjack pays 3:2
        [InlineData(new[] { 10, 8, 5 }, new[] { 10, 6, 9 }, "houseWins", -50)] // player bust first
        [InlineData(new[] { 10, 8 }, new[] { 10, 9 }, "houseWins", -50)]
        [InlineData(new[] { 10, 8 }, new[] { 10, 6, 9 }, "playerWins", 50)]    // house bust
        [InlineData(new[] { 10, 8 }, new[] { 10, 8 }, "push", 0)]
        public void DecideWinner(int[] player, int[] house, string flag, int money)
        {
            t.Deal();
            TestTable.Give(t.Player, player);
            TestTable.Give(t.House, house);
            t.Decide(t.Player);
            Assert.True(t.F<bool>(flag));
            Assert.Equal(1000 + money, t.Money.money);
            // Deciding the winner reveals the hole card, and it is counted then.
            Assert.True(t.House.cards[0].counted);             // the hole card is counted once shown
        }
    }
}
