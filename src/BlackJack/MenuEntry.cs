using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Input.Touch;

namespace BlackJack
{
    /// <summary>
    /// One line of text in a MenuScreen. It raises Selected when chosen and animates its own
    /// selection pulse.
    /// </summary>
    class MenuEntry
    {
        string text;
        /// <summary>
        /// Kept between 0 and 1. Update moves it by 4 per second, so a full fade in or out takes
        /// 0.25 s.
        /// </summary>
        float selectionFade;


        /// <summary>
        /// Event raised when the menu entry is selected.
        /// </summary>
        public event EventHandler<PlayerIndexEventArgs> Selected;


        /// <summary>
        /// Method for raising the Selected event.
        /// </summary>
        protected internal virtual void OnSelectEntry(PlayerIndex playerIndex)
        {
            // With no subscribers, selecting the entry does nothing.
            if (Selected != null) {
                Selected(this, new PlayerIndexEventArgs(playerIndex));
            }
        }
        //public for editability (text can change midgame)
        public string Text
        {
            get { return text; }
            set { text = value; }
        }

        public MenuEntry(string text)
        {
            this.text = text;
        }

        /// <summary>
        /// Updates the menu entry.
        /// </summary>
        public virtual void Update(MenuScreen screen, bool isSelected,
                                                      GameTime gameTime)
        {
            //update the time for radial effect
            float fadeSpeed = (float)gameTime.ElapsedGameTime.TotalSeconds * 4;

            

            // When the menu selection changes, entries gradually fade between
            // their selected and deselected appearance, rather than instantly
            // popping to the new state.
            if(isSelected){
                //between 0 and 1
                selectionFade = Math.Min(selectionFade+fadeSpeed,1);
            }
            else{
                selectionFade = Math.Max(selectionFade - fadeSpeed, 0);
            }
        }

        /// <summary>
        /// Draws the menu entry. This can essentially be considered abstract.
        /// </summary>
        public virtual void Draw(MenuScreen screen, Vector2 position,
                                 bool isSelected, GameTime gameTime)
        {
            // Draw the selected entry 
            Color color = isSelected ? Color.Yellow : Color.White;

            // Pulsate the size of the selected menu entry.
            double time = gameTime.TotalGameTime.TotalSeconds;

             // sin(time*6) repeats about every 1.05 s. Adding 1 keeps sine in 0..2, so scale runs
             // from 1 up to 1 + 0.1 * selectionFade.
             float sine = (float)Math.Sin(time*6)+1;
             //up to 10% growing puls
             float pulsate = 1f+selectionFade*sine*0.05f;


            // Modify the alpha to fade the text. TransitionAlpha for page transition
            //like when moving from screen to screen
            color = new Color(color.R, color.G, color.B, screen.TransitionAlpha);

            // The text is drawn vertically centered on the position passed in
            ScreenManager sm = screen.ScreenManager;
            SpriteBatch batch = sm.SpriteBatch;
            SpriteFont font = sm.Font;
           
            //origin is the vertical middle of the font string
            Vector2 origin = new Vector2(0, font.LineSpacing/2);
            // The scale pivots on the origin, so the pulse grows up and down evenly while the left
            // edge stays put.
            batch.DrawString(font, text, position, color, 0,
                             origin, pulsate, SpriteEffects.None, 0);

        }

        /// <summary>
        /// Queries how much space this menu entry requires.
        /// </summary>
        public virtual int GetHeight(MenuScreen screen)
        {
            // MenuScreen moves each next entry down by this value, so overrides that draw taller
            // must return more.
            return screen.ScreenManager.Font.LineSpacing;
        }




    }
}
