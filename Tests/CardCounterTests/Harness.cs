using System;
using System.Linq;
using System.Reflection;
using BlackJack;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Input;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Each test gets a new GameStateManagementGame, started for one frame (title and main menu), and
/// steps its ScreenManager at 60 frames a second. Presses go to the top active screen through an
/// InputState, as the manager hands them on.
/// </summary>
public abstract class Harness : IDisposable
{
    protected readonly GameStateManagementGame game = new GameStateManagementGame();
    protected readonly ScreenManager sm;
    readonly GameTime time = new GameTime(TimeSpan.Zero, TimeSpan.FromSeconds(1 / 60.0));

    protected Harness()
    {
        game.RunOneFrame();
        sm = game.Components.OfType<ScreenManager>().Single();
        Step(40);
    }

    public void Dispose()
    {
        Guide.IsTrialMode = true;
        game.Dispose();
    }

    /// <summary>Updates the screens for the given frames, then draws them once.</summary>
    protected void Step(int frames)
    {
        for (int i = 0; i < frames; i++)
            sm.Update(time);
        sm.Draw(time);
    }

    protected GameScreen[] Screens { get { return sm.GetScreens(); } }

    protected GameScreen Top
    {
        get { return Screens.Last(s => s.ScreenState == ScreenState.TransitionOn || s.ScreenState == ScreenState.Active); }
    }

    protected static InputState Down(Keys key)
    {
        InputState input = new InputState();
        input.CurrentKeyboardStates[0] = new KeyboardState(key);
        return input;
    }

    /// <summary>Presses the keys one after another, each followed by the given frames (key up).</summary>
    protected void Press(int frames, params Keys[] keys)
    {
        foreach (Keys key in keys)
        {
            Top.HandleInput(Down(key));
            Step(frames);
        }
    }

    protected void Press(params Keys[] keys) { Press(40, keys); }

    protected static T F<T>(object o, string name)
    {
        for (Type t = o.GetType(); ; t = t.BaseType)
        {
            FieldInfo f = t.GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance);
            if (f != null) return (T)f.GetValue(o);
        }
    }

    protected static void Set(object o, string name, object value)
    {
        o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(o, value);
    }

    protected static object Call(object o, string name, params object[] args)
    {
        return o.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).Invoke(o, args);
    }

    protected string[] Types { get { return Screens.Select(s => s.GetType().Name).ToArray(); } }
}
