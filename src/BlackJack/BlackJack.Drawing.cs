/*
 * Draws the card faces and backs, the card-count strip and the house and player probability panels
 * for the BlackJack game. DrawProbTable lays down the backdrops, row textures and headings, and
 * DrawProbabilities, DrawPlayerProbabilities and DrawCounts then write numbers at coordinates that
 * line up with those rows, so the positions in both sets of methods must change together. Every
 * method draws through the shared spriteBatch, so it has to run between Begin and End. They only
 * read shared state (prob, playerProb, deck, nDecks) and never change it.
 */
using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Audio;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Media;


namespace BlackJack
{
    public partial class BlackJack
    {
        #region Card Drawing

        /// <summary>
        /// Draw the card back
        /// </summary>
        protected void DrawCardBack(Vector2 pos)
        {
            // Cards are square, 175 pixels each way, the same size DrawCard uses, so a back lines
            // up with a face drawn at the same position.
            float w = 175;
            Rectangle cardRect = new Rectangle((int)(pos.X), (int)(pos.Y), (int)w, (int)w);
            spriteBatch.Draw(cardBackT, cardRect, Color.BlanchedAlmond);
        }

        /// <summary>
        /// Draws the graphical version of each card based on it's suit, number, and jack,queen,ace,joker value.
        /// </summary>
        /// <param name="pos"></param>
        /// <param name="card"></param>
        protected void DrawCard(Vector2 pos, Card card)
        {
            float w = 175;

            Texture2D suit = heartT;
            Rectangle cardRect = new Rectangle((int)(pos.X), (int)(pos.Y), (int)w, (int)w); //card in foreground
            // The shadow starts 2 pixels up and left and is 4 pixels larger, so it shows as a
            // 2-pixel border on every side; it is drawn before the card, which covers its middle.
            Rectangle shadowRect = new Rectangle((int)(pos.X - 2), (int)(pos.Y - 2), (int)w + 4, (int)w + 4); //shadow in background
            // The 55-pixel suit icon spans 60 to 115 on each axis of the 175-pixel card.
            Rectangle suitR = new Rectangle((int)(pos.X + 60), (int)(pos.Y + 60), 55, 55); //suit for inside card

            Color suitC = new Color();
            switch (card.suit)
            {
                case Suit.Diamonds:
                    suit = diamondT;
                    suitC = Color.Red;
                    break;
                case Suit.Clubs:
                    suit = clubT;
                    suitC = Color.Black;
                    break;
                case Suit.Hearts:
                    suit = heartT;
                    suitC = Color.Red;
                    break;
                case Suit.Spades:
                    suit = spadeT;
                    suitC = Color.Black;
                    break;
            }
            Vector2 rankP = new Vector2(0, 0);
            Color shadowC = Color.Black;
            // Alpha 200 of 255 keeps the shadow partly see-through.
            shadowC.A = 200;
            spriteBatch.Draw(cardT, shadowRect, shadowC);
            spriteBatch.Draw(cardT, cardRect, Color.BlanchedAlmond); //draw the card with a color shade
            spriteBatch.Draw(suit, suitR, Color.White);
            if (card.value == 10)
            {
                rankP = new Vector2(pos.X + 40, pos.Y);
            }
            else if (card.value == 12)
            {
                rankP = new Vector2(pos.X + 40, pos.Y);
            }
            else
            {
                rankP = new Vector2(pos.X + 40, pos.Y);
            }
            Vector2 lowRankP;
            // Only the lower rank moves with the value: with pos (100, 265), a 10 is drawn at
            // (195, 390), a 12 at (205, 390) and every other value at (215, 390).
            if (card.value == 10)
            {
                lowRankP = new Vector2(pos.X + 95, pos.Y + 125);
            }
            else if (card.value == 12)
            {
                lowRankP = new Vector2(pos.X + 105, pos.Y + 125);
            }
            else
            {
                lowRankP = new Vector2(pos.X + 115, pos.Y + 125);
            }
            spriteBatch.DrawString(cardF, card.rank, rankP, suitC);
            spriteBatch.DrawString(cardF, card.rank, lowRankP, suitC);
        }

        /// <summary>
        /// Draw the card count - Remaining cards (in white) and played cards in black.
        /// </summary>
        protected void DrawCounts()
        {
            Vector2 countP = new Vector2(370, 590);
            for (int i = 0; i < 10; i++)
            {
                // Each deck holds four cards of each value, so tc is the full count for one
                // column; with one deck, column 1 has 4.
                int tc = nDecks * 4;
                if (i == 9) //tens includes K,Q,J of every suit
                {
                    tc = tc * 4; // 16 cards have a value of ten instead of 4 for the other cards.
                }
                // count is what is still in the deck: with one deck and deck.count[9] at 5, the
                // tens column shows 5 used and 11 left.
                int count = tc - deck.count[i];
                // The three text rows sit at y 590, 620 and 650, matching the Card, Used and Left
                // labels from DrawProbTable.
                Vector2 usedP = new Vector2(countP.X, countP.Y + 30);
                Vector2 leftP = new Vector2(countP.X, countP.Y + 60);
                spriteBatch.DrawString(dataF, (i + 1).ToString(), countP, Color.Black); //card value
                spriteBatch.DrawString(dataF, deck.count[i].ToString(), usedP, Color.Black); //cards played
                spriteBatch.DrawString(dataF, count.ToString(), leftP, Color.Black); // remaining
                // Ten columns 51 pixels apart run from x 370 to x 829.
                countP.X = countP.X + 51; //move the next column over to the right.
            }
        }
        /// <summary>
        /// Writes the house table under the headings from DrawProbTable: one row for each final
        /// total from 17 to 21, then a bust row.
        /// </summary>
        protected void DrawProbabilities()
        {
            Vector2 probP = new Vector2(920, 110);
            Vector2 probH = new Vector2(0, 30);
            double[] probAtLeast = new double[22];
            // probAtLeast[i] is the chance of ending on total i or higher, summed down from 21;
            // with 0.1 on 21 and 0.2 on 20, probAtLeast[20] is 0.3.
            probAtLeast[21] = prob.prob[21];
            // sumP collects prob[1] to prob[21]; whatever chance lies outside those totals is
            // shown as bust.
            double sumP = prob.prob[21];
            for (int i = 20; i > 0; i--)
            {
                probAtLeast[i] = probAtLeast[i + 1] + prob.prob[i];
                sumP = sumP + prob.prob[i];
            }
            // Rows step down 30 pixels from y 110, under the column headings at y 80: 17 at 110,
            // 21 at 230, then bust at 260.
            for (int i = 17; i < 22; i++)
            {
                String row;
                double p = prob.prob[i];
                row = "  " + i + " " + p.ToString("0.0000") + "  " + probAtLeast[i].ToString("0.0000");
                spriteBatch.DrawString(dataF, row, probP, Color.Black); //draw house probabilites: exact equal to a certain value, and equal or greater to a certain value, for 
                probP = probP + probH;
            }
            double pb = 1 - sumP; //probability of bust
            String bustRow = "Bust "  + pb.ToString("0.0000");
            spriteBatch.DrawString(dataF, bustRow, probP, Color.Black);
        }

        /// <summary>
        /// Draws the fixed backing for the panels. Draw calls it before the methods that write
        /// numbers, so their text lands on top.
        /// </summary>
        protected void DrawProbTable()
        {
            //outer rectangle
            int x = 896;
            int y = 43;
            int w = 300;
            int h = 630;
            Rectangle r = new Rectangle(x, y, w, h);
            
            // The gray texture tinted black backs the right panel; the second rectangle backs the
            // count strip.
            spriteBatch.Draw(grayT, r, Color.Black);

            x = 266;
            y = 582;
            w = 600;
            h = 90;
            r = new Rectangle(x, y, w, h);
            spriteBatch.Draw(grayT, r, Color.Black);


            x = 900;
            y = 48;
            w = 300;
            h = 30;
            // Right panel rows are 30 pixels tall: a blank top at y 48, eight house rows from 78
            // to 288, a blank separator at 318, then player rows from 348 to 648.
            Rectangle r1 = new Rectangle(x, y, w, h); //box top
            
            spriteBatch.Draw(blankTableRowT, r1, tableC);
            for (int i = 0; i < 8; i++) //8 boxes for probabilities for the house
            {
                y = y + 30;
                r1 = new Rectangle(x, y, w, h);
                spriteBatch.Draw(probTableT, r1, tableC);
            }
            y = y + 30;
            r1 = new Rectangle(x, y, w, h);
            spriteBatch.Draw(blankTableRowT, r1, tableC); // separator for player probabilities
            // Eleven rows fit the column headings and the player list, because one card's ten
            // values give at most ten rows of totals and bust.
            for (int i = 0; i < 11; i++) //11 boxes for probabilities for the player
            {
                y = y + 30;
                r1 = new Rectangle(x, y, w, h);
                spriteBatch.Draw(probTableT, r1, tableC);
            }
           
            
            Vector2 probP = new Vector2(920, 50);
            spriteBatch.DrawString(dataF, "House Probabilities", probP, Color.Black);
            probP.Y = probP.Y + 30;
            spriteBatch.DrawString(dataF, " val   ==      >= ", probP, Color.Black);
            probP.X = 910;
            probP.Y = 320;
            spriteBatch.DrawString(dataF, "Player Probabilities", probP, Color.Black);
            probP.X = 920;
            probP.Y = probP.Y + 30;
            spriteBatch.DrawString(dataF, " val   ==      >= ", probP, Color.Black);


            // The count strip rows are 32 tall but step by 30, so each overlaps the next by 2
            // pixels.
            x = 270;
            y = 587;
            w = 600;
            h = 32;
            r = new Rectangle(x, y, w, h);
           
            spriteBatch.Draw(countTableRowT, r, tableC);
            y = y + 30;
            r = new Rectangle(x, y, w, h);
            spriteBatch.Draw(countTableRowT, r, tableC);
            y = y + 30;
            r = new Rectangle(x, y, w, h);
            spriteBatch.Draw(countTableRowT, r, tableC);

            x = 285;
            y = 590;
            Vector2 countP = new Vector2(x, y);
            spriteBatch.DrawString(dataF, "Card", countP, Color.Black);
            y = y + 30;
            countP = new Vector2(x, y);
            spriteBatch.DrawString(dataF, "Used", countP, Color.Black);
            y = y + 30;
            countP = new Vector2(x, y);
            spriteBatch.DrawString(dataF, "Left", countP, Color.Black);

        }
       
        
        /// <summary>
        /// Writes the player table under the headings at y 350: one row for each total the next
        /// card can reach, then a bust row.
        /// </summary>
        protected void DrawPlayerProbabilities()
        {
            double[] p = new double[22];
            String play;
            // p[i] is the chance of reaching total i or more, summed down from 21 as probAtLeast
            // is in DrawProbabilities.
            p[21] = playerProb[21];
            for (int i = 20; i > 0; i--)
            {
                p[i] = p[i + 1] + playerProb[i];
            }

            Vector2 probP = new Vector2(920, 350);
            Vector2 probH = new Vector2(0, 30);
            for (int i = 0; i < 22; i++)
            {
                // Totals with no chance are skipped, so the rows pack together. The position moves
                // before drawing, so the first row is at y 380, and a total of 5 prints as 05
                // because of the 00 format.
                if (playerProb[i] > 0)
                {
                    probP = probP + probH;
                    play = "  " + i.ToString("00") + " " + playerProb[i].ToString("0.0000") + "  " + p[i].ToString("0.0000");
                    spriteBatch.DrawString(dataF, play, probP, Color.Black);
                }
            }
            // Index 22 of playerProb holds the bust chance; its row is drawn last, and only when
            // the chance is above zero.
            if (playerProb[22] > 0)
            {
                probP = probP + probH;
                play = "Bust " + playerProb[22].ToString("0.0000");
                spriteBatch.DrawString(dataF, play, probP, Color.Black);
            }
        }
        #endregion









    }
}
