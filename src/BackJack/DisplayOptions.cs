using System;

namespace BackJack
{
    /// <summary>
    /// Delegate for updating button values
    /// </summary>
    public delegate void DisplayOptionsHandler(int box, CardHand playerHand, bool splited = false);
}
