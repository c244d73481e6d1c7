/*
 * Draws one flower product in two independent ways: a corner stock view (fixed image plus " × N")
 * while m商品 is true, and a full entry with image, name, price in 円 and stock in 個 while mEnable is
 * true. The caller passes the current stock on every draw, and that value replaces the stored
 * count before painting.
 */
using System.Drawing;

namespace お花屋さん始めました_
{
    class Flower
    {
        private Bitmap mFlowerBM;
        private string mFlowerName;
        private int mFlowerPrice;
        private int mFlowerStock;
        private Font mSFont;
        private Font mMFont;
        private SolidBrush mSsb;
        private SolidBrush mMsb;
        private Rectangle mSRect;
        private Rectangle mPRect;
        private Rectangle mNRect;
        private Rectangle mMRect;
        /// <summary>
        /// Fixed for every instance, so two flowers with m商品 true would paint over each other.
        /// </summary>
        private Rectangle mStockImageRect = new Rectangle(0, 100, 100, 100);
        public bool m商品 = false;
        public bool mEnable=false;
        public Flower(Bitmap bm, string flowerName, int flowerPrice, int flowerStock,
            Font sfont, Font mfont, SolidBrush ssb, SolidBrush msb,
            Rectangle srect, Rectangle prect, Rectangle nrect, Rectangle mrect)
        {
            this.mFlowerBM = bm;
            this.mFlowerName = flowerName;
            this.mFlowerPrice = flowerPrice;
            this.mFlowerStock = flowerStock;
            this.mSFont = sfont;
            this.mMFont = mfont;
            this.mSsb = ssb;
            this.mMsb = msb;
            this.mSRect = srect;
            this.mPRect = prect;
            this.mNRect = nrect;
            this.mMRect = mrect;
        }
        public void draw(Graphics g, int flowerStock)
        {
            this.mFlowerStock = flowerStock;
            // This view ignores mEnable; Btn's 入荷 turns it off for mFlower[0] while switching that
            // flower's full entry on, and 裏サイドから戻る does the reverse.
            if (m商品)
            {
                g.DrawImage(mFlowerBM, mStockImageRect);
                g.DrawString(" × " + this.mFlowerStock, mMFont, mMsb, 100, 100);
            }
            if (mEnable == false) { }
            else
            {
                drawImage(g);
                drawString(g, mFlowerStock);
            }
           
        }
        public void drawImage(Graphics g)
        {
            g.DrawImage(mFlowerBM, this.mMRect);
        }
        public void drawString(Graphics g, int flowerStock)
        {
            this.mFlowerStock = flowerStock;
            g.DrawString(mFlowerName, mSFont, mSsb, mNRect);
            g.DrawString(this.mFlowerPrice + "円", this.mSFont, this.mSsb, this.mPRect);
            g.DrawString(this.mFlowerStock + "個", this.mSFont, this.mSsb, this.mSRect);
        }
        /// <summary>
        /// The draw methods overwrite this from their argument, so a value set here lasts only
        /// until the next draw.
        /// </summary>
        public int flowerStock
        {
            set { this.mFlowerStock = value; }
            get { return this.mFlowerStock; }
        }
        
    }

}
