using System;

namespace BackJack
{
    /// <summary>
    /// Delegate for when player hand is 21 or busted
    /// </summary>
    public delegate void PlayerHandForcedStayHandler();
}
