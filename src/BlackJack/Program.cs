namespace BlackJack
{
#if WINDOWS || XBOX
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        static void Main(string[] args)
        {
            using (BlackJack game = new BlackJack())
            {
                game.Run();
            }
        }
    }
#endif
}
