/*
 * Suits start at 1, so Card's index formula subtracts one first.
 */
namespace BlackJack
{
    public enum Suit
    {
        Clubs = 1,
        Diamonds = 2,
        Hearts = 3,
        Spades = 4
    }
}
