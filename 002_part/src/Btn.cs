/*
 * Each instance is a text button whose mouse and key handlers act on shared game state held in
 * static members of Program and 電脳情報. The caller passes an EventNumber, which picks one action and
 * gates it on Program.入荷中 and, for the normal-view actions, on haveMoney[0] >= 0. Some actions
 * switch the whole screen between the normal view and the 入荷中 view by toggling mEnable across
 * Program's arrays and the static flags of Board, Character and イベント. The others change money,
 * stock and timers through arrays the caller owns and passes in.
 */
using System;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;

namespace お花屋さん始めました_
{
    class Btn
    {
        private string mWord;
        private Font mFont;
        private SolidBrush mSsb;
        private SolidBrush mMsb;
        private Rectangle mSRect;
        private Rectangle mMRect;
        public bool 裏画面 = false;
        /// <summary>
        /// Set to 1 by mouseDown whenever it runs an action and never cleared in this class;
        /// KeyDown does not set it.
        /// </summary>
        public int リターンCheck = 0;
        public bool mEnable = true;
        /// <summary>
        /// When 0 or more, drawString shows the text only while 電脳情報.s at this index equals 255;
        /// the default -1 skips that test.
        /// </summary>
        public int m電脳チェック = -1;
        public bool m矩形 = false;
        public Btn(string word, Font font, SolidBrush ssb, SolidBrush msb, Rectangle srect, Rectangle mrect)
        { 

            this.mWord = word; this.mFont = font; this.mSsb = ssb; this.mMsb = msb; this.mSRect = srect; this.mMRect = mrect;
        }
        public void fillRectangle(Graphics g)
        {
            if (mEnable == false) { }
            else { g.FillRectangle(mMsb, mMRect); }        
        }
        public void draw(Graphics g) { if (m矩形) {fillRectangle(g);} drawString(g); }

        /// <summary>
        /// Static, so the first-borrow message box appears once for all buttons together, not once
        /// per button.
        /// </summary>
        private static bool 初めての借金 = true;
        public void drawString(Graphics g)
        {
            if (mEnable == false) { }
            else
            {
                if ((m電脳チェック >= 0) && (電脳情報.s[m電脳チェック] != 255)) { return; }
                else
                { g.DrawString(this.mWord, this.mFont, this.mSsb, this.mSRect); }
                
            }
           
        }
        /// <summary>
        /// Hit-tests against mMRect, the fill area, not the text rectangle, and ignores mEnable;
        /// the handlers below rely on 入荷中 and EventNumber for gating instead.
        /// </summary>
        public bool contains(MouseEventArgs e) { return mMRect.Contains(e.X, e.Y); }

        /// <summary>
        /// Static, so one instance's purchase can be reported by another instance's 裏サイドから戻る, which
        /// clears it after posting the message.
        /// </summary>
        private static bool 花を入荷したか = false;
        /// <summary>
        /// Cases 0 to 3 belong to the normal view and require 入荷中 false; cases 6 to 9 belong to the
        /// 入荷中 view and require it true; 4, 5 and other numbers do nothing. The arrays are changed
        /// in place, while stoppedTimers is only forwarded to 借金.
        /// </summary>
        public void mouseDown(MouseEventArgs e, int[] flower, int[] yen, int[] haveMoney, int[] status,
            string[] RightTextWords, string[] word, int EventNumber, int stoppedTimers, 
            Timer tm, Timer tmM, Timer tmD)
        {
           
            switch (EventNumber)
            {
                case 0:
                    if (this.contains(e) && haveMoney[0] >= 0 && Program.入荷中 == false)
                    {
                        入荷(status, RightTextWords, word);
                        リターンCheck = 1;
                    }                 
                    break;
                case 1:
                    if (this.contains(e) && haveMoney[0] >= 0 && Program.入荷中 == false)
                    { 
                        借金(haveMoney, stoppedTimers, word, tm, tmM, tmD);
                        リターンCheck = 1;
                    }
                   
                    break;
                case 2:
                    // Repaying also needs 電脳情報.s[3] == 255, which 借金 sets and 借金返却 clears.
                    if (this.contains(e) && haveMoney[0] >= 0 && 電脳情報.s[3]==255 && Program.入荷中 == false)
                    { 
                        借金返却(haveMoney, tmD);
                        リターンCheck = 1;
                    }                   
                    break;
                case 3:
                    if (this.contains(e) && haveMoney[0] >= 0 && Program.入荷中 == false)
                    { 
                        開店したり閉店したり(status, RightTextWords, word, tm, tmM);
                        リターンCheck = 1;
                    }  
                    break;
                case 6:
                    if (this.contains(e) && Program.入荷中 == true)
                    { 
                        裏サイドから戻る(status, RightTextWords, word);
                        リターンCheck = 1;
                    }
                   
                    break;
                case 7:
                    if (this.contains(e) && Program.入荷中 == true)
                    { 
                        メイン花の入荷(flower, haveMoney, yen);
                        リターンCheck = 1;
                    }
                   
                    break;
                case 8:
                    if (this.contains(e) && Program.入荷中 == true)
                    { 
                        青花の入荷(flower, haveMoney, yen);
                        リターンCheck = 1;
                    }
                   
                    break;
                case 9:
                    if (this.contains(e) && Program.入荷中 == true)
                    { 
                        ピンク花の入荷(flower, haveMoney, yen);
                        リターンCheck = 1;
                    }          
                    break;
            }

        }
        /// <summary>
        /// Same gates as mouseDown, keyed by I, B, R and C; the two B cases never both fire because
        /// they require opposite 入荷中 values. Purchases have no key.
        /// </summary>
        public void KeyDown(KeyEventArgs e, int[] flower, int[] yen, int[] haveMoney, int[] status, 
            string[] RightTextWords, string[] word, int EventNumber, int stoppedTimers,
            Timer tm, Timer tmM, Timer tmD)
        {
            switch (EventNumber)
            {
                case 0:
                    if (e.KeyCode == Keys.I 
                        && haveMoney[0] >= 0
                        && Program.入荷中 == false)
                    { 
                        入荷(status, RightTextWords, word);
                    }
                    break;
                case 1:
                    if (e.KeyCode == Keys.B 
                        && haveMoney[0] >= 0 
                        && Program.入荷中 == false)
                    { 
                        借金(haveMoney, stoppedTimers, word, tm, tmM, tmD);
                    }
                    break;
                case 2:
                    if (e.KeyCode == Keys.R && haveMoney[0] >= 0 && 電脳情報.s[3] == 255 && Program.入荷中 == false)
                    { 
                        借金返却(haveMoney, tmD);
                    }
                    break;
                case 3:
                    if (e.KeyCode == Keys.C
                        && haveMoney[0] >= 0
                        && Program.入荷中 == false)
                    { 
                        開店したり閉店したり(status, RightTextWords, word, tm, tmM);
                    }
                    break;
                case 6:
                    if (e.KeyCode == Keys.B && Program.入荷中 == true)
                    { 
                        裏サイドから戻る(status, RightTextWords, word);
                    }
                    break;
            }
        }

        /// <summary>
        /// Enters the 入荷中 view when 電脳情報.s[0] or s[2] is 255. Otherwise, if s[0] is 0, it only puts
        /// word[14] into RightTextWords[9] and sets status[1] to 1, the same message pattern the
        /// other actions use.
        /// </summary>
        public void 入荷(int[] status, string[] RightTextWords, string[] word)
        {
            if (電脳情報.s[0] == 255 || 電脳情報.s[2] == 255)
            {
                Program.入荷中 = true;
                // 裏サイドから戻る reverses these lines, except that slot 4 comes back only while
                // 電脳情報.s[3] is 255.
                Program.mPaintRect[0].mEnable = false;
                Program.mPaintRect[1].mEnable = false;
                Program.mPaintRect[2].mEnable = false;
                Program.mPaintRect[3].mEnable = false;
                Program.mPaintRect[4].mEnable = false;
                Program.mPaintRect[5].mEnable = false;
                Program.mPaintRect[6].mEnable = false;
                Program.mPaintRect[7].mEnable = true;
                Program.mPaintRect[8].mEnable = true;
                //fc
                Program.mFlower[0].mEnable = true;
                // mFlower[0] stops drawing its corner stock view while all three flowers draw
                // their full entries.
                Program.mFlower[0].m商品 = false;
                Program.mFlower[1].mEnable = true;
                Program.mFlower[2].mEnable = true;
                //b
                Board.mEnable = false;
                //money
                Program.mMoney[0].m販売時 = false;
                Program.mMoney[1].mEnable = false;
                // Buttons 0 to 5 are hidden and 6 to 9 shown; this only affects drawing.
                Program.mBtn[0].mEnable = false;
                Program.mBtn[1].mEnable = false;
                Program.mBtn[2].mEnable = false;
                Program.mBtn[3].mEnable = false;
                Program.mBtn[4].mEnable = false;
                Program.mBtn[5].mEnable = false;
                //btn
                Program.mBtn[6].mEnable = true;
                Program.mBtn[7].mEnable = true;
                Program.mBtn[8].mEnable = true;
                Program.mBtn[9].mEnable = true;
                //c
                Character.mEnable = false;
                //イベント
                イベント.mEnable = false;
            }
            else if (電脳情報.s[0] == 0)
            {
                RightTextWords[9] = word[14];
                status[1] = 1;
            }
           
        }
        /// <summary>
        /// stoppedTimers is a by-value copy used only to remember which timers to restart: 1 for tm, 2
        /// for tmM, 3 for both.
        /// </summary>
        public void 借金(int[] haveMoney, int stoppedTimers, string[] word, 
            Timer tm, Timer tmM, Timer tmD)
        {
            // Only the first call across all buttons shows the modal box, with tm and tmM paused
            // while it is open and restarted afterwards.
            if (初めての借金)
            {
                // If both timers run, tm stops, then tmM, giving 3; the next check then finds tmM
                // stopped and keeps the 3. If only tmM runs, that check records 2.
                if (tm.Enabled) { tm.Stop(); stoppedTimers = 1; if (tmM.Enabled) { tmM.Stop(); stoppedTimers = 3; } }
                if (tmM.Enabled) { tmM.Stop(); stoppedTimers = 2; }
                MessageBox.Show(word[6], word[5],
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                初めての借金 = false;
                switch (stoppedTimers)
                {
                    case 0 : break;
                    case 1 : tm.Start(); break;
                    case 2 : tmM.Start(); break;
                    case 3 : tm.Start(); tmM.Start(); break;
                }
            }
            // Adds 100 to the cash in haveMoney[0] and to the owed amount in haveMoney[1]; for
            // example {50, 0} becomes {150, 100}.
            haveMoney[0] += 100;
            haveMoney[1] += 100;
            // Setting s[3] first lets the three visibility lines derive from it, and it opens the
            // repay gate of case 2.
            if (haveMoney[1] > 0) { 電脳情報.s[3] = 255;
                Program.mPaintRect[4].mEnable = 電脳情報.s[3] == 255;
                Program.mBtn[2].mEnable = 電脳情報.s[3] == 255;
                Program.mMoney[1].mEnable = 電脳情報.s[3] == 255;
                tmD.Start();
            }
        }

        /// <summary>
        /// Takes 100 from both entries; from {150, 100} it gives {50, 0}, and since haveMoney[1] is
        /// then 0 the flag, the indicators and tmD are cleared.
        /// </summary>
        public void 借金返却(int[] haveMoney, Timer tmD)
        {
            haveMoney[0] -= 100;
            haveMoney[1] -= 100;
            if (haveMoney[1] <= 0) {
                電脳情報.s[3] = 0;
                Program.mPaintRect[4].mEnable = 電脳情報.s[3] == 255;
                Program.mBtn[2].mEnable = 電脳情報.s[3] == 255;
                Program.mMoney[1].mEnable = 電脳情報.s[3] == 255;
                tmD.Stop(); 
            }
        }
        /// <summary>
        /// Cycles the shop state in 電脳情報.s, reading s[0] and then s[2], posting one message per
        /// handled case.
        /// </summary>
        public void 開店したり閉店したり(int[] status, string[] RightTextWords, string[] word, Timer tm, Timer tmM)
        { //開店したり閉店したり                                                   
            switch (電脳情報.s[0])
            {
                case 255: 
                    RightTextWords[9] = word[10];
                    電脳情報.s[0] = 0; 電脳情報.s[1] = 255; status[1] = 1; 電脳情報.s[8] = 255; 電脳情報.s[9] = 0; tm.Start(); break;
                case 0:
                    switch (電脳情報.s[2])
                    {
                        // From s[0] 0 and s[2] 0 this returns s[0] to 255, so repeated calls
                        // alternate with the first case.
                        case 0:
                            RightTextWords[9] = word[11];
                            電脳情報.s[0] = 255; 電脳情報.s[1] = 0; status[1] = 1; 電脳情報.s[8] = 0; 電脳情報.s[9] = 255; tm.Stop(); break;
                        // Clears s[2] and s[10] without touching s[0] or s[9], so the next call
                        // falls into the case-0 branch above; both tm and tmM start.
                        case 255:
                            RightTextWords[9] = word[12];
                            電脳情報.s[1] = 255; 電脳情報.s[2] = 0; status[1] = 1; 電脳情報.s[10] = 0;

                            電脳情報.s[8] = 255; 

                            tm.Start(); tmM.Start(); 
                            break;
                        default:
                            break;
                    }
                    break;
                // Values other than 0 and 255 change no state, but the board flags below are still
                // recomputed.
                default:
                    break;
            }

            // Board text is tied to one slot each: mBoard[0] to s[8], [1] to s[9], [2] to s[10];
            // after the first branch only mBoard[0] shows text.
            Program.mBoard[0].開店中か = 電脳情報.s[8] == 255;
            Program.mBoard[1].開店中か = 電脳情報.s[9] == 255;
            Program.mBoard[2].開店中か = 電脳情報.s[10] == 255;
        }

        /// <summary>
        /// The debt indicators mPaintRect[4], mBtn[2] and mMoney[1] are left out of the
        /// unconditional lists and come back only while 電脳情報.s[3] is 255.
        /// </summary>
        public void 裏サイドから戻る(int[] status, string[] RightTextWords, string[] word)
        {
            Program.入荷中 = false;
            if (電脳情報.s[3] == 255)
            {
                Program.mPaintRect[4].mEnable = 電脳情報.s[3] == 255;
                Program.mBtn[2].mEnable = 電脳情報.s[3] == 255;
                Program.mMoney[1].mEnable = 電脳情報.s[3] == 255;
            }
            Program.mPaintRect[0].mEnable = true;
            Program.mPaintRect[1].mEnable = true;
            Program.mPaintRect[2].mEnable = true;
            Program.mPaintRect[3].mEnable = true;
            Program.mPaintRect[5].mEnable = true;
            Program.mPaintRect[6].mEnable = true;
            Program.mPaintRect[7].mEnable = false;
            Program.mPaintRect[8].mEnable = false;
            //fc
            Program.mFlower[0].mEnable = false;
            Program.mFlower[0].m商品 = true;
            Program.mFlower[1].mEnable = false;
            Program.mFlower[2].mEnable = false;
            //b
            Board.mEnable = true;
            //money
            Program.mMoney[0].m販売時 = true;
            Program.mBtn[0].mEnable = true;
            Program.mBtn[1].mEnable = true;
            Program.mBtn[3].mEnable = true;
            Program.mBtn[4].mEnable = true;
            Program.mBtn[5].mEnable = true;
            //btn
            Program.mBtn[6].mEnable = false;
            Program.mBtn[7].mEnable = false;
            Program.mBtn[8].mEnable = false;
            Program.mBtn[9].mEnable = false;
            //c
            Character.mEnable = true;
            //イベント
            イベント.mEnable = true;

            if (花を入荷したか == true)
            {
                RightTextWords[9] = word[13];
                status[1] = 1;
                花を入荷したか = false;
            }
        }

        /// <summary>
        /// Adds one unit and subtracts that slot's price; with yen[0] 120 and haveMoney[0] 500 the
        /// cash becomes 380. The other two methods do the same for slots 1 and 2.
        /// </summary>
        public void メイン花の入荷(int[] flower, int[] haveMoney, int[] yen)
        {
            flower[0]++;
            haveMoney[0] -= yen[0];
            花を入荷したか = true;
        }
        public void 青花の入荷(int[] flower, int[] haveMoney, int[] yen)
        {
            flower[1]++;
            haveMoney[0] -= yen[1];
            花を入荷したか = true;
        }
        public void ピンク花の入荷(int[] flower, int[] haveMoney, int[] yen)
        {
            flower[2]++;
            haveMoney[0] -= yen[2];
            花を入荷したか = true;
        }

    }
}
