/*
 * First page of the rules tutorial: a menu with Next and Back drawn over a green felt background
 * and a block of yellow rule text. Next pushes Page2MenuScreen, whose text picks up mid-sentence
 * where this page's ends, and Back closes this screen through the base OnCancel. Content is loaded
 * through a ContentManager the screen creates itself, and Draw paints the background and text
 * before letting MenuScreen draw the entries and title on top.
 */
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    class BlackJackBasicsMenuScreen : MenuScreen
    {

        ContentManager content;
        Texture2D backgroundTexture;
        SpriteFont font;

        public BlackJackBasicsMenuScreen()
            : base("Black Jack Basics")
        {

            MenuEntry nextMenuEntry = new MenuEntry("Next");
            MenuEntry backMenuEntry = new MenuEntry("Back");

            nextMenuEntry.Selected += page2MenuEntrySelected;

            backMenuEntry.Selected += OnCancel;

            MenuEntries.Add(nextMenuEntry);
            MenuEntries.Add(backMenuEntry);

        }


        //Loads images for the background
        public override void LoadContent()
        {
            // The manager is created once, on first load, from the game's service provider with
            // Content as the root folder.
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");

            backgroundTexture = content.Load<Texture2D>("Sprites\\greenFelt");
            font = content.Load<SpriteFont>("Font\\TutorialFont");
        }

        //Draws background images
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Rectangle fullscreen = new Rectangle(0, 0, viewport.Width, viewport.Height);


            // Used as all three color channels, TransitionAlpha darkens the felt toward black
            // while the screen fades in or out and shows it at full brightness once the transition
            // ends.
            byte fade = TransitionAlpha;

            spriteBatch.Begin();

            spriteBatch.Draw(backgroundTexture, fullscreen, new Color(fade, fade, fade));

            spriteBatch.End();
            spriteBatch.Begin();
            // Line breaks are written into the string by hand because DrawString does not wrap, so
            // each line must fit the space to the right of x = 450.
            string tutorialText = "Blackjack is a common casino game played between the House \n" +
                                   "and a player. The player attempts to get a higher valued \n" +
                                   "hand than the House without going over 21. The value of the\n" +
                                   "hand is determined by adding the values of each card. Face \n"+
                                   "cards are worth 10 points, aces have a value of either 11 \n"+
                                   "or 1, and the other cards are worth their rank value (2 thru 10).\n\n" +
                                   "The player automatically loses if he goes bust even if the\n" +
                                   "House busts as well. The player wins if his hand has a greater\n" +
                                   "value than the House. If the values are the same, there is no \n" +
                                   "winner (push). A Blackjack, consisting of 21 achieved with only \n"+
                                   "2 cards (An ace and 10 or face card), beats all other hands \n" +
                                   "accept another Blackjack.\n\n" +
                                   "Play begins with the player placing a wager. The minimum and\n"+
                                   "maximum wagers are set by the House and may vary from table \n"+
                                   "to table. In this game the minimum bet is $50 and the maximum\n";
                                   
            // Draw string to SpriteBatch
            spriteBatch.DrawString( font, // Font to draw with
                                    tutorialText, // Text to draw
                                    new Vector2(450, 75), // Position of where to draw
                                    Color.Yellow, // Colour mask of text
                                    0f, // Rotation angle to draw at
                                    new Vector2(0f, 0f), // Origin of text (where to rotate around)
                                    1 , // Scale to draw with, uniform, so an X and Y value is valid
                                    SpriteEffects.None, 0f); 


            // The batch must be ended before base.Draw, which begins its own batch on the same
            // SpriteBatch.
            spriteBatch.End();

            base.Draw(gameTime);
        }



        
        /// <summary>
        /// Passes on the index of the player who made the selection so the next page is controlled
        /// by the same player.
        /// </summary>
        private void page2MenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new Page2MenuScreen(), e.PlayerIndex);
        }
    }
}
