using System;
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    /// <summary>
    /// A popup message box screen, used to display a message that the
    /// user acknowledges with the A button.
    /// </summary>
    class OkMessageBoxScreen : GameScreen
    {
        #region Fields

        string message;
        Texture2D gradientT;
        Texture2D AButtonT;

        SpriteFont messageF;

        #endregion

        #region Events

        public event EventHandler<PlayerIndexEventArgs> Accepted;

        #endregion

        #region Initialization


        /// <summary>
        /// Constructor automatically includes the "A - Main Menu"
        /// usage text prompt.
        /// </summary>
        public OkMessageBoxScreen(string message)
            : this(message, true)
        { 
        }


        /// <summary>
        /// Constructor lets the caller specify whether to include the
        /// "A - Main Menu" usage text prompt.
        /// </summary>
        public OkMessageBoxScreen(string message, bool includeUsageText)
        {
            if (includeUsageText)
            {
                // The leading spaces leave a gap for the A button icon. Draw places that icon at a
                // fixed offset from the text, not from the line count.
                this.message = message + "\n\n            - Main Menu";
            }
            else
            {
                this.message = message;
            }

            // Marked as a popup so the screens beneath stay visible and are darkened rather than
            // replaced.
            IsPopup = true;

            TransitionOnTime = TimeSpan.FromSeconds(.2);
            TransitionOffTime = TimeSpan.FromSeconds(.2);

        }


        /// <summary>
        /// Loads graphics content for this screen. This uses the shared ContentManager
        /// provided by the Game class, so the content will remain loaded forever.
        /// Whenever a subsequent message box tries to load this same content,
        /// it will just get back another reference to the already loaded data.
        /// </summary>
        public override void LoadContent()
        {
            ContentManager content = ScreenManager.Game.Content;

            gradientT = content.Load<Texture2D>("gradient");
            AButtonT = content.Load<Texture2D>(@"Sprites\AButton");
            messageF = content.Load<SpriteFont>(@"Font\TutorialFont");
        }


        #endregion

        #region Handle Input
        /// <summary>
        /// Responds to user input, accepting the message box.
        /// </summary>
        public override void HandleInput(InputState input)
        {
            PlayerIndex playerIndex;

            // We pass in our ControllingPlayer, which may either be null (to
            // accept input from any player) or a specific index. If we pass a null
            // controlling player, the InputState helper returns to us which player
            // actually provided the input. We pass that through to our Accepted
            // event, so it can tell which player triggered it.
            if (input.IsMenuSelect(ControllingPlayer, out playerIndex))
            {
                // Raise the accepted event, then exit the message box.
                if (Accepted != null)
                    Accepted(this, new PlayerIndexEventArgs(playerIndex));

                // Accepted is raised first, and the box exits whether or not anyone subscribed.
                ExitScreen();
            }
        }
        #endregion

        #region Draw

        /// <summary>
        /// Draws the message box.
        /// </summary>
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;

            // Darken down any other screens that were drawn beneath the popup.
            ScreenManager.FadeBackBufferToBlack(TransitionAlpha * 2 / 3);

            // Center the message text in the viewport.
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Vector2 viewportSize = new Vector2(viewport.Width, viewport.Height);
            Vector2 textSize = messageF.MeasureString(message);
            Vector2 textPosition = (viewportSize - textSize) / 2;

            // The background includes a border somewhat larger than the text itself.
            Rectangle back = new Rectangle((int)textPosition.X - 32, (int)textPosition.Y - 16, (int)textSize.X + 64, (int)textSize.Y + 32);
            // Background and icon alpha follow TransitionAlpha, so they fade with the 0.2 s
            // transition. The text itself is drawn in solid black.
            Color backC = new Color(255, 255, 255, (int)TransitionAlpha);

            // The icon is 40x40, placed 32 px in from the text's left and 101 px below its top. It
            // has to line up with the gap left before "- Main Menu".
            Rectangle AButtonRect = new Rectangle((int)textPosition.X + 32, (int)textPosition.Y + 96+5, 40, 40);

            Color buttonC = new Color(255, 255, 255, (int)TransitionAlpha);

            // Draw the background rectangle.
            spriteBatch.Begin();

            spriteBatch.Draw(gradientT, back, backC);
            spriteBatch.Draw(AButtonT, AButtonRect, buttonC);
            spriteBatch.DrawString(messageF, message,  textPosition, Color.Black);

            spriteBatch.End();
        }


        #endregion
    }
}
