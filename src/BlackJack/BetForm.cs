// The window used to place bets in Blackjack.
using System;
using System.Windows.Forms;
using System.Drawing;

namespace Blackjack
{
	public class BetForm : Form
	{
#region Private Variables
		/// <summary>
		/// Last value read from txtBet: 0 when the box is empty, -1 when the text does not parse,
		/// otherwise the typed amount. BtnPlaceClick commits it.
		/// </summary>
		int BetAmount = 0;
		
		private Label lblUserInfo;
		private Label lblBet;
		private Button btnPlace;
		private TextBox txtBet;
#endregion
		
#region Constructors
		public BetForm()
		{
			InitializeComponent();
			// The previous stake goes back into the budget first, so the maximum shown includes
			// it. A budget of 100 with a bet of 10 shows Max Bet $110.
			BlackjackForm.UserBudget = BlackjackForm.UserBudget + BlackjackForm.UserBet;
			lblUserInfo.Text = "Max Bet $" + BlackjackForm.UserBudget.ToString() + "          Min Bet $" + BlackjackForm.MinimumBet.ToString();
			// Setting txtBet.Text fires TxtBetTextChanged, which fills BetAmount and enables or
			// disables Place.
			if (BlackjackForm.UserBet == 0)
				txtBet.Text = BlackjackForm.MinimumBet.ToString();
			else
				txtBet.Text = BlackjackForm.UserBet.ToString();
		}
#endregion
		
#region Private Methods
		private void InitializeComponent()
		{
			txtBet = new TextBox();
			btnPlace = new Button();
			lblBet = new Label();
			lblUserInfo = new Label();
			SuspendLayout();
			// 
			// txtBet
			// 
			txtBet.Location = new Point(56, 8);
			txtBet.MaxLength = 9;
			txtBet.Name = "txtBet";
			txtBet.Size = new Size(88, 20);
			txtBet.TabIndex = 0;
			txtBet.Text = "";
			txtBet.KeyPress += TxtBetKeyPress;
			txtBet.TextChanged += TxtBetTextChanged;
			// 
			// btnPlace
			// 
			btnPlace.Location = new Point(152, 8);
			btnPlace.Name = "btnPlace";
			btnPlace.Size = new Size(56, 24);
			btnPlace.TabIndex = 2;
			btnPlace.Text = "Place";
			btnPlace.Click += BtnPlaceClick;
			// 
			// lblBet
			// 
			lblBet.Location = new Point(8, 8);
			lblBet.Name = "lblBet";
			lblBet.Size = new Size(48, 24);
			lblBet.TabIndex = 1;
			lblBet.Text = "Bet $";
			// 
			// lblUserInfo
			// 
			lblUserInfo.Location = new Point(8, 40);
			lblUserInfo.Name = "lblUserInfo";
			lblUserInfo.Size = new Size(200, 24);
			lblUserInfo.TabIndex = 3;
			// 
			// BetForm
			// 
			AcceptButton = btnPlace;
			AutoScaleBaseSize = new Size(5, 13);
			ClientSize = new Size(218, 65);
			ControlBox = false;
			Controls.Add(lblUserInfo);
			Controls.Add(btnPlace);
			Controls.Add(lblBet);
			Controls.Add(txtBet);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			Name = "BetForm";
			StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			Text = "Bet";
			ResumeLayout(false);
		}
#endregion
		
#region Event Handling
		[STAThread]
		void BtnPlaceClick(object sender, System.EventArgs e)
		{
			BlackjackForm.UserBet = BetAmount;
			if (BetAmount == 0)
			{
				BlackjackForm.MinimumBet = 0;
				BlackjackForm.UserBudget = 5;
			}
			else
				BlackjackForm.UserBudget = BlackjackForm.UserBudget - BetAmount;
			this.Close();
		}
		
		void TxtBetKeyPress(object sender, KeyPressEventArgs e)
		{
			int KeyNum = e.KeyChar;
			// Only codes 48 to 57 (the digits) and 8 (backspace) reach the box.
			if (KeyNum > 57 || KeyNum < 48)
				if (KeyNum != 8)
					e.Handled = true;
		}
		
		void TxtBetTextChanged(object sender, System.EventArgs e)
		{
			if (txtBet.Text == "")
				BetAmount = 0;
			// Pasted text that is no number gets past the key filter; it disables Place.
			else if (!int.TryParse(txtBet.Text, out BetAmount))
				BetAmount = -1;
			// With a minimum of 5 and a budget of 110, a bet of 3 disables Place, 50 enables it,
			// and 0 always enables it.
			if ((BetAmount >= BlackjackForm.MinimumBet && BetAmount <= BlackjackForm.UserBudget) || BetAmount == 0)
				btnPlace.Enabled = true;
			else
				btnPlace.Enabled = false;
		}
#endregion
	}
}
