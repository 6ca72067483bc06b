/*
 * Models one 52-card deck. It records which cards have been dealt and keeps a running tally of
 * dealt card values for counting. shuffle rebuilds the cards and clears the tally. pick draws a
 * random undealt card, pull takes a card by its position and replace puts one back, and each of
 * them updates used, num, empty and count together so the four stay consistent.
 */
using System;

namespace BlackJack
{
    class Deck
    {
        public Card[] cards;
        public bool[] used;
        /// <summary>
        /// Tally buckets: index v-1 holds values 1 to 9, and index 9 holds every value of 10 or
        /// more, so a card of value 12 adds to count[9].
        /// </summary>
        public int[] count;

        public int num;
        private Random random;
        public bool empty;
        public Deck(Random r)
        {
            random = r;

            cards = new Card[52];
            used = new bool[52];
            count = new int[10];
            shuffle();
        }

        /// <summary>
        /// Builds the cards in suit-major order, so the card of value v in suit s sits at position
        /// (s-1)*13 + (v-1); for example, suit 2 value 1 lands at 13. Fresh Card objects replace
        /// the old ones.
        /// </summary>
        public void shuffle()
        {
            num = 0;
            empty = false;

            for (int i = 0; i < 10; i++)  {count[i] = 0;}

            int j = 0;

            for (int i = 1; i < 5; i++)
            {
                for (int ii = 1; ii < 14; ii++)
                {
                    cards[j] = new Card(ii, (Suit)i);
                    used[j] = false;
                    j++;
                }
            }
        }
        /// <summary>
        /// v is a position from 0 to 51, not a card value. An already dealt position returns null;
        /// otherwise the card is marked dealt and is always tallied.
        /// </summary>
        public Card pull(int v)
        {
            Card c = new Card();
            
            if (used[v])
            {
                return null;
            }

            used[v] = true;
            num++;
            if (num == 52) { empty = true; }
            c = cards[v];

            CountCard(c);

            return c;
        }
        /// <summary>
        /// Finds the slot through c.index and only undoes the tally if the card was counted, so a
        /// card drawn with pick(false) goes back without touching count. Returns false when the
        /// slot was not marked dealt.
        /// </summary>
        public bool replace(Card c)
        {
            bool replaced = false;
            int index = c.index;

            if(used[index])
            {
                used[index] = false;

                int v = c.value;

                if (c.counted)
                {
                    if (v < 10)
                    {
                        count[v - 1]--;
                    }
                    else
                    {
                        count[9]--;
                    }
                }
                c.counted = false;

                num--;
                empty = false;
                replaced = true;
            }
            return replaced;
        }
        /// <summary>
        /// The empty check must come first: once all 52 cards are dealt, the retry loop below would
        /// never find a free position.
        /// </summary>
        public Card pick(bool cnt)
        {
            if (empty) { return null; }

            int r;
            do
            {
                r = random.Next(0, 52);
            } while (used[r]);

            used[r] = true;
            num++;

            if (num == 52)
            {
                empty = true;
            }

            //count the card
            if (cnt)
            {
                int v = cards[r].value;
                cards[r].counted = true;

                if (v < 10)
                {
                    count[v - 1]++;
                }
                else
                {
                    count[9]++;
                }
            }

            return cards[r];
        }

        /// <summary>
        /// Sets counted so that replace can later reverse exactly this tally.
        /// </summary>
        public void CountCard(Card c)
        {
            int v = c.value;
            c.counted = true;

            if (v < 10)
            {
                count[v - 1]++;
            }
            else
            {
                count[9]++;
            }
        }
    }
}
