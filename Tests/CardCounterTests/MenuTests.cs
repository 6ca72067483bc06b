/*
 * Checks the XNA game's menus through Harness. It covers the screens stacked at start, selection
 * that wraps, moving between menus and back, popups that take input from the menu beneath them,
 * the exit question, the loading screen swapping every screen, and InputState's rules for new
 * presses. Entries reads a menu's private entry list, so tests can compare its visible text.
 */
using System.Collections.Generic;
using System.Linq;
using BlackJack;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Input;
using Xunit;

public class MenuTests : Harness
{
    static string[] Entries(GameScreen menu)
    {
        // Reads the private menuEntries list by reflection and keeps only each entry's text.
        return F<List<MenuEntry>>(menu, "menuEntries").Select(e => e.Text).ToArray();
    }

    [Fact]
    public void StartShowsTitleBehindMainMenuWithBuyEntryWhileInTrial()
    {
        Assert.Equal(new[] { "BackgroundScreen", "MainMenuScreen" }, Types);
        Assert.All(Screens, s => Assert.Equal(ScreenState.Active, s.ScreenState));
        Assert.Equal(new[] { "Play Game", "Tutorial", "Help", "Controls", "Buy Full Game", "Exit" }, Entries(Top));

        Guide.IsTrialMode = false;
        // One frame is enough for the menu to rebuild its entries without the buy item.
        Step(1);
        Assert.DoesNotContain("Buy Full Game", Entries(Top));
    }

    [Fact]
    public void MenuWrapsAroundAndControlsGoesBackWhenFadedOff()
    {
        GameScreen main = Top;
        // Up from the first entry wraps to the last, index 5 of six entries. Down then wraps back
        // to 0.
        Press(Keys.Up);
        Assert.Equal(5, F<int>(main, "selectedEntry"));
        Press(Keys.Down);
        Assert.Equal(0, F<int>(main, "selectedEntry"));

        // Three Downs from index 0 select Controls, and Enter opens it.
        Press(Keys.Down, Keys.Down, Keys.Down, Keys.Enter);
        Assert.IsType<ControlsMenuScreen>(Top);
        // A full screen on top hides the main menu instead of leaving it drawn.
        Assert.Equal(ScreenState.Hidden, main.ScreenState);

        Top.HandleInput(Down(Keys.Escape));
        Step(1);
        // One frame after Escape, the controls screen is only fading off. After another 40 frames
        // it is removed, and the main menu takes input again.
        Assert.Equal(ScreenState.TransitionOff, Screens.Last().ScreenState);
        Step(40);
        Assert.Same(main, Screens.Last());
        Assert.True(main.IsActive);
    }

    [Fact]
    public void HelpLeadsThroughThePagesHouseRulesAndBackToAMainMenu()
    {
        // Help is index 2, and each Enter follows the pages in order.
        Press(Keys.Down, Keys.Down, Keys.Enter);
        Assert.IsType<HelpMenuScreen>(Top);
        Press(Keys.Enter);
        Assert.IsType<BlackJackBasicsMenuScreen>(Top);
        Press(Keys.Enter);
        Assert.IsType<Page2MenuScreen>(Top);
        Press(Keys.Enter);
        Assert.IsType<Page3MenuScreen>(Top);
        Press(Keys.Enter);
        Assert.IsType<HelpMenuScreen>(Top);
        Press(Keys.Down, Keys.Enter);
        Assert.IsType<HouseRulesMenuScreen>(Top);
        Press(Keys.Escape);
        Assert.IsType<HelpMenuScreen>(Top);
        Press(Keys.Down, Keys.Enter);
        Assert.IsType<MainMenuScreen>(Top);
        // This path leaves eight screens stacked, counting the second help and main menus.
        Assert.Equal(8, Screens.Length);
    }

    [Fact]
    public void BuyFullGameWithNoGamerShowsNotAllowedOverTheMenu()
    {
        GameScreen main = Top;
        // Four Downs reach Buy Full Game. With no gamer signed in, the game shows a notice
        // instead.
        Press(Keys.Down, Keys.Down, Keys.Down, Keys.Down, Keys.Enter);
        Assert.IsType<OkMessageBoxScreen>(Top);
        Assert.Equal(ScreenState.Active, main.ScreenState);   // a popup leaves it drawn
        Assert.False(main.IsActive);                          // but takes the input

        Press(Keys.Escape);
        Assert.IsType<OkMessageBoxScreen>(Top);               // only OK closes it
        Press(Keys.Enter);
        Assert.Same(main, Screens.Last());
        Assert.True(main.IsActive);
    }

    [Fact]
    public void ExitAsksAndQuitsOnlyOnYes()
    {
        // Up from the first entry wraps to Exit.
        Press(Keys.Up, Keys.Enter);
        Assert.IsType<MessageBoxScreen>(Top);
        Assert.Contains("Are you sure you want to exit?", F<string>(Top, "message"));
        Press(Keys.Escape);
        Assert.IsType<MainMenuScreen>(Top);
        Assert.False(F<bool>(game, "_shouldExit"));

        // Escape on the main menu asks the same exit question, so the Enter that follows answers
        // yes.
        Press(Keys.Escape, Keys.Enter);
        Assert.True(F<bool>(game, "_shouldExit"));
    }

    [Fact]
    public void LoadingReplacesEveryScreenOnceTheyHaveFadedOff()
    {
        GameScreen[] old = Screens;
        LoadingScreen.Load(sm, false, null, new BackgroundScreen(), new MainMenuScreen());
        // After one frame every old screen is exiting. After 40 more, fresh instances have
        // replaced them, and none of the old ones is left.
        Step(1);
        Assert.All(old, s => Assert.True(s.IsExiting));
        Step(40);
        Assert.Equal(new[] { "BackgroundScreen", "MainMenuScreen" }, Types);
        Assert.Empty(Screens.Intersect(old));
    }

    [Fact]
    public void InputSeesOnlyNewPressesOfTheControllingPlayer()
    {
        InputState input = Down(Keys.Enter);
        // Enter is down in both the last and current states, so for player one it is held, not
        // newly pressed.
        input.LastKeyboardStates[0] = new KeyboardState(Keys.Enter);
        // Player two presses A on a game pad. With no controlling player given, that counts as
        // select and reports PlayerIndex.Two.
        input.CurrentGamePadStates[1] = new GamePadState(Vector2.Zero, Vector2.Zero, 0, 0, Buttons.A);
        PlayerIndex player;

        Assert.False(input.IsMenuSelect(PlayerIndex.One, out player));   // held, not new
        Assert.True(input.IsMenuSelect(null, out player));
        Assert.Equal(PlayerIndex.Two, player);
        Assert.False(input.IsMenuCancel(null, out player));
    }
}
