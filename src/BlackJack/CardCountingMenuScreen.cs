/*
 * Shows a "Card Counting" menu with a single Back entry. Selecting Back runs the same OnCancel
 * path as cancelling the menu, and Draw hands the rest of the drawing to the base menu screen.
 */
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    class CardCountingMenuScreen : MenuScreen
    {
        ContentManager content;

        /// <summary>
        /// Constructor.
        /// </summary>
        public CardCountingMenuScreen()
            : base("Card Counting")
        {
            MenuEntry Back = new MenuEntry("Back");
            // The entry reuses OnCancel, so selecting Back behaves exactly like cancelling this
            // menu.
            Back.Selected += OnCancel;
            MenuEntries.Add(Back);
        }

        public override void LoadContent()
        {
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");
        }

        #region Draw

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
