namespace BackJack
{
    /// <summary>
    /// Enumeration of states of a player's cards, used in delegate
    /// </summary>
    public enum PairState
    {
        /// <summary>
        /// None is 0, the default for any unassigned PairState value.
        /// </summary>
        None,
        Max,
        Color,
        Perfect
    }
}
