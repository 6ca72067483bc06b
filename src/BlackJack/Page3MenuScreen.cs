/*
 * A rules page titled "Black Jack Basics" that fills the viewport with green felt, writes a fixed
 * block of rules text over it, then lets the base menu draw its entries. Help adds a new
 * HelpMenuScreen, and Back is wired to OnCancel. Content comes from a ContentManager this screen
 * creates on its first LoadContent.
 */
using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    class Page3MenuScreen : MenuScreen
    {
        ContentManager content;
        Texture2D backgroundTexture;
        SpriteFont font;

        public Page3MenuScreen()
            : base("Black Jack Basics")
        {
            MenuEntry Help = new MenuEntry("Help");

            MenuEntry Back = new MenuEntry("Back");
           
            Help.Selected += HelpMenuEntrySelected;
            Back.Selected += OnCancel;

            MenuEntries.Add(Help);
            MenuEntries.Add(Back);
        }

        public override void LoadContent()
        {
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");


            backgroundTexture = content.Load<Texture2D>(@"Sprites\greenFelt");
            font = content.Load<SpriteFont>(@"Font\TutorialFont");
        }

        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Rectangle fullscreen = new Rectangle(0, 0, viewport.Width, viewport.Height);
            byte fade = TransitionAlpha;

            spriteBatch.Begin();

            // The felt is tinted with the transition byte in every color channel, so it darkens
            // toward black while the screen fades in or out.
            spriteBatch.Draw(backgroundTexture, fullscreen, new Color(fade, fade, fade));


            spriteBatch.End();

            // The second batch starts after the felt batch ends, so the text is drawn on top of
            // the background.
            spriteBatch.Begin();


            // The line breaks are written into the string because DrawString does not wrap, so the
            // layout is fixed by these \n breaks.
            String s = "If the player's first 2 cards are the same, he may split. This \ndivides the cards into two hands that the player plays \nindividually with a few additional rules. 1) Doubling down and \nsplitting on these individual hands are not allowed. 2) If the\nsplit cards were aces, the player can only take one additional\ncard per hand. And BlackJacks on the split hands payout at 1:1\ninstead of the 3:2 on normal hands.\n\nLastly, if the the House has an ace as its up card, the player may\nbe concerned that the House will get a Blackjack because cards\nwill a value of 10 are the most common ones in the deck. In this\nsituation, the player can make a side bet called 'insurance.' \nIt is a bet of 1/2 the value of the player's wager that pays out\n 2:1 if the House has a Blackjack. If the House does not have\nBlackJack, the player loses the wager and he plays his hand as \nas usual.";

            // A fixed pixel position that is not derived from the viewport size.
            Vector2 position = new Vector2(450, 75);

            // Rotation 0, zero origin, scale 1 and layer 0 draw the same as the plain overload.
            // The yellow color ignores TransitionAlpha, so the text stays at full brightness while
            // the felt fades.
            spriteBatch.DrawString(font, s, position, Color.Yellow, 0, new Vector2(0, 0), 1.0f, SpriteEffects.None, 0.0f);


            spriteBatch.End();
            // Called after the text batch ends, so whatever the base menu draws lands over the
            // felt and the text.
            base.Draw(gameTime);
        }

        #region Handle Input
        void HelpMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new HelpMenuScreen(), e.PlayerIndex);
        }

        #endregion
    }
}
