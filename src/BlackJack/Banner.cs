/*
 * Draws a short result message such as a win, loss, push or blackjack in a tinted box with a black
 * drop shadow, and can clear it after a frame countdown. The display methods set text and colors
 * and activate the banner, splitUp and splitDown add a vertical offset, update runs the countdown,
 * and draw resizes the boxes to the text on every call. Offsets live in shift and are applied only
 * to copies at draw time, so rect, shadowR and messageP keep their starting positions.
 */
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Graphics;

namespace BlackJack
{
    //for winning/losing message to be displayed to the player
    class Banner
    {
        Texture2D backT;
        SpriteFont messageF;
        public string words;
        public Rectangle rect, shadowR;
        public Vector2 messageP; // Message position vector
        public Vector2 shift;
        Color colorT, colorB;
        public int timer;
        bool active;

        public Banner(ContentManager content, Rectangle r)
        {
            this.rect = r;
            this.backT = content.Load<Texture2D>("Sprites\\gray");
            this.messageF = content.Load<SpriteFont>("Font\\MessageFont");
            this.active = false;
            this.colorT = Color.DarkRed;
            this.colorB = Color.White;
            this.timer = -1;
            // Text sits 10 pixels in from the box's left edge, which with the 20 pixels added to
            // the box width in draw leaves 10 pixels of padding on each side.
            this.messageP = new Vector2(r.X + 10, r.Y);
            this.shift = new Vector2(0, 0); //give for win later
            this.shadowR = new Rectangle(r.X - 5, r.Y - 5, r.Width, r.Height);
            this.words = "";
        }

        //user timer set
        public void setTimer(int t)
        {
            this.timer = t;
        }

        /// <summary>
        /// Restores default colors, zero shift and no countdown, but keeps words, so the last
        /// message text stays until another activate(string) call.
        /// </summary>
        public void reset()
        {
            this.shift.X = 0;
            this.shift.Y = 0;
            this.colorT = Color.DarkRed;
            this.colorB = Color.White;
            this.timer = -1;
        }
        //active case
        public void activate()
        {
            this.active = true;
        }

        public void activate(string s)
        {
            this.active = true;
            this.words = s;
        }

        //given messages, here for (given locations and sizes that are do not ned to change
        // if we know the maximum size of display i.e. a split
        public void displayBlackjack()
        {
            this.activate("Blackjack");
            this.colorT = Color.Black;
            this.colorB = Color.Crimson;
            // Moves the wider Blackjack text 25 pixels left; a later splitDown call replaces this
            // X shift with 10.
            this.shift.X = -25;
        }
        public void displayWin()
        {
            this.activate("Win!!");//5 spaces for length
            this.colorT = Color.DarkGreen;
            this.colorB = Color.White;
        }

        public void displayLose()
        {
            this.activate("Lose.");//5 spaces for length
            this.colorT = Color.DarkRed;
            this.colorB = Color.White;
        }

        public void displayPush()
        {
            this.activate("Push");//4 spaces for length
            this.colorT = Color.Yellow;
            this.colorB = Color.White;
        }

        //shifts for the split set up 
        public void splitUp()
        {
            // Only Y changes here, so any X shift set by displayBlackjack stays; reset or
            // deactivate returns both to zero.
            this.shift.Y = -50;
        }
        
        public void splitDown()
        {
            this.shift.Y = 40;
            this.shift.X = 10;
        }

        public void deactivate()
        {
            this.active = false;
            this.reset();
        }

        //counts down until message is cleared
        public void update()
        {
            // A timer of -1 means no countdown. A countdown of t clears the banner on the t-th
            // update: setTimer(3) goes 3, 2, 1, 0 and deactivates on the third call.
            if (this.timer >= 0)
            {
                this.timer--;
                if (this.timer == 0)
                {
                    this.deactivate();
                    this.timer = -1;
                }
            }
        }

        public void draw(SpriteBatch sb)
        {
            if (this.active)
            {
                // The boxes are resized from the measured text each frame, so changing words needs
                // no other call.
                Vector2 m = this.messageF.MeasureString(this.words);
                this.rect.Width = (int)m.X + 20;
                this.rect.Height = (int)m.Y;
                this.shadowR.Width = (int)m.X + 20;
                this.shadowR.Height = (int)m.Y;

                Rectangle drawR = this.rect;
                drawR.X += (int)this.shift.X;
                drawR.Y += (int)this.shift.Y;
                Rectangle drawShadowR = this.shadowR;
                drawShadowR.X += (int)this.shift.X;
                drawShadowR.Y += (int)this.shift.Y;

                //drop shadow effect
                //display information box using gray.png
                sb.Draw(this.backT, drawShadowR, Color.Black);
                // Shadow first, then the tinted box over it, then the text, so each layer covers
                // the one before.
                sb.Draw(this.backT, drawR, this.colorB);
                Vector2 drawP = this.messageP;
                drawP.X += (int)this.shift.X;
                drawP.Y += (int)this.shift.Y;
                sb.DrawString(this.messageF, this.words, drawP, this.colorT);

            }
        }
    }
}
