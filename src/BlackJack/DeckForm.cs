// The window used to select a card deck in Blackjack.
using System;
using System.Windows.Forms;
using System.Drawing;
using PlayingCards;

namespace Blackjack
{	
	/// <summary>
	/// Shows twelve card backs in two rows of six and stores the number of the clicked one in
	/// BlackjackForm.CardBack.
	/// </summary>
	public class DeckForm : Form
	{
#region Constructors
		public DeckForm()
		{
			InitializeComponent();
		}
#endregion
		
#region Private Methods
		private void InitializeComponent()
		{
			AutoScaleBaseSize = new Size(5, 13);
			BackColor = Color.MediumSeaGreen;
			ClientSize = new Size(442, 209);
			FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			Name = "DeckForm";
			ShowInTaskbar = false;
			StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			Text = "Choose A Deck";
			MouseUp += DeckFormMouseUp;
			Paint += DeckFormPaint;
		}
#endregion
		
#region Event Handling
		// Determines the newly chosen deck and sets
		// the cardback to the corresponding number
		[STAThread]
		void DeckFormMouseUp(object sender, MouseEventArgs e)
		{
			// Columns are 72 pixels wide starting at x 5, matching the drawing positions in
			// DeckFormPaint. A click at (100, 50) falls in the second top column and picks 55.
			if (e.X > 4 && e.X < 436)
			{
				// A click on the border, on the row boundary at y 104, or outside both rows leaves
				// the form open and the choice unchanged.
				if (e.Y > 4 && e.Y < 104)
				{
					if (e.X < 77)
						BlackjackForm.CardBack = 54;
					else if (e.X < 149)
						BlackjackForm.CardBack = 55;
					else if (e.X < 221)
						BlackjackForm.CardBack = 56;
					else if (e.X < 293)
						BlackjackForm.CardBack = 57;
					else if (e.X < 365)
						BlackjackForm.CardBack = 58;
					else
						BlackjackForm.CardBack = 59;
					
					this.Close();
				}
				
				else if (e.Y > 104 && e.Y < 201)
				{
					if (e.X < 77)
						BlackjackForm.CardBack = 60;
					else if (e.X < 149)
						BlackjackForm.CardBack = 61;
					else if (e.X < 221)
						BlackjackForm.CardBack = 62;
					else if (e.X < 293)
						BlackjackForm.CardBack = 63;
					else if (e.X < 365)
						BlackjackForm.CardBack = 64;
					else
						BlackjackForm.CardBack = 65;
					
					this.Close();
				}
			}
		}
		
		// Draws the available decks and all of their card backs
		void DeckFormPaint(object sender, PaintEventArgs e)
		{
			// Each repaint builds a new Cardsdll, whose constructor initializes the native library
			// and throws if that fails.
			Cardsdll CardDrawer = new Cardsdll();
			IntPtr hdc;
			// The device context is held from GetHdc until ReleaseHdc, and the Graphics object
			// must not be drawn on in between.
			hdc = e.Graphics.GetHdc();
			
			CardDrawer.DrawCardBack(hdc, 5, 8, 54);
			CardDrawer.DrawCardBack(hdc, 77, 8, 55);
			CardDrawer.DrawCardBack(hdc, 149, 8, 56);
			CardDrawer.DrawCardBack(hdc, 221, 8, 57);
			CardDrawer.DrawCardBack(hdc, 293, 8, 58);
			CardDrawer.DrawCardBack(hdc, 365, 8, 59);
			CardDrawer.DrawCardBack(hdc, 5, 105, 60);
			CardDrawer.DrawCardBack(hdc, 77, 105, 61);
			CardDrawer.DrawCardBack(hdc, 149, 105, 62);
			CardDrawer.DrawCardBack(hdc, 221, 105, 63);
			CardDrawer.DrawCardBack(hdc, 293, 105, 64);
			CardDrawer.DrawCardBack(hdc, 365, 105, 65);
			e.Graphics.ReleaseHdc(hdc);
		}
#endregion
	}
}	
