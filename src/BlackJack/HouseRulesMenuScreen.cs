/*
 * Shows the house rules as a single full-screen image with a Back entry wired to the base
 * OnCancel, which exits the screen. LoadContent creates the screen's ContentManager only if none
 * exists yet, and Draw fades the image with TransitionAlpha before MenuScreen draws the entry and
 * title.
 */
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Input.Touch;
using Microsoft.Xna.Framework.Media;

namespace BlackJack
{
    // MenuScreen class created by tutorial
    class HouseRulesMenuScreen : MenuScreen
    {
        ContentManager content;
        Texture2D backgroundTexture;

        public HouseRulesMenuScreen()
            : base("House Rules")
        {
            


            MenuEntry backMenuEntry = new MenuEntry("Back");

            backMenuEntry.Selected += OnCancel;

            MenuEntries.Add(backMenuEntry);


        }


        //Loads images for the background
        public override void LoadContent()
        {
            if (content == null)
                content = new ContentManager(ScreenManager.Game.Services, "Content");


            backgroundTexture = content.Load<Texture2D>("Sprites\\HouseRulesScreen");
        }

        //Draws background images
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            Viewport viewport = ScreenManager.GraphicsDevice.Viewport;
            Rectangle fullscreen = new Rectangle(0, 0, viewport.Width, viewport.Height);

            // Gray tint from TransitionAlpha fades the image in and out.
            byte fade = TransitionAlpha;
            
            spriteBatch.Begin();

            spriteBatch.Draw(backgroundTexture, fullscreen, new Color(fade, fade, fade));

            // Ended here because base.Draw starts its own batch on the same SpriteBatch.
            spriteBatch.End();


            base.Draw(gameTime);
        }
    }
}
