/*
 * Draws one sign: a bitmap scaled into mMRect and, only while 開店中か is also true, a text line in
 * mSRect over it. The static mEnable hides every Board at once, while 開店中か is set per board by
 * Btn.
 */
using System.Drawing;

namespace お花屋さん始めました_
{
    class Board
    {
        private Bitmap mBM;
        private string mWord;
        private Font mF;
        private SolidBrush mSB;
        private Rectangle mMRect;
        private Rectangle mSRect;
        public bool 開店中か;
        /// <summary>
        /// Static, so one assignment hides or shows all boards together, as Btn's 入荷 and 裏サイドから戻る
        /// do.
        /// </summary>
        public static bool mEnable=true;
        public Board(Bitmap bm, string word, Font f, SolidBrush sb, Rectangle mrect, Rectangle srect)
        {
            this.mBM = bm; this.mWord = word; this.mF = f;
            this.mSB = sb; this.mMRect = mrect; this.mSRect = srect;
        }
        public void draw(Graphics g)
        {
            if (mEnable == false) { }
            else { drawImage(g);
                if (開店中か) {
                    drawString(g);
                }
                
            }
            
        }
        public void drawImage(Graphics g) { g.DrawImage(this.mBM, this.mMRect); }
        public void drawString(Graphics g) { g.DrawString(this.mWord, this.mF, this.mSB, this.mSRect); }
         
    }

}
