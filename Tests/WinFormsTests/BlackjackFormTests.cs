// Tests of the C# Windows Forms Blackjack: one per player action through the forms' own
// handlers, then the rules they rest on. Modal windows (message boxes, the Bet, Deck and Options
// windows) are answered by a timer that runs the steps each test queues.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Blackjack;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// The form keeps its settings in static fields shared by all tests. Each test therefore resets
/// them and builds a new form, and tests run one at a time.
/// </summary>
public class BlackjackFormTests : IDisposable {
	const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;
	/// <summary>
	/// Answers for modal windows, taken first-in first-out, in the order the windows open.
	/// </summary>
	readonly Queue<Action<Form>> steps = new Queue<Action<Form>>();
	/// <summary>
	/// Titles of the modal windows as they open, plus "stuck" or "unexpected" markers. Tests assert
	/// on this list.
	/// </summary>
	readonly List<string> seen = new List<string>();
	/// <summary>
	/// Counts ticks per modal window after its step was sent, so each window gets only one step.
	/// </summary>
	readonly Dictionary<Form, int> answered = new Dictionary<Form, int>();
	/// <summary>
	/// With a 10 ms interval, 200 ticks come to about two seconds.
	/// </summary>
	readonly Timer timer = new Timer { Interval = 10 };
	BlackjackForm form;

	public BlackjackFormTests() {
		// Resets the static settings each test depends on: no auto deal, auto end on, minimum bet
		// 25, budget 375, no bet yet.
		BlackjackForm.AutoDeal = false;
		BlackjackForm.AutoEnd = true;
		BlackjackForm.MinimumBet = 25;
		BlackjackForm.UserBudget = 375;
		BlackjackForm.CardBack = 54;
		BlackjackForm.UserBet = 0;
		// Each new modal window gets the next queued step (run from its own message loop, so a
		// step may open further modal windows); one with no step left, or still open two seconds
		// after its step, is cancelled and noted, so that no test hangs.
		timer.Tick += (s, e) => {
			// The list is copied first, because answering a window changes OpenForms.
			foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList()) {
				if (answered.ContainsKey(f)) {
					if (++answered[f] == 200) { seen.Add("stuck"); f.DialogResult = DialogResult.Cancel; }
					continue;
				}
				answered[f] = 0;
				seen.Add(f.Text);
				Action<Form> step = steps.Count > 0 ? steps.Dequeue() : null;
				if (step == null) { seen.Add("unexpected"); step = Press(DialogResult.Cancel); }
				// BeginInvoke runs the step later on the window's own message loop rather than
				// inside Tick, so a step may open further modal windows.
				f.BeginInvoke(step, f);
			}
		};
		timer.Start();
	}

	public void Dispose() {
		timer.Dispose();
		if (form != null) form.Dispose();
	}

	/// <summary>
	/// Setting DialogResult closes a modal window with that answer.
	/// </summary>
	static Action<Form> Press(DialogResult answer) { return f => f.DialogResult = answer; }
	/// <summary>
	/// Types the amount into the bet window and clicks its place button.
	/// </summary>
	static Action<Form> Bet(string amount) {
		return f => { Get<TextBox>(f, "txtBet").Text = amount; Get<Button>(f, "btnPlace").PerformClick(); };
	}
	static T Get<T>(object o, string name) { return (T)o.GetType().GetField(name, Any).GetValue(o); }
	static void Set(object o, string name, object value) { o.GetType().GetField(name, Any).SetValue(o, value); }
	static object Call(object o, string name, params object[] args) { return o.GetType().GetMethod(name, Any).Invoke(o, args); }
	int[] UserCard { get { return Get<int[]>(form, "UserCard"); } }
	int[] DealerCard { get { return Get<int[]>(form, "DealerCard"); } }
	string Status { get { return Get<StatusBar>(form, "staUser").Text; } }

	// Runs a player's action, answering the modal windows it opens with the given steps.
	void Do(Action action, params Action<Form>[] answers) {
		// Answers are queued before the action, because the action blocks in each modal window
		// until the timer answers it.
		foreach (var a in answers) steps.Enqueue(a);
		action();
		Application.DoEvents();
		// Every queued answer must have been used. Otherwise the action opened fewer windows than
		// expected.
		Assert.Empty(steps);
	}
	void Start(string bet = "25") {
		Do(() => { form = new BlackjackForm(); form.Show(); }, Bet(bet));
	}
	/// <summary>
	/// Calls the protected OnMouseUp directly. The helpers below aim at the deck (mid-form), the
	/// player's hand (near the bottom) and the dealer (near the top), all relative to the form's
	/// size.
	/// </summary>
	void Mouse(MouseButtons button, int x, int y) { Call(form, "OnMouseUp", new MouseEventArgs(button, 1, x, y, 0)); }
	void Deck(MouseButtons button = MouseButtons.Left) { Mouse(button, form.Width / 2, form.Height / 2 - 50); }
	void Hand() { Mouse(MouseButtons.Left, form.Width / 2 - 60, form.Height - 150); }
	void Dealer(MouseButtons button) { Mouse(button, form.Width / 2 - 60, 50); }
	void Menu(string name) { Get<MenuItem>(form, name).PerformClick(); }
	// Lays out both hands and their totals, as the draws would have left them.
	void Rig(int[] user, int userTotal, int[] dealer, int dealerTotal) {
		for (int i = 0; i < UserCard.Length; i++) UserCard[i] = i < user.Length ? user[i] : -1;
		for (int i = 0; i < DealerCard.Length; i++) DealerCard[i] = i < dealer.Length ? dealer[i] : -1;
		Set(form, "UserTotal", (byte)userTotal);
		Set(form, "DealerTotal", (byte)dealerTotal);
	}
	static double Payout(string caption) {
		// Gives the budget multiple of the bet for each result caption. A blackjack pays 1.5, and
		// a push or draw pays nothing.
		return new Dictionary<string, double> { { "You Won!", 1 }, { "Blackjack!", 1.5 }, { "You Lost", -1 }, { "Bust", -1 }, { "Push", 0 }, { "Draw", 0 } }[caption];
	}

	[Fact]
	public void StartOpensBetWindowThenTable() {
		Start();
		Assert.Equal(new[] { "Bet" }, seen);
		Assert.True(form.Visible);
		Assert.Equal(25, BlackjackForm.UserBet);
		// Placing the bet takes it from the budget: 375 − 25 = 350.
		Assert.Equal(350, BlackjackForm.UserBudget);
		Assert.Equal("Bet: $25\tClick on the deck to begin the game.\tBudget: $350", Status);
	}

	[Fact]
	public void ZeroBetMakesNonBettingGame() {
		Start("0");
		Assert.Equal(0, BlackjackForm.MinimumBet);
		// A zero bet turns the game into a non-betting one, with no minimum, a budget of 5 and the
		// bet menu disabled.
		Assert.Equal(5, BlackjackForm.UserBudget);
		Assert.StartsWith("This is a non-betting game.", Status);
		Assert.False(Get<MenuItem>(form, "MenuGameBet").Enabled);
	}

	[Fact]
	public void BetWindowTakesDigitsWithinMinimumAndBudget() {
		BlackjackForm.UserBet = 25;
		BlackjackForm.UserBudget = 75;
		using (var bet = new BetForm()) {
			bet.Show();
			// The maximum is the budget plus the current bet, 75 + 25 = 100.
			Assert.Equal("Max Bet $100          Min Bet $25", Get<Label>(bet, "lblUserInfo").Text);
			var text = Get<TextBox>(bet, "txtBet");
			Assert.Equal("25", text.Text);
			foreach (var c in new[] { "24", "101", "25", "100", "0", "", "2a" }) {
				text.Text = c;
				// Place is disabled below the minimum, above the maximum, or for non-digits. "0"
				// and the empty box are still accepted.
				Assert.True(Get<Button>(bet, "btnPlace").Enabled == (c != "24" && c != "101" && c != "2a"), c);
			}
			foreach (var key in new[] { 'a', '-', '7', '\b' }) {
				var e = new KeyPressEventArgs(key);
				Call(text, "OnKeyPress", e);
				// Letters and minus are swallowed, while digits and backspace pass through.
				Assert.True(e.Handled == (key == 'a' || key == '-'), key.ToString());
			}
			text.Text = "60";
			Get<Button>(bet, "btnPlace").PerformClick();
			Assert.Equal(60, BlackjackForm.UserBet);
			// The budget is what was held, 100, less the new bet of 60, leaving 40.
			Assert.Equal(40, BlackjackForm.UserBudget);
		}
	}

	[Fact]
	public void LeftClickOnDeckDeals() {
		Start();
		BlackjackForm.AutoEnd = false;
		Deck();
		// The first deck click deals two cards to each side. The second gives the player a third
		// card, different from the first two.
		Assert.True(UserCard[1] >= 0 && UserCard[2] == -1 && DealerCard[1] >= 0 && DealerCard[2] == -1);
		Assert.True(Get<MenuItem>(form, "MenuGameNew").Enabled);
		Assert.False(Get<MenuItem>(form, "MenuGameBet").Enabled);
		Deck();
		Assert.True(UserCard[2] >= 0 && UserCard.Take(3).Distinct().Count() == 3);
		Assert.Contains("Total: " + Get<byte>(form, "UserTotal"), Status);
		Assert.Empty(seen.Skip(1));
	}

	[Fact]
	public void LeftClickOnHandStandsAndDealerDrawsTo17() {
		Start();
		Deck();
		// The player has 19 and the dealer 12. Standing makes the dealer draw to at least 17, and
		// the budget moves by 25 times the payout of the result window's caption.
		Rig(new[] { 36, 32 }, 19, new[] { 40, 4 }, 12);
		Do(Hand, Press(DialogResult.Cancel));
		Assert.True(Get<byte>(form, "DealerTotal") >= 17 && DealerCard[2] >= 0);
		Assert.True(Get<bool>(form, "Stand"));
		Assert.Equal(350 + 25 * Payout(seen[1]), BlackjackForm.UserBudget);
		Assert.Contains("Dealer's Total: " + Get<byte>(form, "DealerTotal"), Status);
	}

	[Fact]
	public void RightClickOnDeckDoublesDown() {
		Start();
		Deck();
		Do(() => Deck(MouseButtons.Right), Press(DialogResult.Yes));
		// Doubling down settles on 50. The bet goes back to 25 and the hand is cleared.
		Assert.Equal(350 + 50 * Payout(seen[1]), BlackjackForm.UserBudget);
		Assert.Equal(25, BlackjackForm.UserBet);
		Assert.Equal(-1, UserCard[0]);
	}

	[Fact]
	public void DoubleDownBustThenYesWithAutoDealLeavesTheNewHandInPlay() {
		BlackjackForm.AutoDeal = true;
		Start();
		// The aces are in the dealer's hand, so the double-down card busts 20.
		Rig(new[] { 36, 40 }, 20, new[] { 0, 1, 2, 3 }, 18);
		Do(() => Deck(MouseButtons.Right), Press(DialogResult.Yes));
		Assert.Equal(new[] { "Bet", "Bust" }, seen);
		// The busted double costs twice the bet: 350 − 50 = 300.
		Assert.Equal(300, BlackjackForm.UserBudget);
		// With AutoDeal on, answering Yes deals the next hand, leaving two new player cards.
		Assert.True(UserCard[1] >= 0 && UserCard[2] == -1 && !Get<bool>(form, "Stand"));
	}

	[Fact]
	public void LostDoubleBeyondTheBudgetLeavesWhatWasHeldLessTwiceTheBet() {
		BlackjackForm.UserBudget = 350;
		Start("140");
		Deck();
		Rig(new[] { 36, 40 }, 20, new[] { 0, 1, 2, 3 }, 18);
		Do(() => Deck(MouseButtons.Right), Press(DialogResult.Yes));
		Assert.Equal(70, BlackjackForm.UserBet);
		// The player held 350 in all. Losing a double of 140 leaves 350 − 2 × 140 = 70, which
		// stays as the bet, with nothing in the budget.
		Assert.Equal(0, BlackjackForm.UserBudget);
		// Losing all of it leads to the loan, whose bet is the next hand's.
		Deck();
		Rig(new[] { 36, 40 }, 20, new[] { 0, 1, 2, 3 }, 18);
		// Answers the bust window, then the shortage notice, then bets 25 on the new budget.
		Do(() => Deck(MouseButtons.Right), Press(DialogResult.Yes), Press(DialogResult.OK), Bet("25"));
		Assert.Equal(new[] { "Bet", "Bust", "Bust", "Not Enough Money", "Bet" }, seen);
		Assert.Equal(25, BlackjackForm.UserBet);
		Assert.Equal(350, BlackjackForm.UserBudget);
	}

	[Fact]
	public void LeftClickOnDealerSurrendersHalfTheBet() {
		Start();
		Deck();
		Do(() => Dealer(MouseButtons.Left), Press(DialogResult.Yes));
		Assert.Equal(new[] { "Bet", "You Surrendered" }, seen);
		// Surrendering costs half the bet, bringing 350 down to 338, and counts one loss.
		Assert.Equal(338, BlackjackForm.UserBudget);
		Assert.Equal(1, Get<short>(form, "UserLosses"));
		Assert.Equal(-1, UserCard[0]);
	}

	[Fact]
	public void SurrenderWithTheWholeBudgetBetLeavesNoDebt() {
		Start("375");
		Deck();
		Do(() => Dealer(MouseButtons.Left), Press(DialogResult.Yes));
		Assert.Equal(0, BlackjackForm.UserBudget);
		// With the whole budget bet, the surrender leaves 375 − 187 as the bet and no budget.
		Assert.Equal(375 - 375 / 2, BlackjackForm.UserBet);
	}

	[Fact]
	public void RightClickOnDealerAceOrTenBuysInsurance() {
		Start();
		Deck();
		string limits = null;
		// Records the insurance window's limits, then insures for 10.
		Action<Form> insure = f => { limits = Get<Label>(f, "lblUserInfo").Text; Bet("10")(f); };
		// The dealer's first card is an ace here (index 0 gives 0/4 + 1 = 1), and the dealer holds
		// 21. The limits are 0 to 12, about half the bet, and the insurance of 10 pays twice its
		// stake: 350 + 20 = 370.
		Rig(new[] { 8, 12 }, 7, new[] { 0, 36 }, 21);
		Do(() => Dealer(MouseButtons.Right), insure);
		Assert.Equal("Max Bet $12          Min Bet $0", limits);
		Assert.Equal(370, BlackjackForm.UserBudget);
		// A ten first and a total of 20 lose the insurance: 370 − 10 = 360.
		Rig(new[] { 8, 12 }, 7, new[] { 40, 36 }, 20);
		Do(() => Dealer(MouseButtons.Right), insure);
		Assert.Equal(360, BlackjackForm.UserBudget);
		// A five first (16/4 + 1) opens no insurance window.
		Rig(new[] { 8, 12 }, 7, new[] { 16, 36 }, 15);
		Dealer(MouseButtons.Right);
		Assert.Equal(new[] { "Bet", "Insurance Bet", "Insurance Bet" }, seen);
		// After insurance, the bet and the minimum go back to the hand's values.
		Assert.Equal(25, BlackjackForm.UserBet);
		Assert.Equal(25, BlackjackForm.MinimumBet);
	}

	[Fact]
	public void F2StartsNewHandAndCountsALoss() {
		Start();
		Deck();
		// 0x100 is the Windows key-down message.
		var key = Message.Create(form.Handle, 0x100, (IntPtr)Keys.F2, IntPtr.Zero);
		Assert.True((bool)Call(form, "ProcessCmdKey", key, Keys.F2));
		Assert.Equal(-1, UserCard[0]);
		Assert.Equal(338, BlackjackForm.UserBudget);
		// Starting over mid-hand costs the same as a surrender, 350 → 338, and counts as a played
		// game.
		Assert.Equal("Bet: $25\tGames Played: 1\tBudget: $338", Status);
		Assert.True(Get<MenuItem>(form, "MenuGameBet").Enabled);
	}

	[Fact]
	public void GameDeckChoosesCardBack() {
		Start();
		// A click at 100,150 in the deck window picks that card back and closes the window.
		Do(() => Menu("MenuGameDeck"), f => Call(f, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, 100, 150, 0)));
		Assert.Equal(new[] { "Bet", "Choose A Deck" }, seen);
		Assert.Equal(61, BlackjackForm.CardBack);
	}

	[Fact]
	public void GameBetChangesTheBet() {
		Start();
		Do(() => Menu("MenuGameBet"), Bet("50"));
		// Focus returning to the table refreshes the status line. The new bet is taken from what
		// was held: 350 + 25 − 50 = 325.
		Call(form, "OnGotFocus", EventArgs.Empty);
		Assert.Equal("Bet: $50\tClick on the deck to begin the game.\tBudget: $325", Status);
	}

	[Fact]
	public void GameOptionsSetTableAutoDealAndAutoEnd() {
		Start();
		Do(() => Menu("MenuGameOptions"), f => {
			// The 100 table raises the minimum. Clicking each box flips it, so auto deal turns on
			// and auto end turns off.
			Get<RadioButton>(f, "radTable100").PerformClick();
			Call(Get<CheckBox>(f, "chkAutoDeal"), "OnClick", EventArgs.Empty);
			Call(Get<CheckBox>(f, "chkAutoEnd"), "OnClick", EventArgs.Empty);
			f.Close();
		}, Bet("100"));
		Assert.Equal(100, BlackjackForm.MinimumBet);
		// After betting 100 on that table, the budget reads 1400.
		Assert.Equal(1400, BlackjackForm.UserBudget);
		Call(form, "OnGotFocus", EventArgs.Empty);
		// Auto deal now deals as soon as the table regains focus.
		Assert.True(UserCard[1] >= 0);
		// Up to ten hits, until the player busts. With auto end off, the hand is not stood.
		for (int i = 0; i < 10 && Get<byte>(form, "UserTotal") <= 21; i++) Deck();
		Assert.True(Get<byte>(form, "UserTotal") > 21);
		Assert.False(Get<bool>(form, "Stand"));
		// Lowering the table asks first; Cancel keeps the window open, OK resets the game.
		Do(() => Menu("MenuGameOptions"), f => {
			Get<RadioButton>(f, "radTable5").PerformClick();
			f.Close();
			f.Close();
		}, Press(DialogResult.Cancel), Press(DialogResult.OK), Bet("5"));
		Assert.Equal(new[] { "Bet", "Options", "Bet", "Options", "Continue?", "Continue?", "Bet" }, seen);
		// The lowered table leaves 75 − 5 = 70.
		Assert.Equal(70, BlackjackForm.UserBudget);
	}

	[Fact]
	public void HelpShowsContentsAndAbout() {
		Start();
		Do(() => { Menu("MenuHelpContents"); Menu("MenuHelpAbout"); }, Press(DialogResult.OK), Press(DialogResult.OK));
		Assert.Equal(new[] { "Bet", "Contents", "About Blackjack" }, seen);
	}

	[Fact]
	public void NotEnoughMoneyOffersLoanOrLowerTable() {
		Start();
		// An empty budget before a losing hand leads to the shortage notice. Betting 25 then
		// leaves 350.
		BlackjackForm.UserBudget = 0;
		Deck();
		// The player has 13 (a ten and 8/4 + 1 = 3) against the dealer's 18, so standing loses.
		Rig(new[] { 36, 8 }, 13, new[] { 40, 28 }, 18);
		Do(Hand, Press(DialogResult.Yes), Press(DialogResult.OK), Bet("25"));
		Assert.Equal(new[] { "Bet", "You Lost", "Not Enough Money", "Bet" }, seen);
		Assert.Equal(350, BlackjackForm.UserBudget);
		// A budget of 5, below the 25 minimum, ends with the table lowered to 5 and the hand
		// cleared.
		BlackjackForm.UserBudget = 5;
		Deck();
		Rig(new[] { 36, 8 }, 13, new[] { 40, 28 }, 18);
		Do(Hand, Press(DialogResult.Yes), Press(DialogResult.OK));
		Assert.Equal(5, BlackjackForm.MinimumBet);
		Assert.Equal(5, BlackjackForm.UserBet);
		Assert.Equal(-1, UserCard[0]);
	}

	[Fact]
	public void GameExitCloses() {
		Start();
		Menu("MenuGameExit");
		// Pending messages are processed so that closing the form completes.
		Application.DoEvents();
		Assert.True(form.IsDisposed);
	}

	[Fact]
	public void HitPlayerCountsCardValuesAndOneAceAsElevenWhenItFits() {
		Start();
		// Cards 0-21 are taken, so every draw is a new card from 22-51, worth 6 to 10.
		Rig(Enumerable.Range(0, 12).ToArray(), 0, Enumerable.Range(12, 10).ToArray(), 0);
		var fourAces = new Dictionary<int, int>();
		for (int i = 0; i < 100000 && fourAces.Count < 5; i++) {
			// Four aces plus one free slot, and a hand of 2, 9, 10 and 10 (index / 4 + 1, capped
			// at 10) plus one free slot.
			int[] aces = { 0, 1, 2, 3, -1 }, others = { 7, 33, 36, 51, -1 };
			// The total comes back in args[0], so HitPlayer's first parameter is passed by
			// reference.
			var args = new object[] { (byte)0, aces };
			Call(form, "HitPlayer", args);
			Assert.InRange(aces[4], 22, 51);
			int value = Math.Min(aces[4] / 4 + 1, 10);
			// Four aces count 4, and one of them becomes 11 only if the total stays at 21 or less.
			// A 6 gives 4 + 6 + 10 = 20, while an 8 would make 22 and so gives 12.
			fourAces[value] = (byte)args[0];
			args = new object[] { (byte)0, others };
			Call(form, "HitPlayer", args);
			// With no ace, every card counts at face value and the total may go above 21.
			Assert.Equal(2 + 9 + 10 + 10 + Math.Min(others[4] / 4 + 1, 10), (byte)args[0]);
		}
		Assert.Equal(new Dictionary<int, int> { { 6, 20 }, { 7, 21 }, { 8, 12 }, { 9, 13 }, { 10, 14 } }, fourAces);
	}

	[Fact]
	public void UserStandSettlesInOrderAndPays() {
		// Bet 40, so the budget changes below are multiples of 40.
		Start("40");
		var cases = new[] {
			// user cards, total, dealer cards, total, outcome, budget change
			Tuple.Create(new[] { 36, 40, 0 }, 21, new[] { 0, 44 }, 21, "Push", 0.0),
			Tuple.Create(new[] { 36, 40, 8 }, 23, new[] { 36, 44, 20 }, 26, "Draw", 0.0),
			Tuple.Create(new[] { 36, 40 }, 20, new[] { 0, 44 }, 21, "You Lost", -40.0),
			Tuple.Create(new[] { 0, 48 }, 21, new[] { 36, 24 }, 17, "Blackjack!", 60.0),
			Tuple.Create(new[] { 36, 40, 20 }, 26, new[] { 36, 28 }, 18, "Bust", -40.0),
			Tuple.Create(new[] { 36, 28 }, 18, new[] { 36, 32 }, 19, "You Lost", -40.0),
			Tuple.Create(new[] { 36, 28 }, 18, new[] { 36, 8, 40 }, 23, "You Won!", 40.0),
		};
		foreach (var c in cases) {
			double budget = BlackjackForm.UserBudget;
			Rig(c.Item1, c.Item2, c.Item3, c.Item4);
			Do(() => Call(form, "UserStand"), Press(DialogResult.Cancel));
			Assert.Equal(c.Item5, seen.Last());
			Assert.Equal(budget + c.Item6, BlackjackForm.UserBudget);
		}
		// A loss larger than the budget cuts the bet and leaves the budget at zero.
		BlackjackForm.UserBudget = 10;
		Rig(new[] { 36, 28 }, 18, new[] { 36, 32 }, 19);
		Do(() => Call(form, "UserStand"), Press(DialogResult.Cancel));
		// The loss of 40 is more than the 10 left, so the bet is cut to 10 and the budget goes to
		// 0.
		Assert.Equal(10, BlackjackForm.UserBet);
		Assert.Equal(0, BlackjackForm.UserBudget);
	}
}
