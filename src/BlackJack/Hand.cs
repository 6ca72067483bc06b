#region Using Statements
using System.Collections.Generic;
using Microsoft.Xna.Framework.Graphics;
#endregion
namespace BlackJack
{
    public class Hand
    {
        public List<Card> cards = new List<Card>();
        public int score;
        public int aceCnt;
        int tempV;
        public bool bust;
        public bool blackJack;
        public bool disableBlackJack;

        //default Hand
        public Hand()
        {
            score = 0;
            aceCnt = 0;
            tempV = 0;
            blackJack = false;
            bust = false;
        }

        //copy constructor
        public Hand(Hand h)
        {
            score = 0;
            aceCnt = 0;
            tempV = 0;
            blackJack = false;
            bust = false;
            disableBlackJack = false;
            // A null hand gives an empty copy. Cards are shared, and flags start cleared.
            for (int i = 0; h != null && i < h.cards.Count; i++)
            {
                cards.Add(h.cards[i]);
            }
        }

        //add a card to the hand
        public void Add(Card c) 
        { 
            cards.Add(c); 
        }
        //this addition is temporary and useful for determining strategy
        public int tempAdd(int v)
        {
            bool b = bust;
            tempV = v;
            int s = CalcScore();
            // Only bust is undone after the trial card. The score field still holds the total that
            // included it.
            bust = b;
            tempV = 0;
            return s;
        }

        //clears the cards to reset a hand
        public void reset()
        {
            blackJack = false;
            bust = false;
            cards.Clear();
        }

        //calculates the score of the hand to the best of its ability
        public int CalcScore()
        {
            score = 0;
            aceCnt = 0;
            int val;
            foreach (Card c in cards)
            {
                val = c.value;
                // Jack, queen and king (11 to 13) count as 10.
                if (val > 10) val = 10;
                if (val == 1) aceCnt++;
                score += val;
            }
            if (tempV > 0)
            {
                if (tempV == 1) aceCnt++;
                score += tempV;
            }
            //check if you could make an Ace valued 11
            if (aceCnt > 0)
            {
                // Only one ace can ever be worth 11, so adding 10 once makes one ace 11. A+6 is 7,
                // so 17; A+A+9 is 11, so 21.
                if (score < 12) score += 10;
            }

            blackJack = false;
            // Blackjack only counts on exactly two cards, and never when disableBlackJack is set.
            if (score == 21 && cards.Count == 2 && !disableBlackJack)
                blackJack = true;
            // bust is only ever set here. reset() clears it and tempAdd puts it back as it was.
            if (score > 21)
                bust = true;

            return score;
        }
    }
}
