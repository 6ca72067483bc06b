/*
 * Callers position the banner by setting its public fields, and draw resizes the box to fit the
 * text every frame. rect and messageP fix the base location, shift moves the box, shadow, text and
 * prompt together, and squareR, drawSquare and drawExit choose the highlight frame and the prompt.
 * activate and deactivate only switch the active flag that gates draw. draw never calls Begin or
 * End, so it must run inside the caller's SpriteBatch batch.
 */
using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Media;

namespace BlackJack
{
    /// <summary>
    /// A tutorial banner: a shadowed box with text, an A-Continue or Back-Exit prompt, and an
    /// optional highlight frame around squareR. It draws nothing unless active.
    /// </summary>
    class MessageBanner
    {
        Texture2D backT;
        Texture2D aButtonT;
        Texture2D backButtonT;

        SpriteFont messageF;
        public string words;

        /// <summary>
        /// Only X and Y from the constructor argument last, because draw overwrites Width and
        /// Height from the measured text.
        /// </summary>
        public Rectangle rect;
        public Rectangle squareR;
        /// <summary>
        /// Set 5 px up and to the left of rect, so the black copy drawn first shows along the top
        /// and left edges as a shadow.
        /// </summary>
        public Rectangle shadowR;

        Color colorT;
        Color colorB;

        /// <summary>
        /// Set to 10 px right of the box's left edge and level with its top only in the
        /// constructor. If rect is moved later, messageP has to be moved with it or the text will
        /// not follow.
        /// </summary>
        public Vector2 messageP;
        /// <summary>
        /// Offset added, truncated to int, to the box, shadow, text and prompt at draw time, while
        /// the stored rectangles and position stay unshifted.
        /// </summary>
        public Vector2 shift;
        public bool active;
        public bool drawSquare;
        public bool drawExit;

        public MessageBanner(ContentManager content, Rectangle r)
        {
            this.rect = r;

            this.backT = content.Load<Texture2D>(@"Sprites\gray");
            this.messageF = content.Load<SpriteFont>(@"Font\TutorialFont");
            this.aButtonT = content.Load<Texture2D>(@"Sprites\AButton");
            this.backButtonT = content.Load<Texture2D>(@"Sprites\BackButton");
           
            this.active = false;
            this.colorT = Color.Black;
            this.colorB = Color.White;

            this.messageP = new Vector2(r.X + 10, r.Y);
            this.shift = new Vector2(0, 0);

            this.shadowR = new Rectangle(r.X-5, r.Y-5, r.Width, r.Height);

            this.drawSquare = false;
            this.drawExit = false;
            this.words = "";
        }

        public void activate()
        {
            this.active = true;
        }

        /// <summary>
        /// Replaces the text; the overload without arguments shows whatever text was last set.
        /// </summary>
        public void activate(String s)
        {
            this.active = true;
            this.words = s;
        }

        public void deactivate()
        {
            this.active = false;
        }

        public void draw(SpriteBatch sb)
        {
            if (active == true)
            {
                Vector2 size = this.messageF.MeasureString(words);
                // Padding of 20 wide and 50 tall leaves room for the 35 px prompt row 45 px above
                // the bottom.
                rect.Width = (int)size.X + 20;
                rect.Height = (int)size.Y + 50;

                // For example, text measuring 300×40 gives a 320×90 box. Its prompt row starts at
                // Bottom−45, which is 45 px below the top, leaving 5 px under the text.
                shadowR.Width = (int)size.X + 20;
                shadowR.Height = (int)size.Y + 50;

                // Rectangle is a struct, so shifting this copy leaves rect itself untouched for
                // the next frame.
                Rectangle shiftRect = rect;
                shiftRect.X += (int)shift.X;
                shiftRect.Y += (int)shift.Y;

                Rectangle shadowRect = shadowR;
                shadowRect.X += (int)shift.X;
                shadowRect.Y += (int)shift.Y;

                // The shadow is drawn before the box so the box covers all of it except the
                // exposed edges.
                sb.Draw(backT, shadowRect, Color.Black);
                sb.Draw(backT, shiftRect, colorB);

                Vector2 shiftMessageP = messageP;
                shiftMessageP.X += (int)shift.X;
                shiftMessageP.Y += (int)shift.Y;

                sb.DrawString(messageF, words, shiftMessageP, colorT);

                if (!drawExit)
                {
                    // A 35 px square icon sits 50 px in from the box's left edge, and the label
                    // starts right where the icon ends.
                    Rectangle aButtonR = new Rectangle(shiftRect.X + 50, shiftRect.Bottom - 45, 35, 35);
                    sb.Draw(aButtonT, aButtonR, Color.White);
                    Vector2 aButtonP = new Vector2(aButtonR.X + 35, aButtonR.Y);
                    sb.DrawString(messageF, " - Continue", aButtonP, colorT);
                }

                else
                {
                    Rectangle backButtonR = new Rectangle(shiftRect.X + 50, shiftRect.Bottom - 45, 35, 35);
                    sb.Draw(backButtonT, backButtonR, Color.White);
                    Vector2 backButtonP = new Vector2(backButtonR.X + 35, backButtonR.Y);
                    sb.DrawString(messageF, " - Exit", backButtonP, colorT);
                }

                // Frame thickness is 5 px. Top, left and right lie inside squareR, while the bottom
                // strip sits just below it. The frame ignores shift.
                int width = 5;

                // For example, with squareR at (100,100,200,50) the strips cover y 100–105 on top,
                // x 100–105 on the left, y 150–155 along the bottom and x 295–300 on the right.
                if (drawSquare)
                {
                    Color c = Color.GreenYellow;

                    // draw top of square
                    Rectangle topR = new Rectangle(squareR.X, squareR.Y, squareR.Width, width);
                    sb.Draw(backT, topR, c);

                    // draw left side
                    Rectangle leftR = new Rectangle(squareR.X, squareR.Y, width, squareR.Height);
                    sb.Draw(backT, leftR, c);

                    // draw bottom
                    Rectangle bottomR = new Rectangle(squareR.X, squareR.Y + squareR.Height, squareR.Width, width);
                    sb.Draw(backT, bottomR, c);

                    // draw right side
                    Rectangle rightR = new Rectangle(squareR.X + squareR.Width - width, squareR.Y, width, squareR.Height);
                    sb.Draw(backT, rightR, c);
                }
            }
        }

    }
}
