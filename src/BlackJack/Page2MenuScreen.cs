/*
 * Second page of the rules tutorial, built like the first: a Next and Back menu over green felt
 * with a yellow block of rule text. Next pushes Page3MenuScreen, Back closes this screen through
 * the base OnCancel, and content comes from a ContentManager this screen creates on first load.
 * Draw paints the background, then the text, then hands over to MenuScreen for the entries and
 * title.
 */
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    class Page2MenuScreen : MenuScreen
    {
        ContentManager content;
        Texture2D backgroundTexture;
        SpriteFont font;

        public Page2MenuScreen()
            : base("Black Jack Basics")
        {

            MenuEntry nextMenuEntry = new MenuEntry("Next");
            MenuEntry backMenuEntry = new MenuEntry("Back");

            nextMenuEntry.Selected += nextMenuEntrySelected;

            backMenuEntry.Selected += OnCancel;

            MenuEntries.Add(nextMenuEntry);
            MenuEntries.Add(backMenuEntry);

        }

        public override void LoadContent()
        {
            // Created only once; later loads reuse the same manager and its cached assets.
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");

            backgroundTexture = content.Load<Texture2D>("Sprites\\greenFelt");
            font = content.Load<SpriteFont>("Font\\TutorialFont");
        }

        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Rectangle fullscreen = new Rectangle(0, 0, viewport.Width, viewport.Height);


            // TransitionAlpha used as a gray tint fades the felt from black up to full color
            // during screen transitions.
            byte fade = TransitionAlpha;
            
            spriteBatch.Begin();

            spriteBatch.Draw(backgroundTexture, fullscreen, new Color(fade, fade, fade));

            spriteBatch.End();

            spriteBatch.Begin();
            // The text is pre-broken into lines since DrawString does not wrap, and it starts
            // mid-sentence, finishing the wager limits line that ends the first page.
            string tutorialText = "is $200. The payout for most hands is 1:1, where the player\n" +
                                    "receives an amount equal to his bet if he wins. However, most\n" +
                                    "casinos give a higher payout if the player wins with a\n" +
                                    "BlackJack. In this game, the payout is 3:2 in this situation.\n\n" +
                                    "Play proceeds with  House dealing itself 1 card face down\n" +
                                    "and 1 card face up. The player is dealt 2 cards face up. The \n" +
                                    "player has the option to take additional cards (hit), one at a \n" +
                                    "time until he is satisfied with his hand or has gone over 21 \n" +
                                    "(bust). When satisied with his hand the player 'stands' and \n" +
                                    "the play proceeds to the House. The House plays according \n" +
                                    "to the 'House Rules.' In this simulation this means the \n" +
                                    "House will hit until it achieves a 17 or above. \n\n" +
                                    "The player has a few additional options that he may chose\n" +
                                    "before his first 'hit.' He may 'double down.' This doubles\n" +
                                    "his wager and he will received 1 (and only 1) more card.";
            // Draw string to SpriteBatch
            spriteBatch.DrawString( font, // Font to draw with
                                    tutorialText, // Text to draw
                                    new Vector2(450, 75), // Position of where to draw
                                    Color.Yellow, // Colour mask of text
                                    0f, // Rotation angle to draw at
                                    new Vector2(0f, 0f), // Origin of text (where to rotate around)
                                    1f, // Scale to draw with, uniform, so an X and Y value is valid
                                    SpriteEffects.None, 0f); // SpriteEffects to apply, and layer to draw it on

            // Must end before base.Draw, which begins its own batch on the same SpriteBatch;
            // calling Begin twice without End throws.
            spriteBatch.End();
            base.Draw(gameTime);
        }

        /// <summary>
        /// Forwards the selecting player's index so that player keeps control of the third page.
        /// </summary>
        private void nextMenuEntrySelected(object sender,PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new Page3MenuScreen(), e.PlayerIndex);
        }
    }
}
