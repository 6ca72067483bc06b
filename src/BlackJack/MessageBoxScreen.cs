#region File Description
//-----------------------------------------------------------------------------
// MessageBoxScreen.cs
//-----------------------------------------------------------------------------
#endregion

#region Using Directives
using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
#endregion

namespace BlackJack
{
    /// <summary>
    /// A popup message box screen, used to display "are you sure?"
    /// confirmation messages.
    /// </summary>
    class MessageBoxScreen : GameScreen
    {
        #region Fields

        string message;
        Texture2D gradientTexture;
        Texture2D AButtonT;
        Texture2D BButtonT;

        #endregion

        #region Events

        public event EventHandler<PlayerIndexEventArgs> Accepted;
        public event EventHandler<PlayerIndexEventArgs> Cancelled;

        #endregion

        #region Initialization


        /// <summary>
        /// Constructor for accepted a message
        /// </summary>
        /// <param name="message"></param>
        public MessageBoxScreen(string message) : this(message, true)
        { 
        }

        /// <summary>
        /// Constructor automatically includes the standard "A=ok, B=cancel"
        /// usage text prompt.
        /// </summary>
        public MessageBoxScreen(string message, bool includeUsageText)
        {
            if (includeUsageText)
            {
                // The prompt lines are indented to leave room for the A and B button images drawn
                // beside them.
                this.message = message + "\n       - ok\n       - cancel";
            }
            else
            {
                this.message = message;
            }

            // A popup; Draw fades the screens beneath rather than covering them.
            IsPopup = true;

            // Fades on and off over 0.2 seconds each.
            TransitionOnTime = TimeSpan.FromSeconds(0.2);
            TransitionOffTime = TimeSpan.FromSeconds(0.2);
        }

        /// <summary>
        /// Loads graphics content for this screen. This uses the shared ContentManager
        /// provided by the Game class, so the content will remain loaded forever.
        /// Whenever a subsequent MessageBoxScreen tries to load this same content,
        /// it will just get back another reference to the already loaded data.
        /// </summary>
        public override void LoadContent()
        {
            ContentManager content = ScreenManager.Game.Content;
            gradientTexture = content.Load<Texture2D>("gradient");
            AButtonT = content.Load<Texture2D>("Sprites\\AButton");
            BButtonT = content.Load<Texture2D>("Sprites\\BButton");
        }


        #endregion

        #region Handle Input


        /// <summary>
        /// Responds to user input, accepting or cancelling the message box.
        /// </summary>
        public override void HandleInput(InputState input)
        {
            PlayerIndex playerIndex;

            // We pass in our ControllingPlayer, which may either be null (to
            // accept input from any player) or a specific index. If we pass a null
            // controlling player, the InputState helper returns to us which player
            // actually provided the input. We pass that through to our Accepted and
            // Cancelled events, so they can tell which player triggered them.
            if (input.IsMenuSelect(ControllingPlayer, out playerIndex))
            {
                // Raise the accepted event, then exit the message box.
                if (Accepted != null)
                    Accepted(this, new PlayerIndexEventArgs(playerIndex));

                // Exits after the handler returns, even when nobody subscribed.
                ExitScreen();
            }
            else if (input.IsMenuCancel(ControllingPlayer, out playerIndex))
            {
                // Raise the cancelled event, then exit the message box.
                if (Cancelled != null)
                    Cancelled(this, new PlayerIndexEventArgs(playerIndex));

                // Exits after the handler returns, even when nobody subscribed.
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
            SpriteFont font = ScreenManager.Font;

            // Darken down any other screens that were drawn beneath the popup.
            ScreenManager.FadeBackBufferToBlack(TransitionAlpha * 2 / 3);

            // confirmation message box
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Vector2 viewportSize = new Vector2(viewport.Width, viewport.Height);
            Vector2 textSize = font.MeasureString(message);
            // Centres the text.
            Vector2 textPosition = (viewportSize - textSize) / 2;

            // The backing gradient pads the text by 32 pixels left and right, and 16 above and
            // below.
            Rectangle gradientD = new Rectangle(    (int)textPosition.X - 32, 
                                                    (int)textPosition.Y - 16, 
                                                    (int)textSize.X + 64, 
                                                    (int)textSize.Y + 32);
            // button images
            Color tColor = new Color(255, 255, 255, (int)TransitionAlpha);
            // The A button sits 32 pixels in and 48 down from the text's top-left. The B button
            // goes 45 pixels lower.
            Rectangle buttonD = new Rectangle((int)textPosition.X + 32, (int)textPosition.Y + 48, 40, 40);

            // begin
            spriteBatch.Begin();
            // Every sprite uses TransitionAlpha, so the box, buttons and text fade together.
            spriteBatch.Draw(gradientTexture, gradientD, tColor);
            spriteBatch.Draw(AButtonT, buttonD, tColor);
            buttonD.Y += 45;
            spriteBatch.Draw(BButtonT, buttonD, tColor);
            // The text is drawn last so it appears over the gradient and buttons.
            spriteBatch.DrawString(font, message, textPosition, tColor);
            spriteBatch.End();
        }


        #endregion
    }
}
