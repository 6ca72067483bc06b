namespace BlackJack
{
    /// <summary>Starts the "Card Counter" game (Program.Main starts the other game).</summary>
    static class CardCounterProgram
    {
        static void Main()
        {
            using (GameStateManagementGame game = new GameStateManagementGame())
                game.Run();
        }
    }
}
