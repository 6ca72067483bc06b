using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Input.Touch;

namespace BlackJack
{
    //inherits menuscreen
    //now you can draw a pause menu screen and create an entry and message box for that screen
    internal class PauseMenuScreen : MenuScreen
    {
        //main/return callback for the controller
        public PauseMenuScreen()
            : base("Paused")
        {
            // As a popup it is drawn over the game screen rather than replacing it.
            IsPopup = true; //drawn over the game screen
            
            MenuEntry returnMenuEntry = new MenuEntry("Return to Game");
            MenuEntry quitMenuEntry = new MenuEntry("Go to Main Menu");

            // Return only exits this pause screen, leaving the game beneath it.
            returnMenuEntry.Selected += OnCancel;
            quitMenuEntry.Selected += QuitGameMenuEntrySelected;

            MenuEntries.Add(returnMenuEntry);
            MenuEntries.Add(quitMenuEntry);
        }


        //create messagescreen for quitting
        void QuitGameMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            // A confirmation box is shown before leaving, since quitting drops game progress.
            MessageBoxScreen confirmQuitMessageBox = new MessageBoxScreen("Are you sure? Your game progress will be lost.");

            confirmQuitMessageBox.Accepted += ConfirmQuitMessageBoxAccepted;

            // ControllingPlayer is passed so the same player who paused controls the box.
            ScreenManager.AddScreen(confirmQuitMessageBox, ControllingPlayer);
        }


        /// <summary>
        /// The background and main menu passed here are the screens that replace the game.
        /// </summary>
        void ConfirmQuitMessageBoxAccepted(object sender, PlayerIndexEventArgs e)
        {
            //loading class like a screen
            LoadingScreen.Load(ScreenManager, false, null,
                                               new BackgroundScreen(),
                                               new MainMenuScreen());
        }

        //Fades to black
        public override void Draw(GameTime gameTime)
        {
            // Multiplying before dividing keeps precision: an alpha of 255 gives 170, about
            // two-thirds dark.
            ScreenManager.FadeBackBufferToBlack(TransitionAlpha*2/3);
            base.Draw(gameTime);
        }



    }

}
