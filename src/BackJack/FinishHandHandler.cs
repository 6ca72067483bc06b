namespace BackJack
{
    /// <summary>
    /// Delegate for finish hand
    /// </summary>
    public delegate void FinishHandHandler();
}
