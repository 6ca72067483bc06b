/*
 * Tracks a player's bankroll and wager as integers. A hand is settled by calling win, winBlackjack
 * or lose, each of which moves money by the current wager. reset then restores any doubled wager
 * before the next hand.
 */
namespace BlackJack
{
    class MoneyHandler
    {
        /// <summary>
        /// Starts at 0. increaseWager raises it by 10 while it is under 200, and decreaseWager
        /// lowers it by 10 while it is above 10.
        /// </summary>
        public int wager;
        public int money;
        private int tempWager;
        public bool doubled;
        public bool insured;

        public MoneyHandler()
        {
            money = 0;
            wager = 0;
            tempWager = 0;
            doubled = false;
            insured = false;
        }

        public void win()
        {
            money += wager;
        }

        public void winBlackjack()
        {
            // Pays 3:2 and truncates: a wager of 10 adds 15, and a wager of 15 adds 22 because
            // 22.5 is cut to an int.
            money += (int)((3.0 / 2.0) * wager);
        }

        public void lose()
        {
            money -= wager;
        }

        public void doubleDown()
        {
            if (!doubled)
            {
                // The pre-double wager is saved so reset can restore it, and doubled blocks a
                // second doubling until reset runs.
                tempWager = wager;
                wager *= 2;
                doubled = true;
            }
        }

        public void increaseWager()
        {
            if (wager < 200)
                wager += 10;
        }

        public void decreaseWager()
        {
            if (wager > 10)
                wager -= 10;
        }

        public int checkInsurance(bool houseBlackJack)
        {
            int message = 0;

            if (insured)
            {
                if (houseBlackJack)
                {
                    money += wager;
                    message = 1;
                }
                else
                {
                    // The side bet is half the wager, using integer division, so a wager of 15
                    // loses 7. A house blackjack instead adds the full wager, which is 2:1 on that
                    // half.
                    money -= wager / 2;
                    message = 2;
                }
            }

            // Cleared in every case so one insurance bet is settled only once. The return value is
            // 0 if not insured, 1 if the bet won and 2 if it lost.
            insured = false;
            return message;
        }

        public void insure()
        {
            insured = true;
        }

        public void reset()
        {
            // A tempWager of 0 means no double-down happened this hand. insured is not cleared
            // here; only checkInsurance clears it.
            if (tempWager > 0)
            {
                wager = tempWager;
                tempWager = 0;
            }

            doubled = false;
        }
    }
}
