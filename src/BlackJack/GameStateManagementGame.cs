using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.GamerServices;

namespace BlackJack
{
    public class GameStateManagementGame : Game
    {
        GraphicsDeviceManager graphics;
        ScreenManager screenManager;

        public GameStateManagementGame()
        {
            Content.RootDirectory = "Content";
            graphics = new GraphicsDeviceManager(this);
            // Requests a 1280x720 back buffer, which the screens read back through Viewport.
            graphics.PreferredBackBufferWidth = 1280;
            graphics.PreferredBackBufferHeight = 720;

            // Create the screen manager component.
            screenManager = new ScreenManager(this);

            Components.Add(screenManager);

            // Activate the first screens.
            screenManager.AddScreen(new BackgroundScreen(), null);
            // The background is added first so it is drawn beneath the menu. A null controlling
            // player lets any controller drive them.
            screenManager.AddScreen(new MainMenuScreen(), null);

            // initialize the Guide, and get the gamer services component sorted
            Components.Add(new GamerServicesComponent(this));
        }
        
        protected override void Draw(GameTime gameTime)
        {

            // Clearing to black means any area the screens leave undrawn shows black.
            graphics.GraphicsDevice.Clear(Color.Black);


            // The real drawing happens inside the screen manager component.
            base.Draw(gameTime);
        }
    }
}
