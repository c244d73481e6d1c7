/*
 * Draws an amount followed by 円 in one of two styles: the M label, font, brush and position while
 * m販売時 is true, otherwise the S set. The amount comes from the caller on each draw, and mEnable
 * hides the text entirely.
 */
using System.Drawing;

namespace お花屋さん始めました_
{
    class Money
    {
        private int mHaveMoney;
        private string mSlabel;
        private string mMlabel;
        private Font mMf;
        private Font mSf;
        private SolidBrush mMsb;
        private SolidBrush mSsb;
        private int mMx, mMy, mSx, mSy;
        public bool mEnable = true;
        public bool m販売時=true;
        public Money(int haveMoney, string mlabel,string slabel,
            Font mf, Font sf, SolidBrush msb, SolidBrush ssb, int mx, int my, int sx, int sy)
        {
            this.mHaveMoney = haveMoney; this.mMlabel = mlabel; this.mSlabel = slabel;
            this.mMf = mf; this.mSf = sf; 
            this.mMsb = msb;this.mSsb = ssb; 
            this.mMx = mx; this.mMy = my; this.mSx = sx; this.mSy = sy;
        }
        public void draw(Graphics g, int haveMoney)
        {
            // Stored before the mEnable check, so a hidden instance still keeps the latest amount;
            // 1500 prints as the chosen label then 1500円.
            this.mHaveMoney = haveMoney;
            if (mEnable == false) { }
            else
            {
                if (m販売時) {g.DrawString(mMlabel + this.mHaveMoney + "円", mMf, mMsb, mMx, mMy); }
                else { g.DrawString(mSlabel + this.mHaveMoney + "円", mSf, mSsb, mSx, mSy); }
            }
            
        }
    }

}
