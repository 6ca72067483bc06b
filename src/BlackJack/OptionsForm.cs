// The window used to set game options in Blackjack.
using System;
using System.Windows.Forms;
using System.Drawing;

namespace Blackjack
{
	public class OptionsForm : Form
	{
		private GroupBox gboMinimumBet;
		private RadioButton radTable5;
		private CheckBox chkAutoEnd;
		private CheckBox chkAutoDeal;
		private RadioButton radTable100;
		private RadioButton radTable25;
		/// <summary>
		/// The chosen minimum bet. It stays 0 unless a radio button gets checked.
		/// </summary>
		private byte TableType;
		
#region Constructors
		public OptionsForm()
		{
			InitializeComponent();
			
			chkAutoDeal.Checked = BlackjackForm.AutoDeal;
			chkAutoEnd.Checked = BlackjackForm.AutoEnd;
			// Checking a radio button here fires its CheckedChanged, which sets TableType. Any
			// other minimum leaves no button checked.
			switch(BlackjackForm.MinimumBet)
			{
				case 5:
					radTable5.Checked = true;
					break;
				case 25:
					radTable25.Checked = true;
					break;
				case 100:
					radTable100.Checked = true;
					break;
			}
		}
#endregion
		
#region Private Methods
		private void InitializeComponent()
		{
			radTable25 = new RadioButton();
			radTable100 = new RadioButton();
			chkAutoDeal = new CheckBox();
			chkAutoEnd = new CheckBox();
			radTable5 = new RadioButton();
			gboMinimumBet = new GroupBox();
			gboMinimumBet.SuspendLayout();
			SuspendLayout();
			// 
			// radTable25
			// 
			radTable25.ForeColor = Color.Green;
			radTable25.Location = new Point(72, 24);
			radTable25.Name = "radTable25";
			radTable25.Size = new Size(64, 24);
			radTable25.TabIndex = 1;
			radTable25.Text = "$25";
			radTable25.CheckedChanged += RadTable25CheckedChanged;
			// 
			// radTable100
			// 
			radTable100.Location = new Point(144, 24);
			radTable100.Name = "radTable100";
			radTable100.Size = new Size(64, 24);
			radTable100.TabIndex = 2;
			radTable100.Text = "$100";
			radTable100.CheckedChanged += RadTable100CheckedChanged;
			// 
			// chkAutoDeal
			// 
			chkAutoDeal.Location = new Point(16, 72);
			chkAutoDeal.Name = "chkAutoDeal";
			chkAutoDeal.Size = new Size(96, 24);
			chkAutoDeal.TabIndex = 1;
			chkAutoDeal.Text = "Auto Deal";
			chkAutoDeal.Click += ChkAutoDealClick;
			// 
			// chkAutoEnd
			// 
			chkAutoEnd.Location = new Point(120, 72);
			chkAutoEnd.Name = "chkAutoEnd";
			chkAutoEnd.Size = new Size(96, 24);
			chkAutoEnd.TabIndex = 3;
			chkAutoEnd.Text = "Auto End";
			chkAutoEnd.Click += ChkAutoEndClick;
			// 
			// radTable5
			// 
			radTable5.ForeColor = Color.Red;
			radTable5.Location = new Point(16, 24);
			radTable5.Name = "radTable5";
			radTable5.Size = new Size(48, 24);
			radTable5.TabIndex = 0;
			radTable5.Text = "$5";
			radTable5.CheckedChanged += RadTable5CheckedChanged;
			// 
			// gboMinimumBet
			// 
			gboMinimumBet.Controls.Add(radTable100);
			gboMinimumBet.Controls.Add(radTable25);
			gboMinimumBet.Controls.Add(radTable5);
			gboMinimumBet.Location = new Point(8, 8);
			gboMinimumBet.Name = "gboMinimumBet";
			gboMinimumBet.Size = new Size(216, 56);
			gboMinimumBet.TabIndex = 2;
			gboMinimumBet.TabStop = false;
			gboMinimumBet.Text = "Table Type (Minimum Bet)";
			// 
			// OptionsForm
			// 
			AutoScaleBaseSize = new Size(5, 13);
			ClientSize = new Size(234, 105);
			Controls.Add(chkAutoEnd);
			Controls.Add(chkAutoDeal);
			Controls.Add(gboMinimumBet);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			Name = "OptionsForm";
			ShowInTaskbar = false;
			StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			Text = "Options";
			Closing += OptionsFormClosing;
			Closed += OptionsFormClosed;
			gboMinimumBet.ResumeLayout(false);
			ResumeLayout(false);
		}
		
#endregion
		
#region Event Handling
		[STAThread]
		void ChkAutoDealClick(object sender, EventArgs e)
		{
			// The checkboxes change the shared flags at once, so closing the form does not undo
			// them.
			BlackjackForm.AutoDeal = !BlackjackForm.AutoDeal;
		}
		
		void ChkAutoEndClick(object sender, EventArgs e)
		{
			BlackjackForm.AutoEnd = !BlackjackForm.AutoEnd;
		}
		
		void RadTable5CheckedChanged(object sender, EventArgs e)
		{
			TableType = 5;
		}
		
		void RadTable25CheckedChanged(object sender, EventArgs e)
		{
			TableType = 25;
		}
		
		void RadTable100CheckedChanged(object sender, EventArgs e)
		{
			TableType = 100;
		}
		
		void OptionsFormClosed(object sender, EventArgs e)
		{
			// Closing runs before Closed, so this only happens once OptionsFormClosing has allowed
			// the close. The budget becomes fifteen times the minimum, e.g. $375 at a $25 table,
			// and UserBet is cleared so BetForm adds nothing back.
			if (BlackjackForm.MinimumBet != TableType)
			{
				BlackjackForm.MinimumBet = TableType;
				BlackjackForm.UserBet = 0;
				BlackjackForm.UserBudget = TableType * 15;
				BetForm form = new BetForm();
				form.ShowDialog();
				form.Dispose();
			}
		}
		
		void OptionsFormClosing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Only a move to a lower table asks for confirmation, and Cancel keeps the form open.
			if (TableType < BlackjackForm.MinimumBet)
			{
				DialogResult = MessageBox.Show("This will reset the game.", "Continue?", MessageBoxButtons.OKCancel);
				if (DialogResult == DialogResult.Cancel)
					e.Cancel = true;
			}
		}	
#endregion
	}
}
