// A wrapper around the card drawing functions of cards.dll.
using System;
using System.Runtime.InteropServices;

namespace PlayingCards
{
	/// <summary>
	/// Thin managed wrapper whose methods forward to cards.dll and return its success flag.
	/// </summary>
	public class Cardsdll
	{
#region Native Methods
		[DllImport("cards.dll", EntryPoint = "cdtInit")]
		private static extern bool cdtInit(ref int wid, ref int ht);
		
		[DllImport("cards.dll", EntryPoint = "cdtAnimate")]
		private static extern bool cdtAnimate(IntPtr hdc, int cardBack, int x, int y, int frame);
		
		[DllImport("cards.dll", EntryPoint = "cdtDraw")]
		private static extern bool cdtDraw(IntPtr hdc, int x, int y, int card, int mode, int color);
		
		[DllImport("cards.dll", EntryPoint = "cdtDrawExt")]
		private static extern bool cdtDrawExt(IntPtr hdc, int x, int y, int dx, int dy, int card, int mode, int color);
		
		[DllImport("cards.dll", EntryPoint = "cdtTerm")]
		private static extern void cdtTerm();
#endregion
		
#region Constructors
		public Cardsdll()
		{
			// cdtInit receives width and height by reference, and the values are not read after
			// the call.
			int height = 96;
			int width = 71;
			// A false return becomes an exception, so a constructed instance means initialization
			// succeeded.
			if (!cdtInit(ref width, ref height))
				throw new Exception("This application has failed to start because CARDS.DLL was not found.");
		}
#endregion
		
#region Public Methods
		public bool DrawAnimatedCardBack(IntPtr hdc, int x, int y, int card, int frame)
		{
			// The native call takes the card back before the coordinates, unlike this method's
			// parameter order.
			return cdtAnimate(hdc, card, x, y, frame);
		}
		
		public bool DrawCard(IntPtr hdc, int x, int y, int card, int mode, int color)
		{
			return cdtDraw(hdc, x, y, card, mode, color);
		}
		
		public bool DrawCardBack(IntPtr hdc, int x, int y, int cardBack)
		{
			// Card backs, inverted cards and empty cards all go through cdtDraw and differ only in
			// the mode value (1, 2, 3) and their fixed card or color arguments.
			return cdtDraw(hdc, x, y, cardBack, 1, 0);
		}
		
		public bool DrawEmptyCard(IntPtr hdc, int x, int y, int color)
		{
			return cdtDraw(hdc, x, y, 1, 3, color);
		}
		
		public bool DrawExtrudedCard(IntPtr hdc, int x, int y, int dx, int dy, int card, int mode, int color)
		{
			return cdtDrawExt(hdc, x, y, dx, dy, card, mode, color);
		}
		
		public bool DrawInvertedCard(IntPtr hdc, int x, int y, int card)
		{
			return cdtDraw(hdc, x, y, card, 2, 0);
		}
		
		public void Dispose()
		{
			// Ends the library session that cdtInit started in the constructor.
			cdtTerm();
		}
#endregion
	}
}
