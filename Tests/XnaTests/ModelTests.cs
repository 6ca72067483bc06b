/*
 * Unit tests of the XNA game's model classes, run without any screen. They cover hand scoring,
 * single and multi-deck drawing with the card count, the house-odds tables against the Simulator,
 * and the money handler. Cards builds a scored hand of hearts. Tables loads ten table files from
 * the Content folder into one EstProb, file i into slot i − 1. Fixed Random seeds make the draws
 * repeat from run to run.
 */
using System;
using System.IO;
using System.Linq;
using BlackJack;
using Xunit;

namespace XnaTests
{
    public class ModelTests
    {
        static Hand Cards(params int[] values)
        {
            var h = new Hand();
            foreach (int v in values) h.Add(new Card(v, Suit.Hearts));
            h.CalcScore();
            return h;
        }

        [Fact]
        public void HandScoresAcesBlackjackAndBust()
        {
            // An ace counts 11 while that keeps the total at 21 or less: 1,1,9 gives 11 + 1 + 9 =
            // 21.
            Assert.Equal(17, Cards(1, 6).score);              // soft
            Assert.Equal(17, Cards(1, 6, 10).score);          // the ace drops to 1
            Assert.Equal(21, Cards(1, 1, 9).score);
            Assert.True(Cards(1, 12).blackJack);              // a queen counts 10
            Assert.False(Cards(7, 7, 7).blackJack);
            Hand bust = Cards(10, 9, 5);
            Assert.True(bust.bust);
            Hand h = Cards(10, 9);
            // tempAdd returns the total with an extra 4 (19 + 4 = 23) but leaves the hand not
            // bust.
            Assert.Equal(23, h.tempAdd(4));
            Assert.False(h.bust);
        }

        [Fact]
        public void DeckPicksPullsReplacesAndRunsOut()
        {
            var d = new Deck(new Random(3));
            Card c = d.pick(true);
            Assert.True(c.counted && d.used[c.index]);
            // The count is indexed by card value minus one, with values capped at 10.
            Assert.Equal(1, d.count[Math.Min(c.value, 10) - 1]);
            Card hole = d.pick(false);
            Assert.False(hole.counted);
            Assert.Equal(1, d.count.Sum());
            // Pulling a card already out returns null, and replacing works only once.
            Assert.Null(d.pull(c.index));                      // already out
            Assert.True(d.replace(c));
            Assert.False(d.replace(c));
            Assert.Equal(0, d.count.Sum());
            Assert.True(d.replace(hole));                      // never counted: the count stays
            Assert.Equal(0, d.count.Sum());
            Assert.Equal(c, d.pull(c.index));
            while (!d.empty) Assert.NotNull(d.pick(true));
            // Drawing until empty yields all 52 cards. After that, pick returns null.
            Assert.Equal(52, d.num);
            Assert.Null(d.pick(true));
            var e = new Deck(new Random(3));
            // Emptying the deck by pulls also sets the empty flag.
            for (int i = 0; i < 52; i++) e.pull(i);
            Assert.True(e.empty);                              // so pick does not search forever
            Assert.Null(e.pick(true));
        }

        [Fact]
        public void MultiDeckHoleCardCopyAndReshuffle()
        {
            var d = new MultiDeck(2, new Random(5));
            Card hole = d.pick(false);
            // The uncounted pick is kept as the shoe's hole card and is not counted.
            Assert.Same(hole, d.holeCard);
            Assert.False(d.holeCardActive);
            Assert.Equal(0, d.count.Sum());
            d.pick(true);
            // A copy made now has the same count, with the hole card still left out.
            Assert.Equal(d.count, new MultiDeck(d).count);     // the hole card stays uncounted
            d.CountCard(hole);
            var copy = new MultiDeck(d);
            Assert.Equal(d.count, copy.count);
            Assert.Equal(2, copy.decks.Sum(k => k.num));
            copy.replace(hole);
            // Replacing the hole card in the copy takes one off the drawn total, from 2 to 1.
            Assert.Equal(1, copy.decks.Sum(k => k.num));
            // The loop draws the rest of the 104 cards in two decks. The final draw clears the
            // count and the drawn totals and sets both flags.
            for (int i = 2; i < 104; i++) d.pick(true);    // the last card reshuffles the shoe
            Assert.Equal(0, d.count.Sum());
            Assert.Equal(0, d.decks.Sum(k => k.num));
            Assert.True(d.shuffleF && d.holeCardActive);
        }

        static EstProb Tables()
        {
            var e = new EstProb(1);
            for (int i = 1; i < 11; i++)
                using (var sr = File.OpenText(Path.Combine(AppContext.BaseDirectory, "Content", "BJ_" + i + ".txt")))
                    e.readFile(sr, i - 1);
            return e;
        }

        [Fact]
        public void HouseOddsFromTheTablesMatchTheSimulator()
        {
            EstProb e = Tables();
            var random = new Random(7);
            for (int up = 1; up <= 10; up++)
            {
                var deck = new MultiDeck(1, random);
                var house = new Hand();
                house.Add(deck.pick(false));
                // Takes a card of the up value from deck 0. If that card went to the hole, the one
                // 13 indices later is taken instead.
                Card upCard = deck.pull(0, up - 1) ?? deck.pull(0, up + 12);
                deck.CountCard(upCard);
                house.Add(upCard);
                e.reset(up, deck, house);
                e.calcOdds(up - 1);
                // Simulates 20,000 house hands from the same deck and hand. Each total from 17 to
                // 21 must be within 0.02 of the tables, and the table totals plus the simulated
                // bust share must come to about 1.
                var sim = new Simulator(20000, deck, house, random);
                sim.runSims(-1);
                for (int s = 17; s < 22; s++) Assert.InRange(e.prob[s] - sim.prob[s], -0.02, 0.02);
                Assert.InRange(e.prob.Skip(17).Take(5).Sum() + sim.prob[22], 0.97, 1.03);
            }
        }

        [Fact]
        public void HouseOddsKnownCases()
        {
            EstProb e = Tables();
            // Up card 10 and only tens and one 7 left: the hole card is a ten 15 times in 16.
            var deck = new MultiDeck(1, new Random(1));
            for (int v = 1; v <= 10; v++)
                for (int n = 0; n < (v == 10 ? 1 : v == 7 ? 3 : 4); n++) deck.CountCard(new Card(v, Suit.Clubs));
            e.reset(10, deck, new Hand());
            e.calcOdds(9);
            Assert.Equal(15 / 16.0, e.prob[20], 9);
            Assert.Equal(1 / 16.0, e.prob[17], 9);
            // Hole card known (from before a reshuffle): a ten under a 7 stands on 17.
            deck.shuffle();
            deck.holeCard = new Card(10, Suit.Spades);
            e.reset(7, deck, new Hand());
            e.calcOdds(6);
            // With the hole card known to be 10 under a 7, the house has 17 with certainty, and
            // all probabilities sum to 1.
            Assert.Equal(1, e.prob[17], 9);
            Assert.Equal(1, e.prob.Sum(), 9);
        }

        [Fact]
        public void MoneyWinLoseDoubleAndReset()
        {
            var m = new MoneyHandler { money = 1000, wager = 50 };
            m.lose();
            // A loss takes the wager of 50: 1000 → 950.
            Assert.Equal(950, m.money);
            m.doubleDown();
            m.doubleDown();
            // Two calls to doubleDown leave the wager at 100, not 200.
            Assert.Equal(100, m.wager);
            m.win();
            // The doubled wager is won, 950 + 100 = 1050, and reset returns the wager to 50.
            Assert.Equal(1050, m.money);
            m.reset();
            Assert.Equal(50, m.wager);
        }
    }
}
