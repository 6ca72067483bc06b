using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Media;

namespace BlackJack
{
    // The main menu screen is the first thing displayed when the game starts up.
    class MainMenuScreen : MenuScreen
    {
        #region Initialization

        /// <summary>
        /// Constructor fills in the menu contents.
        /// </summary>
        public MainMenuScreen()
            : base("Main Menu")
        {
            // Create our menu entries.
            buyGameEntry = new MenuEntry("Buy Full Game");
            // The buy entry is created here but not added. Update inserts or removes it as trial
            // mode changes.
            MenuEntry playGameMenuEntry = new MenuEntry("Play Game");
            MenuEntry tutorialMenuEntry = new MenuEntry("Tutorial");
            MenuEntry helpMenuEntry = new MenuEntry("Help");
            MenuEntry controlsMenuEntry = new MenuEntry("Controls");
            MenuEntry exitMenuEntry = new MenuEntry("Exit");

            // Hook up menu event handlers.
            playGameMenuEntry.Selected +=
                new EventHandler<PlayerIndexEventArgs>(PlayGameMenuEntrySelected);
            // Play and Tutorial open the same GameplayScreen. Only the constructor flag differs:
            // true for the tutorial.
            tutorialMenuEntry.Selected +=
                new EventHandler<PlayerIndexEventArgs>(TutorialGameMenuEntrySelected);
            helpMenuEntry.Selected +=
               new EventHandler<PlayerIndexEventArgs>(HelpMenuEntrySelected);
            controlsMenuEntry.Selected +=
               new EventHandler<PlayerIndexEventArgs>(ControlsMenuEntrySelected);
            buyGameEntry.Selected +=
                new EventHandler<PlayerIndexEventArgs>(BuyFullGameSelected);
            // Exit goes through OnCancel, so it shows the same confirmation as pressing back.
            exitMenuEntry.Selected += OnCancel;

            // Add entries to the menu.
            MenuEntries.Add(playGameMenuEntry);
            MenuEntries.Add(tutorialMenuEntry);
            MenuEntries.Add(helpMenuEntry);
            MenuEntries.Add(controlsMenuEntry);
            MenuEntries.Add(exitMenuEntry);
        }

        MenuEntry buyGameEntry;

        #endregion

        #region Handle Input

        /// <summary>
        /// Event handler for when the Play Game menu entry is selected.
        /// </summary>
        void PlayGameMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            LoadingScreen.Load(ScreenManager, true, e.PlayerIndex, new GameplayScreen(false));
        }

        void TutorialGameMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            LoadingScreen.Load(ScreenManager, true, e.PlayerIndex, new GameplayScreen(true));
        }

        void HelpMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new HelpMenuScreen(), e.PlayerIndex);
        }

        void ControlsMenuEntrySelected(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.AddScreen(new ControlsMenuScreen(), e.PlayerIndex);
        }

        /// <summary>
        /// Event handler for when the additional content option is selected.
        /// </summary>
        void BuyFullGameSelected(object sender, PlayerIndexEventArgs e)
        {
            // isError ends up true only when a gamer is signed in at that index, is on Live and
            // may purchase content. Only then is the marketplace shown.
            bool isError = true;
            // The SignedInGamers indexer gives null when no profile is signed in on that
            // controller.
            SignedInGamer gamer = Gamer.SignedInGamers[e.PlayerIndex];

            if (gamer == null)
                isError = false;
            else
                if (!gamer.IsSignedInToLive)
                    isError = false;
                else
                    if (!gamer.Privileges.AllowPurchaseContent)
                        isError = false;

            if (isError)
            {
                Guide.ShowMarketplace(e.PlayerIndex);
            }
            else
            {
                // tell the user they can't buy content
                OkMessageBoxScreen notAllowedMessage =
                    new OkMessageBoxScreen(
                        "Your current profile is not allowed to purchase\n" +
                        " this content. Please try another.");

                // Added for the selecting player, so that controller dismisses the notice.
                ScreenManager.AddScreen(notAllowedMessage, e.PlayerIndex);
            }
        }


        /// <summary>
        /// When the user cancels the main menu, ask if they want to exit the game.
        /// </summary>
        protected override void OnCancel(PlayerIndex playerIndex)
        {
            const string message = "Are you sure you want to exit?";

            MessageBoxScreen confirmExitMessageBox = new MessageBoxScreen(message);

            confirmExitMessageBox.Accepted += ConfirmExitMessageBoxAccepted;

            ScreenManager.AddScreen(confirmExitMessageBox, playerIndex);
        }


        /// <summary>
        /// Event handler for when the user selects ok on the "are you sure
        /// you want to exit" message box.
        /// </summary>
        void ConfirmExitMessageBoxAccepted(object sender, PlayerIndexEventArgs e)
        {
            ScreenManager.Game.Exit();
        }


        #endregion
        #region Update
        /// <summary>
        /// Overridden to check for trial state changing.
        /// </summary>
        public override void Update(GameTime gameTime,
                                    bool otherScreenHasFocus,
                                    bool coveredByOtherScreen)
        {
            // Trial state is checked every frame because Guide.IsTrialMode can change while the
            // menu is open, for example after a purchase.
            base.Update(gameTime, otherScreenHasFocus, coveredByOtherScreen);

            // we show the purchase additional content entry if the game is a trial
            if (Guide.IsTrialMode)
            {
                // The Contains checks keep the entry from being inserted twice or removed when
                // absent.
                if (!MenuEntries.Contains(buyGameEntry))
                {
                    // Index 4 puts Buy Full Game between Controls and Exit. Adding or reordering
                    // the five fixed entries shifts where it lands.
                    MenuEntries.Insert(4, buyGameEntry);
                }
            }
            else
            {
                if (MenuEntries.Contains(buyGameEntry))
                {
                    MenuEntries.Remove(buyGameEntry);
                }
            }
        }
        #endregion
    }
}
