/*
 * Represents one playing card as a face value from 1 to 13, a Suit, a display rank string, a
 * counted flag and an index. The value-and-suit constructor derives rank through calculateRank and
 * computes index from suit and value. The default constructor gives the Ace of Clubs with index 0,
 * matching that formula. Hand.CalcScore reads value directly, scoring 11–13 as 10 and 1 as an ace.
 */
#region Using Statements
#endregion
namespace BlackJack
{
    public class Card
    {
        public Suit suit;
        public int value;
        public string rank;
        public bool counted; //for computer's count

        //for textures..., with values at discretion
        public int index;

        //default
        public Card()
        {
            value = 1;
            suit = Suit.Clubs;
            rank = "A";
            counted = false;
            index = 0;
        }

        //constructor
        public Card(int v, Suit s)
        {
            value = v;
            suit = s;
            calculateRank();
            counted = false;
            // Maps each suit to a block of 13, giving 0–51 for valid inputs: Hearts (3) Queen (12)
            // is 2*13+11 = 37, Spades King is 51.
            index = ((int)s-1)*13+v-1;
        }

        //calculate the correct rank of the card
        public void calculateRank()
        {
            // A value outside 1–13 matches no case, so rank keeps its prior value, which is null
            // when called from the constructor.
            switch (value)
            {
                case (1):
                    rank = "A";
                    break;
                case (2):
                    rank = "2";
                    break;
                case (3):
                    rank = "3";
                    break;
                case (4):
                    rank = "4";
                    break;
                case (5):
                    rank = "5";
                    break;
                case (6):
                    rank = "6";
                    break;
                case (7):
                    rank = "7";
                    break;
                case (8):
                    rank = "8";
                    break;
                case (9):
                    rank = "9";
                    break;
                case (10):
                    rank = "10";
                    break;
                case (11):
                    rank = "J";
                    break;
                case (12):
                    rank = "Q";
                    break;
                case (13):
                    rank = "K";
                    break;
            }
        }
    }
}
