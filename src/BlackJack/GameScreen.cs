using System;
using Microsoft.Xna.Framework;

namespace BlackJack
{
    /// <summary>
    /// One layer of the game (a menu, a popup, the table). The ScreenManager updates and draws it,
    /// gives it input while it is the top active screen, and moves it through the ScreenState
    /// phases as it is covered, uncovered or exited.
    /// </summary>
    public abstract class GameScreen
    {
        /// <summary>A popup lets the screens beneath it stay drawn (it does not cover them).</summary>
        public bool IsPopup { get; protected set; }

        public TimeSpan TransitionOnTime { get; protected set; }

        public TimeSpan TransitionOffTime { get; protected set; }

        /// <summary>0 when fully on, 1 when fully off. A new screen starts off.</summary>
        public float TransitionPosition { get; protected set; } = 1;

        /// <summary>255 when fully on, 0 when fully off.</summary>
        public byte TransitionAlpha
        {
            get { return (byte)(255 - TransitionPosition * 255); }
        }

        public ScreenState ScreenState { get; protected set; } = ScreenState.TransitionOn;

        /// <summary>Set by ExitScreen: the screen fades off and then removes itself.</summary>
        public bool IsExiting { get; private set; }

        /// <summary>True while this screen is on (or coming on) and no other screen has the focus.</summary>
        public bool IsActive
        {
            get
            {
                return !otherScreenHasFocus &&
                       (ScreenState == ScreenState.TransitionOn || ScreenState == ScreenState.Active);
            }
        }

        bool otherScreenHasFocus;

        /// <summary>The player whose input drives this screen; null lets any player drive it.</summary>
        public PlayerIndex? ControllingPlayer { get; internal set; }

        public ScreenManager ScreenManager { get; internal set; }

        public virtual void LoadContent() { }

        public virtual void UnloadContent() { }

        public virtual void HandleInput(InputState input) { }

        public virtual void Draw(GameTime gameTime) { }

        /// <summary>
        /// Runs every frame, whether or not the screen has the focus, and steps its transition.
        /// </summary>
        public virtual void Update(GameTime gameTime, bool otherScreenHasFocus,
                                                      bool coveredByOtherScreen)
        {
            this.otherScreenHasFocus = otherScreenHasFocus;

            if (IsExiting)
            {
                ScreenState = ScreenState.TransitionOff;
                if (!StepTransition(gameTime, TransitionOffTime, 1))
                    ScreenManager.RemoveScreen(this);
            }
            else if (coveredByOtherScreen)
            {
                ScreenState = StepTransition(gameTime, TransitionOffTime, 1)
                              ? ScreenState.TransitionOff : ScreenState.Hidden;
            }
            else
            {
                ScreenState = StepTransition(gameTime, TransitionOnTime, -1)
                              ? ScreenState.TransitionOn : ScreenState.Active;
            }
        }

        /// <summary>
        /// Moves TransitionPosition towards 0 (direction -1) or 1 (direction 1) by the share of
        /// the transition time that has passed. Returns false once the end is reached.
        /// </summary>
        bool StepTransition(GameTime gameTime, TimeSpan time, int direction)
        {
            float delta = time == TimeSpan.Zero ? 1 :
                (float)(gameTime.ElapsedGameTime.TotalMilliseconds / time.TotalMilliseconds);

            TransitionPosition = MathHelper.Clamp(TransitionPosition + delta * direction, 0, 1);

            return direction < 0 ? TransitionPosition > 0 : TransitionPosition < 1;
        }

        /// <summary>
        /// Leaves the screen: it fades off over TransitionOffTime and is then removed, or is
        /// removed at once when that time is zero.
        /// </summary>
        public void ExitScreen()
        {
            if (TransitionOffTime == TimeSpan.Zero)
                ScreenManager.RemoveScreen(this);
            else
                IsExiting = true;
        }
    }
}
