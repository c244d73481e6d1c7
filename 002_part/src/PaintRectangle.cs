/*
 * Paints one rectangle, filled with mSB or outlined with mP as chosen by the constructor's fill
 * flag, while mEnable, toggled per instance by Btn, hides it.
 */
using System.Drawing;

namespace お花屋さん始めました_
{
    class PaintRectangle
    {
        private SolidBrush mSB;
        private Pen mP;
        private Rectangle mRect;
        private bool mFill;
        public bool mEnable = true;
        public PaintRectangle(SolidBrush sb, Pen p, Rectangle rect, bool fill)
        {
            mSB = sb; mP = p; mRect = rect; mFill = fill;
        }

        public void draw(Graphics g)
        {
            if (mEnable == false) { }
            else
            {
                // Only one of the two calls runs, so a filled rectangle gets no outline.
                if (mFill) { FillRect(g); }
                else { DrawRect(g); }
            }
            
        }
        public void FillRect(Graphics g)
        {
            g.FillRectangle(mSB, mRect); //box
        }
        public void DrawRect(Graphics g)
        {
            g.DrawRectangle(mP, mRect); //window
        }
    }

  

}
