namespace BackJack
{
    /// <summary>
    /// Game results for both player, used in delegate.
    /// </summary>
    public enum GameResult
    {
        /// <summary>
        /// WIN is 0, so an unassigned GameResult reads as a win.
        /// </summary>
        WIN,
        WINBJ,
        LOST,
        LOSTBJ,
        PUSH
    }
}
