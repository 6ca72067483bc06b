/*
 * Presents a Help menu of three entries. Each entry's handler adds a new screen through the
 * ScreenManager and passes along the index of the player who made the selection. The screens it
 * adds are the basics pages, the house rules page or a fresh main menu. Entries are added to
 * MenuEntries in the order Basics, House Rules, Main Menu.
 */
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Media;

namespace BlackJack
{
    class HelpMenuScreen : MenuScreen
    {
        ContentManager content;

        /// <summary>
        /// Constructor.
        /// </summary>
        public HelpMenuScreen() : base("Help")
        {
            // Create our menu entries.
            MenuEntry BlackJackBasics = new MenuEntry("Black Jack Basics");
            MenuEntry HouseRules = new MenuEntry("House Rules");
            MenuEntry MainMenu = new MenuEntry("Main Menu");

            // Hook up menu event handlers.
            BlackJackBasics.Selected += BlackJackBasicsMenuEntrySelected;
            HouseRules.Selected += HouseRulesMenuEntrySelected;
            MainMenu.Selected += MainMenuEntrySelected;

            // Add entries to the menu.
            MenuEntries.Add(BlackJackBasics);
            MenuEntries.Add(HouseRules);
            MenuEntries.Add(MainMenu);
        }

        public override void LoadContent()
        {
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");
        }

        #region Handle Input
        void BlackJackBasicsMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new BlackJackBasicsMenuScreen(), e.PlayerIndex);
        }


        /// <summary>
        /// This handler does not call ExitScreen, so the Help screen stays in place under the new
        /// MainMenuScreen that it adds.
        /// </summary>
        void MainMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new MainMenuScreen(), e.PlayerIndex);
        }

        void HouseRulesMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new HouseRulesMenuScreen(), e.PlayerIndex);
        }
        #endregion

        #region Draw

        /// <summary>
        /// The Begin/End pair draws nothing itself; all visible output comes from base.Draw.
        /// </summary>
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;

            spriteBatch.Begin();

            spriteBatch.End();
            base.Draw(gameTime);
        }


        #endregion
    }
}
