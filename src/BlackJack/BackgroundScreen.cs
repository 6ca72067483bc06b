/*
 * Draws a title picture across the whole viewport behind the other screens, fading it in and out
 * over half a second each way. The picture is loaded through a ContentManager this screen creates
 * itself, so UnloadContent releases only what this screen loaded and leaves the game's shared
 * content alone.
 */
using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    class BackgroundScreen : GameScreen
    {
        #region Fields

        /// <summary>
        /// Created on the first LoadContent call and reused if LoadContent runs again;
        /// UnloadContent relies on it already existing.
        /// </summary>
        ContentManager content;
        Texture2D backgroundTexture;

        #endregion
        #region Initialization
        
        /// <summary>
        /// Constructor.
        /// </summary>
        public BackgroundScreen()
        {
            TransitionOnTime = TimeSpan.FromSeconds(0.5);
            TransitionOffTime = TimeSpan.FromSeconds(0.5);
        }

        /// <summary>
        /// Loads graphics content 
        /// </summary>
        public override void LoadContent()
        {
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");

            backgroundTexture = content.Load<Texture2D>(@"Sprites\BlackjackTitle");
        }

        public override void UnloadContent()
        {
            content.Unload();
        }


        #endregion

        #region Update and Draw

        public override void Update(GameTime gameTime, bool otherScreenHasFocus,
                                                       bool coveredByOtherScreen)
        {
            // Always update this screen, even when it is covered by other screens,
            // so it never transitions off behind the menus.
            base.Update(gameTime, otherScreenHasFocus, false);
        }


       
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            // The texture is stretched to the full viewport whatever its own size or aspect ratio.
            Rectangle fullscreen = new Rectangle(0, 0, viewport.Width, viewport.Height);
            byte fade = TransitionAlpha;

            spriteBatch.Begin();

            // The fade byte goes into all three color channels and leaves alpha opaque, so the
            // tint darkens the picture toward black rather than making it see-through: at 0 it
            // draws black, and at 255 it draws unchanged.
            spriteBatch.Draw(backgroundTexture, fullscreen, new Color(fade, fade, fade));

            spriteBatch.End();

        }

        #endregion
    }
}
