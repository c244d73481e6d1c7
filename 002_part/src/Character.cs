/*
 * Draws a white stick-figure customer with Graphics primitives: a filled head, a body line, two
 * legs, one of two arm shapes and an optional flower bitmap. The constructor derives the arm
 * points once from bodyLine, so the pose is fixed per instance and draw only picks which pieces to
 * paint from the caller's three flags. The static mEnable hides every instance at once.
 */
using System.Drawing;

namespace お花屋さん始めました_
{
    /// <summary>
    /// Stick-figure customer; bodyLine holds x1, y1, x2, y2 of its body, 535,70 to 535,140.
    /// </summary>
    class Character
    {
        private Bitmap mBM;
        /// <summary>
        /// These initial arrays are replaced in the constructor.
        /// </summary>
        PointF[] curvePoints1 = new PointF[3];
        PointF[] curvePoints2 = new PointF[3];
        PointF[] curvePoints3 = new PointF[3];
        PointF[] curvePoints4 = new PointF[3];
        private int[] bodyLine = new int[] { 535, 70, 535, 140 };
        private Pen mP = new Pen(Color.White);
        private SolidBrush mSB = new SolidBrush(Color.White);
        private Rectangle mWindowFrameRectR = new Rectangle(500, 0, 100, 175);
        private Rectangle mWindowFrameRectL = new Rectangle(400, 0, 100, 175);
        private Rectangle mHeadRect = new Rectangle(510, 30, 50, 50);
        public static bool mEnable=true;
        public Character(Bitmap bm)
        {
            this.mBM = bm;
            // The shoulder point is x 535, y 140 - (140 / 4 + 10) = 95 with integer division; the
            // other points are offsets from the body's lower end (535, 140), e.g. point01A (520,
            // 130) and point03A (500, 125).
            PointF startPointA = new PointF(this.bodyLine[0],
             this.bodyLine[3] - (this.bodyLine[3] / 4 + 10));
            PointF point01A = new PointF(this.bodyLine[2] - 15, this.bodyLine[3] - 10);
            PointF point02A = new PointF(this.bodyLine[2] + 15, this.bodyLine[3] - 10);
            PointF point03A = new PointF(this.bodyLine[2] - 35, this.bodyLine[3] - 15);
            PointF point04A = new PointF(this.bodyLine[2] - 5, this.bodyLine[3]);
            PointF point05A = new PointF(this.bodyLine[0],
             this.bodyLine[3] - (this.bodyLine[3] / 4 + 10));
            PointF point06A = new PointF(this.bodyLine[2] + 15, this.bodyLine[3] - 10);
            PointF point07A = new PointF(this.bodyLine[2] - 15, this.bodyLine[3] - 10);
            PointF point08A = new PointF(this.bodyLine[2] + 35, this.bodyLine[3] - 15);
            PointF point09A = new PointF(this.bodyLine[2] + 5, this.bodyLine[3]);
            // Entering arms run (535,95) to (520,130) to (500,125) and (535,95) to (550,130) to
            // (530,140); the leaving arms mirror them, ending at (570,125) and (540,140).
            this.curvePoints1 = new PointF[] {
               startPointA,
               point01A,
               point03A
            };
            this.curvePoints2 = new PointF[] {
               startPointA,
               point02A,
               point04A,
            };
            this.curvePoints3 = new PointF[] {
               point05A,
               point06A,
               point08A,
            };
            this.curvePoints4 = new PointF[] {
               point05A,
               point07A,
               point09A
            };
        }
        /// <summary>
        /// Two 100 by 175 outlines side by side at x 400 and 500; draw does not call this method.
        /// </summary>
        public void ShopWindowFrame(Graphics g)
        {           
            g.DrawRectangle(this.mP, this.mWindowFrameRectR);
            g.DrawRectangle(this.mP, this.mWindowFrameRectL);
        }

        public void CharaMove(Graphics g)
        {
            g.FillEllipse(this.mSB, this.mHeadRect);//顔
            g.DrawLine(this.mP, this.bodyLine[0], this.bodyLine[1], this.bodyLine[2], this.bodyLine[3]);//身体
            // Both legs start at (535, 140) and end 35 lower, 25 to either side.
            g.DrawLine(this.mP, this.bodyLine[0], this.bodyLine[3], this.bodyLine[2] + 25, this.bodyLine[3] + 35);//右足
            g.DrawLine(this.mP, this.bodyLine[0], this.bodyLine[3], this.bodyLine[2] - 25, this.bodyLine[3] + 35);//左足
        }
        public void CharaArmEnter(Graphics g)
        {
            //入場
            g.DrawLines(mP, curvePoints1);
            g.DrawLines(mP, curvePoints2);
        }
        public void CharaArmOut(Graphics g)
        {
            //退場
            g.DrawLines(mP, curvePoints3);
            g.DrawLines(mP, curvePoints4);
        }
        public void CharaFlower(Graphics g)
        {
            // Placed at (550, 100), 50 square, beside the leaving arm that ends at (570, 125).
            g.DrawImage(mBM, 550, 100, 50, 50);
        }
        

        /// <summary>
        /// 客が来た takes priority over 出て行った; with both false nothing is drawn, and 買った is read only
        /// when leaving.
        /// </summary>
        public void draw(Graphics g, bool 客が来た, bool 出て行った, bool 買った)
        {
            if (mEnable == false) { }
            else
            {
                if (客が来た == true)
                {
                    CharaMove(g);
                    CharaArmEnter(g);
                }
                else
                {
                    if (出て行った == true)
                    {
                        CharaMove(g);
                        CharaArmOut(g);
                        if (買った == true) { CharaFlower(g); }
                    }
                }
            }
            
        }
    }
}
