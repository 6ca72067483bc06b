/*
 * Estimates how likely each final dealer total is, given the cards already seen in the shoe.
 * Dealer draw sequences come from text files. They are either weighted line by line as they are
 * read, or stored in one of ten tables by readFile(sr, t) and weighted later by calcOdds; both
 * fill prob indexed by final total. reset(c, d, h) loads the seen-card counts from a MultiDeck and
 * snapshots them. reset(c) then restores that snapshot before each sequence, so every sequence
 * starts from the same shoe.
 */
using System.IO;
using System;

namespace BlackJack
{
    class EstProb
    {
        /// <summary>
        /// Cards of each value 1 to 10 already out of the shoe; index 0 is unused. This is changed
        /// while walking a sequence and restored from refUsed.
        /// </summary>
        private int[] used;
        /// <summary>
        /// Indexed by card value 1 to 10 in calcNextCardProb, or by final dealer total (above 16)
        /// in readFile and calcOdds; 23 slots let index 22 fit.
        /// </summary>
        public double[] prob;
        string line;
        string[] data;
        /// <summary>
        /// Row counts and widths are fixed here, so a file loaded into table t must fit them.
        /// Unfilled cells stay 0, and calcOdds skips them.
        /// </summary>
        private int[][,] table;
        int[] refUsed;
        int refCardsLeft;
        /// <summary>
        /// Counts draws taken from a fresh full shoe once cardsLeft reaches 0, so long sequences
        /// still get a probability.
        /// </summary>
        int[] nextDeck;
        int nextCardsLeft;
        /// <summary>
        /// 0 means the hole card is unknown; otherwise it holds a value from 1 to 10.
        /// </summary>
        int holeCard;
        int sum;
        int decks;
        int cardsLeft;
        int upCard;
        int[] numCards;

        /// <summary>
        /// All three card totals start at decks*52; for 6 decks that is 312.
        /// </summary>
        public EstProb(int d)
        {
            prob = new double[23];
            used = new int[11];
            refUsed = new int[11];
            nextDeck = new int[11];

            numCards = new int[11];

            table = new int[10][,];

            table[0] = new int[4720, 13];
            table[1] = new int[10350, 12];
            table[2] = new int[6149, 12];
            table[3] = new int[3641, 11];
            table[4] = new int[2223, 11];
            table[5] = new int[1273, 10];
            table[6] = new int[796, 10];
            table[7] = new int[478, 9];
            table[8] = new int[319, 9];
            table[9] = new int[160, 8];


            sum = 0;

            decks = d;
            cardsLeft = decks * 52;
            refCardsLeft = decks * 52;
            nextCardsLeft = decks * 52;

            holeCard = 0;
        }
        /// <summary>
        /// Restores the snapshot taken by reset(c, d, h) and resets the fresh-shoe counters. Unlike
        /// that overload, it does not add c to used.
        /// </summary>
        public void reset(int c)
        {
            upCard = c;
            for(int i = 0; i < 11; i++)
            {
                used[i] = refUsed[i];
                nextDeck[i] = 0;
            }

            cardsLeft = refCardsLeft;
            nextCardsLeft = decks * 52;
        }
        /// <summary>
        /// Face cards are capped at 10 to match the value buckets. With one deck and 5 cards
        /// tallied in d.count, cardsLeft becomes 47. The snapshot is taken before the up card is
        /// added to used.
        /// </summary>
        public void reset(int c, MultiDeck d, Hand h)
        {
            if (d.holeCardActive)
            {
                holeCard = d.holeCard.value;
                if (holeCard > 10) { holeCard = 10; }
            }
            else { holeCard = 0; }
            cardsLeft = decks * 52;
        
            upCard = c;

            int totalUsed = 0;

            used[0] = 0; refUsed[0] = 0;

            for (int i = 1; i < 11; i++)
            {
                used[i] = d.count[i-1];
                refUsed[i] = used[i];
                numCards[i] = 4 * decks;
                totalUsed += used[i];

                nextDeck[i] = 0;
            }

            // Value 10 gets 16 cards per deck because 10, J, Q and K all count as 10.
            numCards[10] = 16 * decks;

            cardsLeft = (decks * 52) - totalUsed;
            refCardsLeft = cardsLeft;

            used[c]++;

            nextCardsLeft = decks * 52;
        }
        
        /// <summary>
        /// With one deck and nothing seen, prob[10] = 16/52 ≈ 0.308 and prob[1] = 4/52 ≈ 0.077.
        /// Unlike reset(c, d, h), this does not count the up card.
        /// </summary>
        public void calcNextCardProb(MultiDeck d)
        {
            clearProb();
            
                cardsLeft = decks * 52;
                int totalUsed = 0;

                used[0] = 0;
                for (int i = 1; i < 11; i++)
                {
                    used[i] = d.count[i - 1];
                    numCards[i] = 4 * decks;
                    totalUsed += used[i];
                }

                numCards[10] = 16 * decks;
                cardsLeft = (decks * 52) - totalUsed;

            for (int i = 1; i < 11; i++)
            {
                prob[i] = (numCards[i] - used[i]) / (double)cardsLeft;
            }
        }
        public void clearProb()
        {
            for (int i = 0; i < 23; i++) { prob[i] = 0; }
        }

        /// <summary>
        /// Each non-blank line is a space-separated sequence. 11 is read as an ace (1), and a
        /// number above 16 is the final total. The first card is not weighted; each later card
        /// multiplies p by remaining/cardsLeft and is then taken out of the shoe.
        /// </summary>
        public void readFile(System.IO.StreamReader sr)
        {
            line = sr.ReadLine();
            int c = 0;
            while (line != null)
            {
                if (line != null)
                {
                    data = line.Split(' ');

                    if (line != "")
                    {
                        c++;
                        double p = 1;
                        
                        int count = 0;

                        // Resetting per line weighs every sequence against the same shoe, so
                        // earlier lines do not deplete it. For example, with 50 cards left and no
                        // 6s used, drawing a 6 multiplies p by 4/50 = 0.08, then used[6] becomes 1
                        // and cardsLeft becomes 49.
                        reset(upCard);
                        sum = 0;
                        foreach (string s in data)
                        {
                            if (s != "")
                            {
                                int v = Convert.ToInt16(s.Trim());

                                if (v == 11) { v = 1; }

                                if (v > 16)
                                {
                                    sum = v;
                                }
                                else
                                {
                                    if (count > 0)
                                    {
                                        double cp;

                                        if (cardsLeft > 0)
                                        {
                                            int n = numCards[v] - used[v];
                                            if (n > 0)
                                            {
                                                cp = n / (double)cardsLeft;
                                                used[v]++;
                                                cardsLeft--;
                                            }
                                            else
                                            {
                                                // A value with no copies left gives cp 0, which
                                                // zeroes this line's weight.
                                                cp = 0;
                                            }
                                        }
                                        else
                                        {
                                            // Once the shoe is exhausted, draws are weighted
                                            // against a fresh full shoe tracked in nextDeck and
                                            // nextCardsLeft.
                                            cp = (numCards[v] - nextDeck[v]) / (double)nextCardsLeft;
                                            nextDeck[v]++;
                                            nextCardsLeft--;
                                        }

                                        p = p * cp;
                                    }
                                    
                                    count++;
                                }
                            }
                        }
                        // If the line has no value above 16, sum stays 0 and p is added to
                        // prob[0].
                        prob[sum] += p;
                    }
                }
                line = sr.ReadLine();
                
            }
        }
        /// <summary>
        /// Stores the line's values as row i of table[t], in column order. A file with more rows or
        /// values than table t holds throws IndexOutOfRangeException, and a non-numeric token makes
        /// Convert.ToInt16 throw FormatException.
        /// </summary>
        public void readFile(System.IO.StreamReader sr, int t)
        {
            line = sr.ReadLine();
            int i = 0;

            while (line != null)
            {
                if (line != null)
                {
                    data = line.Split(' ');

                    if (line != "")
                    {       
                        int count = 0;

                        foreach (string s in data)
                        {
                            if (s != "")
                            {
                                int v = Convert.ToInt16(s.Trim());
                                if (v == 11) { v = 1; }

                                table[t][i, count] = v;
                                count++;
                            }
                        }
                        i++;
                    }
                }
                line = sr.ReadLine();
            }
        }
        /// <summary>
        /// Weights every row of table[t]. Column 1 is never weighted. When the hole card is known,
        /// column 0 must match it, giving a factor of 1 or 0; otherwise column 0 is weighted like
        /// any draw. Zero cells are padding.
        /// </summary>
        public void calcOdds(int t)
        {
            clearProb();

            int rows = table[t].GetLength(0);
            int columns = table[t].GetLength(1);

            for (int i = 0; i < rows; i++)
            {
                reset(upCard);
                double p = 1;
                int sum = 0;

                for (int j = 0; j < columns; j++)
                {
                    if (j != 1)
                    {
                        double cp = 0;

                        int v = table[t][i, j];

                            if ((j == 0) && (holeCard > 0))
                            {
                                if (v == holeCard) { cp = 1; }
                                else { cp = 0; }
                                p = p * cp;
                            }
                            else if (v != 0)
                            {
                                if (v > 16) { sum = v; }
                                else {
                                    if (cardsLeft > 0)
                                    {
                                        int n = numCards[v] - used[v];
                                        if (n > 0)
                                        {
                                            cp = n / (double)cardsLeft;
                                            used[v]++;
                                            cardsLeft--;
                                        }
                                        else
                                        {
                                            // No copies left means this row is impossible; cp also
                                            // stays 0, so p remains 0.
                                            p = 0;
                                        }
                                    }
                                    else
                                    {
                                        cp = (numCards[v] - nextDeck[v]) / (double)nextCardsLeft;
                                        nextDeck[v]++;
                                        nextCardsLeft--;
                                    }

                                    p = p * cp;
                                }
                            }
                    }
                }
                
                // Rows with no final total are skipped; the weights of all rows ending on the same
                // total are summed.
                if(sum > 0) { prob[sum] += p; }
            }
        }
    }
}
