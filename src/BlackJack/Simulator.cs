/*
 * Estimates the distribution of the dealer's final total by Monte Carlo: each trial copies the
 * stored hand and MultiDeck, draws until the total reaches 17 or more, and tallies the result.
 * prob then holds the share of trials ending at each total, with 17 to 21 for standing totals and
 * 22 for every bust.
 */
using System;

namespace BlackJack
{
    class Simulator
    {
        private MultiDeck deck;
        private Hand simHand;
        private Card holeCard;

        private int num;
        private int nDecks;
        private int[] counts;
        public double[] prob;

        private void resetCounts()
        {
            for (int i = 0; i < 23; i++)
            {
                this.counts[i] = 0;
                this.prob[i] = 0;
            }
        }
        public Simulator(int n,int d,Random r)
        {
            this.num = n;
            this.nDecks = d;
            this.deck = new MultiDeck(d,r);
            this.simHand = new Hand();
            this.holeCard = new Card();
            this.holeCard = null;
            this.counts = new int[23];
            this.prob = new double[23];
            this.resetCounts();
              
        }
        
        public Simulator(int n, MultiDeck d, Hand h, Random r)
        {
            this.num = n;
            this.deck = d;
            this.simHand = new Hand(h);
            this.holeCard = new Card();
            this.holeCard = null;
            this.counts = new int[23];
            this.prob = new double[23];
            this.resetCounts();

        }
        public void pull(int v)
        {
            // Takes the card at index v - 1 of the first deck; the MultiDeck given to the second
            // constructor is stored, not copied, so this removes the card from the caller's deck
            // as well.
            this.simHand.Add(this.deck.pull(0,v-1));
        }

        public void runSims(int t)
        {
            //pull the extra card here
            //t= -1 is double down/ stand on another
            
            if(t >= 0)
            {
                this.pull(t); //pull count
            }

            this.resetCounts();
            for (int i = 0; i < this.num; i++)
            {
                Hand drawHand = new Hand(this.simHand);
                MultiDeck simDeck = new MultiDeck(this.deck);
                int score;

                // When holeCardActive is false the hand's first card is put back into the copied
                // deck and dropped from the hand, so the trial deals it fresh.
                if (!simDeck.holeCardActive)
                {
                    simDeck.replace(drawHand.cards[0]);
                    drawHand.cards.RemoveAt(0);
                }
                
                score = drawHand.CalcScore();
                while (score < 17)
                {
                    drawHand.Add(simDeck.pick(true));
                    score = drawHand.CalcScore();
                }
                //all busts are gathered in the 22 case
                if( score < 22){
                    this.counts[score]+=1;
                }else
                    {
                        this.counts[22]+=1;
                    }
            }
            for(int i = 0; i < 23; i++)
            {
                // For example, 300 busts in 1000 trials gives prob[22] = 0.3; indices below 17
                // stay 0 because the loop only stops at 17 or more.
                this.prob[i] = (double)this.counts[i]/this.num;
            }
        }

    }
}
