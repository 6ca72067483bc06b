using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Input;

namespace BlackJack
{
    /// <summary>
    /// The keyboard and gamepad states of this frame and the last one, for each of the four
    /// players, so that a press is seen once, on the frame it starts. The one keyboard is read
    /// for every player.
    /// </summary>
    public class InputState
    {
        const int MaxInputs = 4;

        public readonly KeyboardState[] CurrentKeyboardStates = new KeyboardState[MaxInputs];
        public readonly GamePadState[] CurrentGamePadStates = new GamePadState[MaxInputs];
        public readonly KeyboardState[] LastKeyboardStates = new KeyboardState[MaxInputs];
        public readonly GamePadState[] LastGamePadStates = new GamePadState[MaxInputs];

        /// <summary>Whether each player's gamepad has been connected at some time, so a screen can tell it was pulled out.</summary>
        public readonly bool[] GamePadWasConnected = new bool[MaxInputs];

        /// <summary>Reads the devices; this frame's states become the last ones.</summary>
        public void Update()
        {
            KeyboardState keyboard = Keyboard.GetState();
            for (int i = 0; i < MaxInputs; i++)
            {
                LastKeyboardStates[i] = CurrentKeyboardStates[i];
                LastGamePadStates[i] = CurrentGamePadStates[i];

                CurrentKeyboardStates[i] = keyboard;
                CurrentGamePadStates[i] = GamePad.GetState((PlayerIndex)i);

                if (CurrentGamePadStates[i].IsConnected)
                    GamePadWasConnected[i] = true;
            }
        }

        /// <summary>
        /// True if the key or button went down this frame for the controlling player, or for any
        /// player when that is null; playerIndex tells which player pressed it.
        /// </summary>
        bool IsNewPress(Keys key, Buttons button, PlayerIndex? controllingPlayer,
                        out PlayerIndex playerIndex)
        {
            for (int i = 0; i < MaxInputs; i++)
            {
                playerIndex = (PlayerIndex)i;
                if (controllingPlayer.HasValue && controllingPlayer.Value != playerIndex)
                    continue;

                if ((CurrentKeyboardStates[i].IsKeyDown(key) && LastKeyboardStates[i].IsKeyUp(key)) ||
                    (CurrentGamePadStates[i].IsButtonDown(button) && LastGamePadStates[i].IsButtonUp(button)))
                    return true;
            }
            playerIndex = controllingPlayer ?? PlayerIndex.One;
            return false;
        }

        bool IsNewPress(Keys key, Buttons button, PlayerIndex? controllingPlayer)
        {
            PlayerIndex playerIndex;
            return IsNewPress(key, button, controllingPlayer, out playerIndex);
        }

        /// <summary>Enter, Space, A or Start.</summary>
        public bool IsMenuSelect(PlayerIndex? controllingPlayer, out PlayerIndex playerIndex)
        {
            return IsNewPress(Keys.Enter, Buttons.A, controllingPlayer, out playerIndex) ||
                   IsNewPress(Keys.Space, Buttons.Start, controllingPlayer, out playerIndex);
        }

        /// <summary>Escape, B or Back.</summary>
        public bool IsMenuCancel(PlayerIndex? controllingPlayer, out PlayerIndex playerIndex)
        {
            return IsNewPress(Keys.Escape, Buttons.B, controllingPlayer, out playerIndex) ||
                   IsNewPress(Keys.Escape, Buttons.Back, controllingPlayer, out playerIndex);
        }

        /// <summary>Up arrow, DPad up or left stick up.</summary>
        public bool IsMenuUp(PlayerIndex? controllingPlayer)
        {
            return IsNewPress(Keys.Up, Buttons.DPadUp, controllingPlayer) ||
                   IsNewPress(Keys.Up, Buttons.LeftThumbstickUp, controllingPlayer);
        }

        /// <summary>Down arrow, DPad down or left stick down.</summary>
        public bool IsMenuDown(PlayerIndex? controllingPlayer)
        {
            return IsNewPress(Keys.Down, Buttons.DPadDown, controllingPlayer) ||
                   IsNewPress(Keys.Down, Buttons.LeftThumbstickDown, controllingPlayer);
        }

        /// <summary>Escape, Back or Start.</summary>
        public bool IsPauseGame(PlayerIndex? controllingPlayer)
        {
            return IsNewPress(Keys.Escape, Buttons.Back, controllingPlayer) ||
                   IsNewPress(Keys.Escape, Buttons.Start, controllingPlayer);
        }
    }
}
