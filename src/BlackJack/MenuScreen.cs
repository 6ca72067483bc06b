using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Input.Touch;


namespace BlackJack
{
    //Displays list
    abstract class MenuScreen : GameScreen
    {

        //A menu class that handles the generic input

        int selectedEntry = 0;
        string menuTitle;
        List<MenuEntry> menuEntries = new List<MenuEntry>();

        /// <summary>
        /// Subclasses fill this in their constructors. List order sets draw order, and entry 0 is
        /// selected first.
        /// </summary>
        protected IList<MenuEntry> MenuEntries
        {
            get { return menuEntries; }
        }

        public MenuScreen(string menuTitle)
        {
            this.menuTitle = menuTitle;

            // Screens slide and fade over half a second both in and out.
            TransitionOnTime = TimeSpan.FromSeconds(.5);
            TransitionOffTime = TimeSpan.FromSeconds(.5);
        }

        //respond to user input, changing menu
        public override void HandleInput(InputState input)
        {
            //move up menu
            if (input.IsMenuUp(ControllingPlayer))
            {
                // Up from the first entry wraps to the last. The list needs at least one entry, or
                // selectedEntry ends at -1 and selecting fails on the index.
                selectedEntry--;
                if (selectedEntry < 0)
                {
                    selectedEntry = menuEntries.Count - 1;
                }
            }

            //move down menu
            if (input.IsMenuDown(ControllingPlayer))
            {
                // Down from the last entry wraps to the first.
                selectedEntry++;
                if (selectedEntry >= menuEntries.Count)
                {
                    selectedEntry = 0;
                }
            } 
            
            
            //process the controlling player of menu - performs specific task on select
            PlayerIndex playerIndex;
            //playerIndex passed potentially back through / otherwise no effect
            if (input.IsMenuSelect(ControllingPlayer, out playerIndex))
            {
                // Select is checked before cancel, so if both come in the same frame only select
                // acts.
                OnSelectEntry(selectedEntry, playerIndex);
            }
            else if (input.IsMenuCancel(ControllingPlayer, out playerIndex))
            {
                OnCancel(playerIndex);
            }
        }

        //event handling
        protected virtual void OnSelectEntry(int entryIndex, PlayerIndex playerIndex)
        {
            menuEntries[selectedEntry].OnSelectEntry(playerIndex);
        }

        protected virtual void OnCancel(PlayerIndex playerIndex)
        {
            ExitScreen();
        }

        /// <summary>
        /// This overload matches EventHandler&lt;PlayerIndexEventArgs&gt;, so a Back entry can hook
        /// it straight onto Selected.
        /// </summary>
        protected void OnCancel(object sender, PlayerIndexEventArgs e)
        {

            OnCancel(e.PlayerIndex);
        }
        
        //Update each entry for sin wave / radial stuff
        public override void Update(GameTime gameTime, bool otherScreenHasFocus,
                                                       bool coveredByOtherScreen)
        {
            base.Update(gameTime, otherScreenHasFocus, coveredByOtherScreen);

            // Update each nested MenuEntry object.
            for (int i = 0; i < menuEntries.Count; i++)
            {
                // An inactive screen reports nothing selected, so its highlight fades out while
                // covered.
                bool isSelected = IsActive && (i == selectedEntry);

                menuEntries[i].Update(this, isSelected, gameTime);
            }
        }


        //menu entries with title and transition alpha
        public override void Draw(GameTime gameTime)
        {
            SpriteBatch spriteBatch = ScreenManager.SpriteBatch;
            SpriteFont font = ScreenManager.Font;

            Vector2 position = new Vector2(120, 170);

            //determines if selection is in entering or leaving menu state
            // should we transition on or off?
            float transitionOffset = (float)Math.Pow(TransitionPosition, 2);
            // Squaring eases the slide. At position 0.5 the offset is 0.25: 64 px left while
            // coming in, 128 px right otherwise.
            if (this.ScreenState == ScreenState.TransitionOn){
                //offset position to the left by transitionOffset*256 (transition to right = off screen)
                position.X -= transitionOffset * 256;
            }else{
                position.X += transitionOffset * 512;
            }
            spriteBatch.Begin();

           

            // Draw each menu entry in turn.
            for (int i = 0; i < menuEntries.Count; i++)
            {
                MenuEntry menuEntry = menuEntries[i];

                bool isSelected = IsActive && (i == selectedEntry);
                //custom draws for each menuentry
                menuEntry.Draw(this, position, isSelected, gameTime);

                // Entries stack downward by their own heights from (120, 170).
                position.Y += menuEntry.GetHeight(this);
            }

            Vector2 titlePosition = new Vector2(150, 80);

            // The pivot is a quarter of the title's size, and the 1.25 scale and position are
            // applied around that point.
            Vector2 origin = font.MeasureString(menuTitle) / 4;

            Color color = new Color(255, 255, 255, (int)TransitionAlpha);
           
            float scale = 1.25f;

            //falling out/ transition part
            titlePosition.Y -= transitionOffset * 100;

            // As the offset grows the title rises, up to 100 px.
            spriteBatch.DrawString(font, menuTitle, titlePosition, color, 0,
                                   origin, scale, SpriteEffects.None, 0);
            spriteBatch.End();
        }

    }
}
