/* Stand-in for cards.dll, the Windows card-drawing library that
 * src/PlayingCards/cardsdll.cs calls; it can't be had here. A plain renderer, not a rebuild:
 * only the two entries the program calls, cdtInit and cdtDraw. Built by
 * src/WinForms/BlackjackWinForms.csproj as libcards.so beside the exe, where Mono finds it for
 * DllImport("cards.dll").
 *
 * Under Mono, Graphics.GetHdc() hands out libgdiplus's GpGraphics pointer, so the cards are drawn
 * through libgdiplus's flat API. libgdiplus refuses to draw while the caller holds that HDC (from
 * GetHdc to ReleaseHdc), so cdtDraw hands a held one back for its drawing and takes it again after.
 * Card numbers 0-51 go in groups of four per rank, aces first
 * (0-3 aces, 4-7 twos, ... 48-51 kings); mode 0 draws a face with its rank and suit written,
 * mode 1 a plain back that shows its back number (54-65). */
#include <stdint.h>

#define CARD_W 71
#define CARD_H 96

typedef struct { float x, y, w, h; } RectF;
int GdipCreateSolidFill(uint32_t argb, void **brush);
int GdipFillRectangleI(void *g, void *brush, int x, int y, int w, int h);
int GdipCreatePen1(uint32_t argb, float width, int unit, void **pen);
int GdipDrawRectangleI(void *g, void *pen, int x, int y, int w, int h);
int GdipGetGenericFontFamilySansSerif(void **family);
int GdipCreateFont(const void *family, float size, int style, int unit, void **font);
int GdipDrawString(void *g, const uint16_t *text, int length, const void *font,
	const RectF *layout, const void *format, const void *brush);
int GdipDeleteBrush(void *brush);
int GdipDeletePen(void *pen);
int GdipDeleteFont(void *font);
int GdipReleaseDC(void *g, void *hdc);
int GdipGetDC(void *g, void **hdc);

int cdtInit(int *width, int *height)
{
	*width = CARD_W;
	*height = CARD_H;
	return 1;
}

static void write_text(void *g, const uint16_t *text, int length, float size, float x, float y,
	uint32_t argb)
{
	void *family, *font, *brush;
	RectF where = { x, y, CARD_W, CARD_H };
	GdipGetGenericFontFamilySansSerif(&family);
	GdipCreateFont(family, size, 0, 2 /* pixels */, &font);
	GdipCreateSolidFill(argb, &brush);
	GdipDrawString(g, text, length, font, &where, 0, brush);
	GdipDeleteBrush(brush);
	GdipDeleteFont(font);
}

int cdtDraw(void *hdc, int x, int y, int card, int mode, uint32_t color)
{
	static const char *ranks[] = { "A", "2", "3", "4", "5", "6", "7", "8", "9", "10", "J", "Q", "K" };
	/* clubs, diamonds, hearts, spades */
	static const uint16_t suits[] = { 0x2663, 0x2666, 0x2665, 0x2660 };
	static const uint32_t backs[] = { 0xFF1F3F9F, 0xFF9F1F1F, 0xFF1F7F3F, 0xFF6F2F8F,
		0xFF2F6F8F, 0xFF8F5F1F, 0xFF3F3F3F, 0xFF1F5F5F, 0xFF7F1F5F, 0xFF4F6F1F,
		0xFF2F2F6F, 0xFF8F3F3F };
	uint16_t text[8];
	int n = 0;
	void *brush, *pen;
	int held;
	(void)color;
	/* Only faces (mode 0, cards 0-51) and backs (mode 1, backs 54-65) are drawn. */
	if (mode == 0 ? card < 0 || card > 51 : mode != 1 || card < 54 || card > 65)
		return 0;
	held = GdipReleaseDC(hdc, hdc) == 0;
	GdipCreateSolidFill(mode == 0 ? 0xFFFFFFFF : backs[card - 54], &brush);
	GdipFillRectangleI(hdc, brush, x, y, CARD_W, CARD_H);
	GdipDeleteBrush(brush);
	GdipCreatePen1(0xFF000000, 1, 2, &pen);
	GdipDrawRectangleI(hdc, pen, x, y, CARD_W - 1, CARD_H - 1);
	if (mode == 1) {
		GdipDrawRectangleI(hdc, pen, x + 4, y + 4, CARD_W - 9, CARD_H - 9);
		text[n++] = '0' + card / 10;
		text[n++] = '0' + card % 10;
		write_text(hdc, text, n, 16, x + 22, y + 36, 0xFFFFFFFF);
	} else {
		uint32_t ink = card % 4 == 1 || card % 4 == 2 ? 0xFFCC0000 : 0xFF000000;
		const char *r;
		/* Rank above a small suit in the corner, so that the 14-pixel strip left visible when
		 * cards overlap still names the card; a large suit in the middle. */
		for (r = ranks[card / 4]; *r; r++)
			text[n++] = *r;
		text[n] = suits[card % 4];
		write_text(hdc, text, n, 10, x + 1, y + 2, ink);
		write_text(hdc, text + n, 1, 12, x + 1, y + 14, ink);
		write_text(hdc, text + n, 1, 30, x + 22, y + 30, ink);
	}
	GdipDeletePen(pen);
	if (held)
		GdipGetDC(hdc, &hdc);
	return 1;
}
