/*
 * A Windows Forms blackjack table that runs entirely from mouse clicks on regions of the window
 * and from menu items, with no buttons. Each hand is an int array of card indices from 0 to 51,
 * where -1 marks an empty slot. HitPlayer draws a card and recounts a total; UserStand plays out
 * the dealer, settles the bet against the static budget and stores the chosen Play Again button in
 * the form's DialogResult, which GameRestart then acts on. Painting reads the same arrays and the
 * Stand flag to decide what is face up.
 */
namespace Blackjack {
	using System;
	using System.Drawing;
	using System.Windows.Forms;
	using PlayingCards;

	public class BlackjackForm : System.Windows.Forms.Form {
		/// <summary>
		/// AutoDeal deals a hand as soon as one is reset; AutoEnd settles the hand at once when the
		/// user's total passes 21.
		/// </summary>
		public static bool AutoDeal = false;
		public static bool AutoEnd = true;
		/// <summary>
		/// GameNew only steps the table down from 100 to 25 and from 25 to 5.
		/// </summary>
		public static byte MinimumBet = 25;
		/// <summary>
		/// Kept as a double so that a blackjack's 1.5 payout can leave half units.
		/// </summary>
		public static double UserBudget = 375;
		/// <summary>
		/// Passed as the back design to every DrawCardBack call.
		/// </summary>
		public static int CardBack = 54;
		/// <summary>
		/// Zero means a non-betting game: the status bar then shows wins and losses instead of
		/// money.
		/// </summary>
		public static int UserBet = 0;
		/// <summary>
		/// True once the hand is settled or surrendered: the dealer's cards are shown face up, the
		/// deck is hidden and mouse clicks are ignored.
		/// </summary>
		private bool Stand = false;
		/// <summary>
		/// Extra stake added by a double down, held so that UserStand can take it off the bet
		/// again.
		/// </summary>
		private int DoubleStake = 0;
		private byte DealerTotal = 0;
		private byte UserTotal = 0;
		/// <summary>
		/// Cards fill from index 0 with no gaps, so the first -1 marks the end of a hand.
		/// </summary>
		private int[] DealerCard = { -1, -1, -1, -1, -1, -1, -1, -1, -1, -1 };
		private int[] UserCard = { -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1 };
		private System.Windows.Forms.MenuItem MenuGameBet;
		private System.Windows.Forms.MenuItem MenuGameDeck;
		private System.Windows.Forms.MenuItem MenuHelp;
		private System.Windows.Forms.MenuItem MenuHelpAbout;
		private System.Windows.Forms.MenuItem MenuGame;		
		private System.Windows.Forms.MenuItem MenuGameSep1;		
		private System.Windows.Forms.MenuItem MenuHelpContents;
		private System.Windows.Forms.MenuItem MenuGameExit;
		private System.Windows.Forms.StatusBar staUser;
		private System.Windows.Forms.MenuItem MenuGameNew;
		private System.Windows.Forms.MenuItem MenuHelpSep1;
		private System.Windows.Forms.MenuItem MenuGameSep2;
		private System.Windows.Forms.MenuItem MenuGameOptions;
		private System.Windows.Forms.MainMenu mainMenu;

		//number of wins
		private short UserWins; 

		//total number of games played
		private short UserGames;
		
		//number of losses
		private short UserLosses;

		/// <summary>
		/// Double buffering with all painting done in Paint keeps the card redraws from flickering.
		/// The bet dialog runs before GameNew so that GameNew's money checks see the chosen bet.
		/// </summary>
		public BlackjackForm() {
			InitializeComponent();
			SetStyle(ControlStyles.AllPaintingInWmPaint
				| ControlStyles.DoubleBuffer
				| ControlStyles.UserPaint, true);
			BetFormNew();
			GameNew();
			StaUserUpdate();
		}

		/// <summary>
		/// A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
		/// </summary>
		private void BetFormNew() {
			BetForm newBetForm = new BetForm();
			newBetForm.ShowDialog();
			newBetForm.Dispose();
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// The New item starts out disabled and GameStart enables it once a hand is dealt.
		/// </summary>
		private void InitializeComponent() {
			System.Resources.ResourceManager resources = 
				new System.Resources.ResourceManager(typeof(BlackjackForm));
			this.mainMenu = new System.Windows.Forms.MainMenu();
			this.MenuGameOptions = new System.Windows.Forms.MenuItem();
			this.MenuGameSep2 = new System.Windows.Forms.MenuItem();
			this.MenuHelpSep1 = new System.Windows.Forms.MenuItem();
			this.MenuGameNew = new System.Windows.Forms.MenuItem();
			this.staUser = new System.Windows.Forms.StatusBar();
			this.MenuGameExit = new System.Windows.Forms.MenuItem();
			this.MenuHelpContents = new System.Windows.Forms.MenuItem();
			this.MenuGameSep1 = new System.Windows.Forms.MenuItem();
			this.MenuGame = new System.Windows.Forms.MenuItem();
			this.MenuHelpAbout = new System.Windows.Forms.MenuItem();
			this.MenuHelp = new System.Windows.Forms.MenuItem();
			this.MenuGameDeck = new System.Windows.Forms.MenuItem();
			this.MenuGameBet = new System.Windows.Forms.MenuItem();
			this.SuspendLayout();
			this.mainMenu.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.MenuGame,
				this.MenuHelp
			});
			this.MenuGameOptions.Index = 4;
			this.MenuGameOptions.Text = "Options";
			this.MenuGameOptions.Click += new System.EventHandler(this.MenuGameOptionsClick);
			this.MenuGameSep2.Index = 5;
			this.MenuGameSep2.Text = "-";
			this.MenuHelpSep1.Index = 1;
			this.MenuHelpSep1.Text = "-";
			this.MenuGameNew.Enabled = false;
			this.MenuGameNew.Index = 0;
			this.MenuGameNew.Shortcut = System.Windows.Forms.Shortcut.F2;
			this.MenuGameNew.Text = "New";
			this.MenuGameNew.Click += new System.EventHandler(this.MenuGameNewClick);
			this.staUser.Location = new System.Drawing.Point(0, 395);
			this.staUser.Name = "staUser";
			this.staUser.Size = new System.Drawing.Size(536, 24);
			this.staUser.SizingGrip = false;
			this.staUser.TabIndex = 1;
			this.MenuGameExit.Index = 6;
			this.MenuGameExit.Shortcut = System.Windows.Forms.Shortcut.F4;
			this.MenuGameExit.Text = "Exit";
			this.MenuGameExit.Click += new System.EventHandler(this.MenuGameExitClick);
			this.MenuHelpContents.Index = 0;
			this.MenuHelpContents.Shortcut = System.Windows.Forms.Shortcut.F1;
			this.MenuHelpContents.Text = "Contents";
			this.MenuHelpContents.Click += new System.EventHandler(this.MenuHelpContentsClick);
			this.MenuGameSep1.Index = 1;
			this.MenuGameSep1.Text = "-";
			this.MenuGame.Index = 0;
			this.MenuGame.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.MenuGameNew,
				this.MenuGameSep1,
				this.MenuGameDeck,
				this.MenuGameBet,
				this.MenuGameOptions,
				this.MenuGameSep2,
				this.MenuGameExit
			});
			this.MenuGame.Text = "Game";
			this.MenuHelpAbout.Index = 2;
			this.MenuHelpAbout.Text = "About";
			this.MenuHelpAbout.Click += new System.EventHandler(this.MenuHelpAboutClick);
			this.MenuHelp.Index = 1;
			this.MenuHelp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
				this.MenuHelpContents,
				this.MenuHelpSep1,
				this.MenuHelpAbout
			});
			this.MenuHelp.Text = "Help";
			this.MenuGameDeck.Index = 2;
			this.MenuGameDeck.Shortcut = System.Windows.Forms.Shortcut.F3;
			this.MenuGameDeck.Text = "Deck";
			this.MenuGameDeck.Click += new System.EventHandler(this.MenuGameDeckClick);
			this.MenuGameBet.Index = 3;
			this.MenuGameBet.Text = "Bet";
			this.MenuGameBet.Click += new System.EventHandler(this.MenuGameBetClick);
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.Green;
			this.ClientSize = new System.Drawing.Size(536, 419);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
				this.staUser
			});
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Menu = this.mainMenu;
			this.MinimumSize = new System.Drawing.Size(400, 406);
			this.Name = "BlackjackForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Blackjack";
			this.Resize += new System.EventHandler(this.BlackjackFormResize);
			this.GotFocus += new System.EventHandler(this.BlackjackFormGotFocus);
			this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.BlackjackFormMouseUp);
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.BlackjackFormPaint);
			this.ResumeLayout(false);
		}
		#endregion

		/// <summary>
		/// Windows Forms needs a single-threaded apartment on the UI thread.
		/// </summary>
		[STAThread]
		public static void Main() {
			Application.Run(new BlackjackForm());
		}

		/// <summary>
		/// With AutoDeal on and no hand dealt, for example after a dialog closes, focus deals a new
		/// hand; otherwise it only repaints.
		/// </summary>
		private void BlackjackFormGotFocus(object sender, EventArgs e) {
			if (AutoDeal && UserCard[0] == -1) {
				GameNew();
			} else {
				Invalidate();
				StaUserUpdate();
			}
		}

		/// <summary>
		/// Hit-tests three areas in turn: the deck in the middle of the window, the user's hand
		/// near the bottom and the dealer's hand at the top.
		/// </summary>
		private void BlackjackFormMouseUp(object sender, MouseEventArgs e) {
			byte bit = 0;
			int Column = Width / 2;
			int Row = Height / 2;
			int Right = Column + 39;
			int Bottom = Row + 2;
			bool onCard = false;
			//Top Card
			if (!Stand && e.X >= Column - 154 && e.X <= Column + 154) {
				if (e.X >= Column - 39 && e.X <= Right
					&& e.Y >= Row - 97 && e.Y <= Bottom) {
					// The deck is drawn as a stack that shrinks as the hand grows. The loop walks
					// to the first empty slot of the hand, moving the clickable right and bottom
					// edges in by 2 px and 1 px at slots 1, 2, 4 and 7.
					do {
						if (bit == 1 || bit == 2 || bit == 4 || bit == 7) {
							Bottom--;
							Right -= 2;
						}
						if (e.X <= Right && e.Y <= Bottom
							&& UserCard[bit] == -1) { //Right most visible card
							onCard = true;
						}
						bit++;
					} while(bit < UserCard.Length && e.X < Right && !onCard);
					if (onCard) {
						// The first left click on the deck runs GameStart, which deals one user
						// card and two dealer cards; HitUser then deals the user's second card.
						if (e.Button == MouseButtons.Left) {
							if (UserCard[0] == -1) {
								GameStart();
							}
							HitUser();
						} else if (UserCard[1] >= 0 && UserCard[2] == -1
							&& e.Button == MouseButtons.Right) {
							//bitwise multiplication; UserStand takes the extra stake off again
							DoubleStake = UserBet;
							UserBet <<= 1;
							UserTotal = 0;
							HitUser();
							// HitUser resets DialogResult to None unless a bust already settled
							// the hand through UserStand. This check stops the hand from being
							// stood and settled twice, also when a Yes with auto-deal on has dealt
							// a new two-card hand (whose HitUser resets DialogResult again).
							if (DialogResult == DialogResult.None && UserCard[2] >= 0) {
								UserStand();
							}
							StaUserUpdate();
						}
					}
				//User Card
				} else if (e.Y >= Height - 195 && e.Y <= Height - 100
					&& UserCard[1] >= 0) {
					// Only x is tested against a right edge that moves 14 px, the card spacing,
					// for each filled slot. With two cards a click counts up to Width/2 + 14, and
					// it never counts past Width/2 + 56.
					bit = 0;
					Right = Column + 70;
					do {
						if (e.X <= Column && UserCard[bit] >= 0) {
							onCard = true;
						}
						Column += 14;
						bit++;
					} while (Column < Right && !onCard);
					if (onCard) {
						if (e.Button == MouseButtons.Left) {
							UserStand();
						}
					}
				//Dealer Hand
				} else if (e.Y > 4 && e.Y < 101
					&& UserCard[1] >= 0 && UserCard[2] == -1) {
					// Surrender and insurance are offered only while the user holds exactly two
					// cards.
					bit = 0;
					Right = Column + 70;
					do {
						if (e.X <= Column && DealerCard[bit] >= 0) {
							onCard = true;
						}
						Column += 14;
						bit++;
					} while (Column < Right && !onCard);
					if (onCard) {
						if (e.Button == MouseButtons.Left) {
							Stand = true;
							Invalidate();
							// On surrender, half the bet is lost and half comes back, for example 12
							// off the budget on a bet of 25. Integer division drops any odd unit.
							LoseFromBudget(UserBet / 2);
							UserLosses++;
							DialogResult = MessageBox.Show("Play Again?",
								"You Surrendered", MessageBoxButtons.YesNo,
								MessageBoxIcon.Error);
							GameRestart();
						} else if (e.Button == MouseButtons.Right
							&& (DealerCard[0] < 4 || DealerCard[0] > 35) && UserBet != 0){
							// Insurance reuses the bet dialog by swapping in a table minimum of 0,
							// a budget of half the bet and a bet of 0. The bet read back after the
							// dialog closes is the insurance stake, and all three values are
							// restored afterwards.
							byte MinimumTemp = MinimumBet;
							double BudgetTemp = UserBudget;
							int BetTemp = UserBet;
							MinimumBet = 0;
							UserBudget = UserBet / 2;
							UserBet = 0;
							BetForm NewBet = new BetForm();
							NewBet.Text = "Insurance Bet";
							NewBet.ShowDialog();
							NewBet.Dispose();
							UserBudget = BudgetTemp;
							// DealerTotal still counts only the dealer's first two cards here, so
							// 21 means a dealer blackjack. For example, with a budget of 300 and a
							// stake of 20, the budget becomes 340 on a dealer 21 and 280
							// otherwise.
							if (DealerTotal == 21) {
								UserBudget += UserBet * 2;
							} else {
								UserBudget -= UserBet;
							}
							MinimumBet = MinimumTemp;
							UserBet = BetTemp;
						}
					}
				}
			}
		}

		/// <summary>
		/// The device context taken from e.Graphics is held until ReleaseHdc at the end, and
		/// nothing in between draws through e.Graphics.
		/// </summary>
		private void BlackjackFormPaint(object sender, PaintEventArgs e) {
			int Column = Width / 2;
			Cardsdll GameCardsdll = new Cardsdll();
			IntPtr hDC;
			hDC = e.Graphics.GetHdc();
			// The deck is a stack of card backs offset by 2 px right and 1 px down. It shows 5
			// backs before any card, 4 at one card, 3 at two or three, 2 at four, 1 at five or
			// six, and none from seven on.
			if (!Stand) {
				int Row = Height / 2 - 97;
				if (UserCard[0] == -1) {
					GameCardsdll.DrawCardBack(hDC, Column - 39, Row,     CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 37, Row + 1, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 35, Row + 2, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 33, Row + 3, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 31, Row + 4, CardBack);
				} else if (UserCard[1] == -1) {
					GameCardsdll.DrawCardBack(hDC, Column - 39, Row,     CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 37, Row + 1, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 35, Row + 2, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 33, Row + 3, CardBack);
				} else if (UserCard[2] == -1 || UserCard[3] == -1) {
					GameCardsdll.DrawCardBack(hDC, Column - 39, Row,     CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 37, Row + 1, CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 35, Row + 2, CardBack);
				} else if (UserCard[3] == -1 || UserCard[4] == -1) {
					GameCardsdll.DrawCardBack(hDC, Column - 39, Row,     CardBack);
					GameCardsdll.DrawCardBack(hDC, Column - 37, Row + 1, CardBack);
				} else if (UserCard[5] == -1 || UserCard[6] == -1) {
					GameCardsdll.DrawCardBack(hDC, Column - 39, Row,     CardBack);
				}
			}
			// The user's cards are laid out from Width/2 - 70 in 14 px steps, the same spacing the
			// hit-tests assume.
			if (UserCard[0] >= 0) {
				int Row = Height - 195;
				int count = 0;
				int Left = Column - 70;
				while(count < UserCard.GetLength(0) && UserCard[count] >= 0) {
					GameCardsdll.DrawCard(hDC, Left, Row, UserCard[count], 0, 0);
					count++;
					Left += 14;
				}
				// Until the hand is settled, only the dealer's first card is face up.
				if (!Stand) {
					int XPos = Column - 70;
					GameCardsdll.DrawCard(hDC, XPos, 5, DealerCard[0], 0, 0);
					XPos += 14;
					for (int i = 1; i < DealerCard.GetLength(0) && DealerCard[i] >= 0; i++) {
						GameCardsdll.DrawCardBack(hDC, XPos, 5, CardBack);
						XPos += 14;
					}
				} else {
					int count2 = 0;
					int Left2 = Column - 70;
					while(count2 < DealerCard.GetLength(0) && DealerCard[count2] >= 0) {
						GameCardsdll.DrawCard(hDC, Left2, 5, DealerCard[count2], 0, 0);
						count2++;
						Left2 += 14;
					}
				}
			}
			e.Graphics.ReleaseHdc(hDC);
		}

		private void BlackjackFormResize(object sender, EventArgs e) {
			if (WindowState != FormWindowState.Minimized) {
				Invalidate();
			}
		}

		/// <summary>
		/// Runs its checks against the budget plus the current bet. Each OK re-enters GameNew until
		/// a check passes, while Cancel leaves the old hand and flags as they are.
		/// </summary>
		private void GameNew() {
			UserTotal = 0;
			// A loan sets the budget to fifteen table minimums, for example 375 at the 25 table,
			// and then asks for a new bet.
			if (UserBudget + UserBet < 5) {
				DialogResult = MessageBox.Show(
					"Do you want to take out a loan?", "Not Enough Money",
					MessageBoxButtons.OKCancel, MessageBoxIcon.Error);
				if (DialogResult == DialogResult.OK) {
					UserBet = 0;
					UserBudget = MinimumBet * 15;
					BetFormNew();
					GameNew();
				}
			} else if (UserBudget + UserBet < MinimumBet) {
				DialogResult = MessageBox.Show(
				"You do not have enough money to play at this table.\n" +
				"Go to a lower table?", "Not Enough Money",
				MessageBoxButtons.OKCancel, MessageBoxIcon.Error);
				if (DialogResult == DialogResult.OK) {
					// A budget plus bet below 5 is caught by the loan branch first, so the 5 table
					// never reaches this switch.
					switch (MinimumBet) {
						case 100: {
							MinimumBet = 25;
							break;
						}
						case 25: {
							MinimumBet = 5;
							break;
						}
					}
					GameNew();
				}
			} else {
				// Clearing both arrays is needed before any deal, because HitPlayer checks both
				// for duplicates and appends at the first -1.
				for (int i = 0; i < DealerCard.Length; i++) {
					DealerCard[i] = -1;
				}
				for (int i = 0; i < UserCard.Length; i++) {
					UserCard[i] = -1;
				}
				Stand = false;
				MenuGameNew.Enabled = false;
				if (AutoDeal) {
					GameStart();
					HitUser();
				} else {
					Invalidate();
					StaUserUpdate();
				}
			}
		}

		/// <summary>
		/// Yes deals again, No quits, and Cancel or None leaves the settled hand on screen until
		/// New is chosen.
		/// </summary>
		private void GameRestart() {			
			switch (DialogResult) {
				case DialogResult.Yes:
					GameNew();
					break;
				case DialogResult.No:
					Application.Exit();
					break;
				default:
					break;
			}
			if (UserBet > 0) {
				MenuGameBet.Enabled = true;
			}
		}

		/// <summary>
		/// The user's first card is drawn before both dealer cards, and the Bet menu is locked
		/// while the hand is in play.
		/// </summary>
		private void GameStart() {
			UserGames++;
			HitUser();
			MenuGameBet.Enabled = false;
			MenuGameNew.Enabled = true;
			HitComp();
			HitComp();
		}
		
		/// <summary>
		/// The total is reset first because HitPlayer adds to whatever total it is given.
		/// </summary>
		private void HitComp() {
			DealerTotal = 0;
			HitPlayer(ref DealerTotal, DealerCard);
		}

		/// <summary>
		/// Adds a new card to playerHand and adds that hand's value onto playerTotal, so callers
		/// zero the total first.
		/// </summary>
		private void HitPlayer(ref byte playerTotal, params int[] playerHand) {
			byte Bit;
			bool AlreadyDrawn;
			int drawnCard;
			do {
				// Redraws until the card is in neither hand. The duplicate check always reads both
				// fields, whichever hand is passed in.
				Random Generator = new Random(DateTime.Now.Millisecond);
				drawnCard = Generator.Next(52);
				Bit = 0;
				AlreadyDrawn = false;
				while (Bit < DealerCard.Length && DealerCard[Bit] != -1 && !AlreadyDrawn){
					if (DealerCard[Bit] == drawnCard) {
						AlreadyDrawn = true;
					}
					Bit++;
				}
				Bit = 0;
				while (Bit < UserCard.Length && UserCard[Bit] != -1 && !AlreadyDrawn) {
					if (UserCard[Bit] == drawnCard) {
						AlreadyDrawn = true;
					}
					Bit++;
				}
				if (!AlreadyDrawn) {
					Bit = 0;
					while (playerHand[Bit] >= 0) {
						Bit++;
					}
					playerHand[Bit] = drawnCard;
				}
			} while (AlreadyDrawn);
			// Each rank takes four consecutive indices: 0–3 are aces, 4–7 are worth 2, up to 32–35
			// worth 9, and 36–51 are all worth 10. For example, card 40 walks CardRank through 3,
			// 7, …, 39 and stops at a value of 10. Aces keep a value of 1 and are skipped here.
			Bit = 0;
			byte CardValue = 1;
			byte CardRank = 3;
			while (Bit < playerHand.GetLength(0) && playerHand[Bit] != -1) {
				while (playerHand[Bit] > CardRank && CardRank < 36) {
					CardValue++;
					CardRank += 4;
				}
				if (CardValue != 1) {
					playerTotal += CardValue;
				}
				CardValue = 1;
				CardRank = 3;
				Bit++;
			}
			// Aces are counted by index below 4, and every ace but the last adds 1. The last ace
			// adds 11 if the total is still under 11; for example, ace, ace and 9 give 9, then 10,
			// then 21.
			byte ACount = 0;
			Bit = 0;
			while (Bit < playerHand.GetLength(0) && playerHand[Bit] != -1) {
				if (playerHand[Bit] < 4) {
					ACount++;
				}
				Bit++;
			}
			Bit = 0;
			while (Bit < ACount) {
				Bit++;
				if (playerTotal < 11 && Bit == ACount) {
					playerTotal += 11;
				} else {
					playerTotal += 1;
				}
			}
		}

		/// <summary>
		/// A bust with AutoEnd on settles the hand straight away through UserStand.
		/// </summary>
		private void HitUser() {
			UserTotal = 0;
			HitPlayer(ref UserTotal, UserCard);
			if (UserTotal > 21 && AutoEnd) {
				UserStand();
			} else {
				Invalidate();
				if (UserBet == 0) {
					staUser.Text = "Lost: " + UserLosses +
						"\tTotal: " + UserTotal +
						"\tWon: " + UserWins;
				} else {
					staUser.Text = "Bet: $" + UserBet +
						"\tTotal: " + UserTotal +
						"\tBudget: $" + UserBudget;
				}
				// The None here is what the double-down path checks to tell whether the hand was
				// already settled.
				DialogResult = DialogResult.None;
			}
		}

		/// <summary>
		/// If a loss is larger than the budget, the bet shrinks by the shortfall and the budget
		/// stops at 0. For example, a budget of 10 losing 25 leaves a bet of 10 and a budget of 0.
		/// </summary>
		private void LoseFromBudget(int loss) {
			UserBudget -= loss;
			if (UserBudget < 0) {
				UserBet += (int)UserBudget;
				UserBudget = 0;
			}
		}

		private void MenuGameBetClick(object sender, EventArgs e) {
			BetFormNew();
		}

		private void MenuGameDeckClick(object sender, EventArgs e) {
			Form newDeckForm = new DeckForm();
			newDeckForm.ShowDialog();
			newDeckForm.Dispose();
		}

		private void MenuGameExitClick(object sender, EventArgs e) {
			Application.Exit();
		}

		private void MenuGameNewClick(object sender, EventArgs e) {
			// Quitting a hand before a third card costs half the bet, the same as a surrender.
			// Any unfinished hand counts as a loss.
			if (UserCard[2] == -1 && !Stand) {
				LoseFromBudget(UserBet / 2);
			}
			if (!Stand) {
				UserLosses++;
			}
			if (UserBet > 0) {
				MenuGameBet.Enabled = true;
			}
			GameNew();
		}

		private void MenuGameOptionsClick(object sender, EventArgs e) {
			Form newOptionsForm = new OptionsForm();
			newOptionsForm.ShowDialog();
			newOptionsForm.Dispose();
		}

		private void MenuHelpAboutClick(object sender, EventArgs e) {
			MessageBox.Show(
				"    Copyright © 2004 Jane Doe\n"					+
				"Licensed under the General Public License.",
				"About Blackjack");
		}

		private void MenuHelpContentsClick(object sender, EventArgs e) {
			MessageBox.Show(
				"Left click the dealer's hand to surrender.\n"				+
				"Left click the deck to draw a card.\n"						+
				"Left click your hand to stand.\n"							+
				"*Right click the dealer's hand for insurance.\n"			+
				"*Unavailable in non-betting games.\n"						+
				"Right click the deck to double down.\n"					+
				"*Right click your hand to split your hand.\n"				+
				"*To be implemented.",
				"Contents");
		}

		/// <summary>
		/// Shows one of three layouts: a hand in play with both totals, between hands with a game
		/// count, or before the first game, where the Bet item is also enabled or disabled.
		/// </summary>
		private void StaUserUpdate() {
			if (UserCard[0] >= 0) {
				if (UserBet == 0) {
					staUser.Text = "Lost: " + UserLosses +
						"\t Dealer's Total: " + DealerTotal +
						"    Total: " + UserTotal +
						"\tWon: " + UserWins;
				} else {
					staUser.Text = "Bet: $" + UserBet +
						"\t Dealer's Total: " + DealerTotal +
						"    Total: " + UserTotal +
						"\tBudget: $" + UserBudget;
				}
			} else if (UserGames > 0) {
				if (UserBet == 0) {
					staUser.Text = "Lost: " + UserLosses +
						"\tGames Played: " + UserGames +
						"\tWon: " + UserWins;
				} else {
					staUser.Text = "Bet: $" + UserBet +
						"\tGames Played: " + UserGames +
						"\tBudget: $" + UserBudget;
				}
			} else {
				if (UserBet == 0) {
					MenuGameBet.Enabled = false;
					staUser.Text = "This is a non-betting game." +
						"\tClick on the deck to begin the game." +
						"\tGo to options to enable betting";
				} else {
					MenuGameBet.Enabled = true;
					staUser.Text = "Bet: $" + UserBet +
						"\tClick on the deck to begin the game." +
						"\tBudget: $" + UserBudget;
				}
			}
		}

		/// <summary>
		/// The dealer draws until 17 even after the user busts, and HitComp recounts the whole hand
		/// on each draw.
		/// </summary>
		private void UserStand() {
			while (DealerTotal < 17) {
				HitComp();
			}
			Stand = true;
			Invalidate();

			// The order of the checks matters. Equal totals are a push even when both hands are
			// blackjacks or both bust. Unequal busts are a draw with no money moved. A dealer
			// two-card 21 beats a user blackjack. The default of 4 covers a dealer bust or a
			// higher user total.
			int outcome = 4;
			if (DealerTotal == UserTotal) {
				outcome = 3;
			} else if (DealerTotal > 21 && UserTotal > 21) {
				outcome = 2;
			} else if (DealerCard[2] == -1
				&& (DealerCard[0] < 4 && DealerCard[1] > 35
				|| DealerCard[0] > 35 && DealerCard[1] < 4)) {
				outcome = 0;
			} else if (UserCard[2] == -1
				&& (UserCard[0] < 4 && UserCard[1] > 35
				|| UserCard[0] > 35 && UserCard[1] < 4)) {
				outcome = 5;
			} else if (DealerTotal <= 21 && UserTotal > 21) {
				outcome = 1;
			} else if (DealerTotal <= 21 && DealerTotal > UserTotal) {
				outcome = 0;
			}
			switch (outcome) {
				case 0: { //player loses
					LoseFromBudget(UserBet);
					UserLosses++;
					break;
				}
				case 1: { //player busts
					LoseFromBudget(UserBet);
					UserLosses++;
					break;
				}
				case 2: { //draw
					break;
				}
				case 3: { //push
					break;
				}
				case 4: { //player wins
					UserBudget += UserBet;
					UserWins++;
					break;
				}
				case 5: { //blackjack
					// A blackjack pays one and a half times the bet, so a bet of 25 adds 37.5.
					UserBudget += UserBet * 1.5;
					UserWins++;
					break;
				}
				default: {
					break;
				}
			}
			// A double's extra stake comes off the settled bet before the result is shown, so
			// that the next hand is played for the bet from before the double, or for what is
			// left of it after a loss that the budget did not cover.
			UserBet = Math.Max(UserBet - DoubleStake, 0);
			DoubleStake = 0;
			StaUserUpdate();
			switch (outcome) {
				case 0: { //player loses
					DialogResult = MessageBox.Show("Play Again?",
						"You Lost", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.Error);
					break;
				}
				case 1: { //player busts
					DialogResult = MessageBox.Show("Play Again?",
						"Bust", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.Error);
					break;
				}
				case 2: { //draw
					DialogResult = MessageBox.Show("Play Again?",
						"Draw", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.None);
					break;
				}
				case 3: { //push
					DialogResult = MessageBox.Show("Play Again?",
						"Push", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.None);
					break;
				}
				case 4: { //player wins
					DialogResult = MessageBox.Show("Play Again?",
						"You Won!", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.Information);
					break;
				}
				case 5: { //blackjack
					DialogResult = MessageBox.Show("Play Again?",
						"Blackjack!", MessageBoxButtons.YesNoCancel,
						MessageBoxIcon.Information);
					break;
				}
				default: {
					break;
				}
			}
			// Runs after the settlement, so a Yes starts the next hand with the bet that the
			// double-down correction left.
			GameRestart();
		}
	}
}
