#region File Description
//-----------------------------------------------------------------------------
// ScreenState.cs
//-----------------------------------------------------------------------------
#endregion

#region Using Statements
using Microsoft.Xna.Framework.Graphics;
#endregion

namespace BlackJack
{
    /// <summary>
    /// Lifecycle states of a screen: transitioning on, active, transitioning off or hidden; with no
    /// explicit values they number 0 to 3.
    /// </summary>
    public enum ScreenState {TransitionOn, Active, TransitionOff, Hidden}
}
