/*
 * Deals from several Deck objects as one shoe, tallies dealt cards by value for counting, and
 * reshuffles when every deck runs out. pick draws from a randomly chosen non-empty deck and either
 * adds the card to count or records it as the hole card. The copy constructor rebuilds the same
 * remaining cards and tally in new Deck objects, so a copy can be dealt from without touching the
 * source; Simulator makes such a copy for each trial.
 */
using System;
using System.Linq;

namespace BlackJack
{
    //usable version of Deck
    //tracks count
    class MultiDeck
    {
        public Deck[] decks;
        public Card holeCard;
        /// <summary>
        /// Ten tallies: a card of value v below 10 goes to index v - 1, and any value of 10 or more
        /// goes to index 9, so value 4 raises count[3].
        /// </summary>
        public int[] count;
        private int num;
        Random random;
        bool empty;
        public bool holeCardActive;
        public bool shuffleF; //do not allow bets after count is over
        //like in actual blackjack

        //copy constructor
        public MultiDeck(MultiDeck d)
        {
            this.num = d.num;
            this.count = new int[10];
            this.decks = new Deck[this.num];
            // The copy shares the source's Random rather than making a new one, so drawing from
            // either advances the same sequence.
            this.random = d.random;
            this.holeCard = new Card();
            this.holeCard = d.holeCard;
            this.empty = false;
            this.holeCardActive = d.holeCardActive;
            for (int i = 0; i < this.num; i++)
            {
                decks[i] = new Deck(this.random);
            }

            for (int j = 0; j < 10; j++)
            {
                this.count[j] = 0;
            }

            this.copyDeck(d);
            this.shuffleF = false;
        }
        
        public MultiDeck(int n, Random r) //number of decks
        {
            this.num = n;
            this.count = new int[10];
            this.decks = new Deck[this.num];
            this.random = r;
            this.holeCard = new Card();
            this.empty = false;
            this.holeCardActive = false;
            for (int i = 0; i < n; i++)
            {
                decks[i] = new Deck(r);
            }

            for (int i = 0; i < 10; i++)
            {
                this.count[i] = 0;
            }
        }


        public Card pull(int d, int c)
        {
            return decks[d].pull(c);
        }

        public void replace(Card c)
        {
            for (int i = 0; i < this.num; i++)
            {
                // Goes to the first deck that accepts the card; if none does, the card is not
                // added anywhere.
                if (decks[i].replace(c))
                {
                    return;
                }
            }

        }

        public void copyDeck(MultiDeck d) //copies cards from d to this
        {
            for (int i = 0; i < this.num; i++)
            {
                // Assumes 52 slots per deck and that d has at least as many decks as this one;
                // every card used in d is pulled here too, and recounted only if d had counted it.
                for (int j=0; j <52;j++)
                {
                    if (d.decks[i].used[j])
                    {
                        Card tempC = this.pull(i,j);
                        if(d.decks[i].cards[j].counted)
                        {
                            this.CountCard(tempC);
                        }
                    }
                }

            }
        }

        public Card pick(Boolean cnt ) //true counts the pull / false does not, false usually means not public (simulation)
        {
            Card t;
            // Retries with another random deck until a card comes back, skipping any deck flagged
            // empty.
            do
            {
                int i = random.Next(0, this.num);
                if(decks[i].empty)
                {
                    t = null;
                }
                else{
                    t = decks[i].pick(cnt);
                }
            } while (t == null);

            if (cnt)
            {
                int tV = t.value;
                t.counted = true;
                if (tV<10)
                {
                    count[tV - 1]++;
                }
                else
                {
                    count[9]++;
                }
            }
            else
            {
                setHoleCard(t); //the other player gets to see the hole card
            }

            this.empty = true; //cap empty case for all decks
            for (int i = 0; i < this.num; i++)
            {
                if (!decks[i].empty){ this.empty = false; }
            }

            // Once the last card is dealt all decks are reshuffled at once, so the returned card
            // drops out of the zeroed tally and shuffleF is raised.
            if (this.empty)
            {
                shuffle();
            }

            return t;
        }

        public void CountCard(Card c)
        {
            int tV = c.value;
            c.counted = true;
            if (tV < 10)
            {
                count[tV - 1]++;
            }
            else
            {
                count[9]++;
            }
        }

        //shuffles all decks, resets count array
        public void shuffle()
        {
            for (int i = 0; i < this.num; i++)
            {
                decks[i].shuffle();
            }

            for (int i = 0; i < 10; i++)
            {
                this.count[i] = 0;
            }
            this.holeCardActive = true;
            this.empty = false; //not empty
            this.shuffleF = true; //do not allow bets
        }

        public void setHoleCard(Card hc)
        {
            this.holeCard = hc;
            this.holeCardActive = false; //false hole card is no longer active
        }

    }
}
