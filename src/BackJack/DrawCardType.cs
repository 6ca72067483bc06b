namespace BackJack
{
    /// <summary>
    /// Types of draw card fucntions, used in delegate
    /// </summary>
    public enum DrawCardType
    {
        /// <summary>
        /// Normal is 0, so an unassigned DrawCardType reads as Normal.
        /// </summary>
        Normal,
        Double,
        Split
    }
}
