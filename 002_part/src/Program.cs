/*
 * Builds and runs the game window: the constructor takes the shared arrays from 配列宣言, builds the
 * buttons, flowers, money displays, painted rectangles and boards over them, and repeats the rule
 * dialogs until the player answers Yes. The three timers and the mouse and key handlers follow one
 * pattern. Each calls into タイマー or the buttons, which change the shared arrays in place. It then
 * has イベント scroll the log and rebuild the alpha brushes from 電脳情報.s, and invalidates the window.
 * OnPaint draws everything from those same arrays, so game state lives in them and in 電脳情報.s.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
namespace お花屋さん始めました_
{
	internal class Program : Form
	{
		private 配列宣言 配列宣言c;
		private イベント イベントc;
		private タイマー タイマーc;
		private 画像 画像c;
		private Timer tm = new Timer();
		private Timer tmM = new Timer();
		private Timer tmD = new Timer();
		private Rectangle[] Rect;
		public static Rectangle[] RightTextRect;
		private string[] word;
		public static string[] RightTextWords;
		private int[] flower;
		private int[] yen;
		private int[] y;
		private int[] haveMoney;
		private int[] status;
		private bool ok = false;
		private int stoppedTimers = 0;
		private int[] random;
		public static bool 入荷中 = false;
		public static Font[] f;
		private Pen[] p;
		public static SolidBrush[] sb;
		private SolidBrush[] sbS;
		private Bitmap[] bm;
		public static Btn[] mBtn = new Btn[10];
		public static Flower[] mFlower = new Flower[3];
		private Character[] mChara = new Character[1];
		public static Money[] mMoney = new Money[2];
		public static PaintRectangle[] mPaintRect = new PaintRectangle[9];
		public static Board[] mBoard = new Board[3];
		public Program()
		{
			this.ClientSize = new Size(1000, 600);
			this.DoubleBuffered = true;
			// tm drives customer visits every 900 ms, tmM the running cost every second, and tmD
			// debt interest every ten seconds; none of them is started here.
			this.tm.Interval = 900;
			this.tmM.Interval = 1000;
			this.tmD.Interval = 10000;
			this.tm.Tick += new EventHandler(this.timer);
			this.tmM.Tick += new EventHandler(this.timerM);
			this.tmD.Tick += new EventHandler(this.timerD);
			this.MouseDown += new MouseEventHandler(this.mouse);
			配列宣言c = new 配列宣言();
			イベントc = new イベント();
			タイマーc = new タイマー();
			画像c = new 画像();
			// The properties return the very array objects held by 配列宣言, so every class handed one
			// of these arrays reads and writes the same storage; the static ones such as
			// RightTextWords are also read directly by イベント.draw.
			Rect = 配列宣言c.RECT;
			RightTextRect = 配列宣言c.LOGRECT;
			word = 配列宣言c.WORD;
			RightTextWords = 配列宣言c.LOGTEXT;
			flower = 配列宣言c.FLOWER;
			yen = 配列宣言c.YEN;
			y = 配列宣言c.Y;
			haveMoney = 配列宣言c.HAVEMONEY;
			status = 配列宣言c.STATUS;
			random = 配列宣言c.RANDOM;
			f = 配列宣言c.F;
			p = 配列宣言c.P;
			sb = 配列宣言c.SB;
			sbS = 配列宣言c.SBS;
			bm = 配列宣言c.BM;
			// Rebuilds sbS from 電脳情報.s at once, so the all-opaque starting brushes in 配列宣言 never
			// reach a paint.
			イベントc.sbsUpdate(sbS);
			画像c.ImageName(bm);
			mBtn[0] = new Btn(word[18] + "（i）", f[2], sb[2], sb[1], Rect[1], Rect[0]);
			mBtn[1] = new Btn(word[19] + "（b）", f[2], sb[2], sb[1], Rect[4], Rect[3]);
			mBtn[2] = new Btn(word[20] + "（r）", f[2], sb[2], sb[1], Rect[7], Rect[6]);
			// Buttons 3, 4 and 5 share Rect[10] and differ only in m電脳チェック 0, 1 and 2; boards 0 to
			// 2 likewise share Rect[11].
			mBtn[3] = new Btn("  開店（c）", f[4], sb[3], sb[2], Rect[10], Rect[9]);
			mBtn[4] = new Btn("  閉店（c）", f[4], sb[3], null, Rect[10], Rectangle.Empty);
			mBtn[5] = new Btn("  開始（c）", f[4], sb[3], null, Rect[10], Rectangle.Empty);
			mBtn[6] = new Btn("戻る（b）", f[3], sb[2], sb[3], Rect[22], Rect[22]);
			mBtn[7] = new Btn("購入する", f[1], sb[2], sb[3], Rect[13], Rect[13]);
			mBtn[8] = new Btn("購入する", f[1], sb[2], sb[3], Rect[16], Rect[16]);
			mBtn[9] = new Btn("購入する", f[1], sb[2], sb[3], Rect[19], Rect[19]);
			mBtn[3].m電脳チェック = 0;
			mBtn[4].m電脳チェック = 1;
			mBtn[5].m電脳チェック = 2;
			mBtn[0].m矩形 = true;
			mBtn[1].m矩形 = true;
			mBtn[2].m矩形 = true;
			mBtn[3].m矩形 = true;
			mBtn[6].m矩形 = true;
			mBtn[7].m矩形 = true;
			mBtn[8].m矩形 = true;
			mBtn[9].m矩形 = true;
			// Each flower uses one column of the Rect table: buy button 13, 16 or 19, with rects
			// 14–15, 17–18 or 20–21 below it; only the first flower is flagged m商品.
			mFlower[0] = new Flower(bm[0], "花束", yen[0], flower[0], f[1], f[6], sb[3], sb[2], Rect[15], Rect[14], new Rectangle(200, 10, 100, 50), new Rectangle(200, 50, 100, 100));
			mFlower[1] = new Flower(bm[1], "青花", yen[1], flower[1], f[1], f[6], sb[3], sb[2], Rect[18], Rect[17], new Rectangle(400, 10, 100, 50), new Rectangle(400, 50, 100, 100));
			mFlower[2] = new Flower(bm[2], "ピンク花", yen[2], flower[2], f[1], f[6], sb[3], sb[2], Rect[21], Rect[20], new Rectangle(575, 10, 200, 50), new Rectangle(600, 50, 100, 100));
			mFlower[0].m商品 = true;
			mChara[0] = new Character(bm[0]);
			mMoney[0] = new Money(haveMoney[0], "所持金:", "所持金： ", f[6], f[1], sb[2], sb[3], 0, 200, 300, 500);
			mMoney[1] = new Money(haveMoney[1], "借金 : ", null, f[5], f[5], sb[2], sb[3], 0, 300, 0, 0);
			mPaintRect[0] = new PaintRectangle(sb[0], null, Rect[24], true);
			mPaintRect[1] = new PaintRectangle(sb[5], null, new Rectangle(700, 0, 300, 600), true);
			mPaintRect[2] = new PaintRectangle(sb[1], null, Rect[2], true);
			mPaintRect[3] = new PaintRectangle(sb[7], null, Rect[5], true);
			mPaintRect[4] = new PaintRectangle(sb[7], null, Rect[8], true);
			mPaintRect[5] = new PaintRectangle(null, p[0], Rect[25], false);
			mPaintRect[6] = new PaintRectangle(null, p[0], Rect[26], false);
			mPaintRect[7] = new PaintRectangle(sb[2], null, Rect[24], true);
			mPaintRect[8] = new PaintRectangle(sb[3], null, Rect[23], true);
			mBoard[0] = new Board(bm[4], "開店中", f[3], sb[2], Rect[12], Rect[11]);
			mBoard[1] = new Board(bm[4], "閉店中", f[3], sb[2], Rectangle.Empty, Rect[11]);
			mBoard[2] = new Board(bm[4], "未開店", f[3], sb[2], Rectangle.Empty, Rect[11]);
			// Each board's 開店中か is a test for 255 on s[8], s[9] or s[10]; with the starting table
			// only s[10] is 255, so only board 2 starts set.
			mBoard[0].開店中か = 電脳情報.s[8] == 255;
			mBoard[1].開店中か = 電脳情報.s[9] == 255;
			mBoard[2].開店中か = 電脳情報.s[10] == 255;
			// Blocks before Application.Run shows the form, repeating the four rule dialogs, all
			// captioned word[0], until the last one is answered Yes.
			while (ok == false)
			{
				MessageBox.Show(word[1], word[0]);
				MessageBox.Show(word[2], word[0]);
				MessageBox.Show(word[3], word[0]);
				DialogResult dr = MessageBox.Show(word[4], word[0], MessageBoxButtons.YesNo, MessageBoxIcon.Question);
				if (dr == DialogResult.Yes)
				{
					ok = true;
				}
				for (int i = 0; i < 9; i++)
				{
					RightTextRect[i] = new Rectangle(700, status[0] * i + 5, 300, status[0]);
				}
			}
			画像c.ImageName(bm);
			// These follow s[3]; its starting value of 0 leaves mBtn[2], its side panel
			// mPaintRect[4] and the debt display mMoney[1] disabled.
			mPaintRect[4].mEnable = 電脳情報.s[3] == 255;
			mPaintRect[7].mEnable = false;
			mPaintRect[8].mEnable = false;
			mBtn[2].mEnable = 電脳情報.s[3] == 255;
			mBtn[6].mEnable = false;
			mBtn[7].mEnable = false;
			mBtn[8].mEnable = false;
			mBtn[9].mEnable = false;
			mMoney[1].mEnable = 電脳情報.s[3] == 255;
		}
		/// <summary>
		/// Customer step: タイマー.timer rolls an arrival or a sale and queues log lines through
		/// status[1]; RightText then scrolls them into view before the repaint.
		/// </summary>
		private void timer(object sender, EventArgs e)
		{
			タイマーc.timer(flower, y, haveMoney, status, random, RightTextWords, word);
			イベントc.sbsUpdate(sbS);
			イベントc.RightText(status, RightTextWords);
			this.Invalidate();
		}
		private void timerM(object sender, EventArgs e)
		{
			タイマーc.timerM(haveMoney);
			// The running cost can push cash below zero; GameOver stops tm and tmM, and tmD is not
			// passed to it.
			if (haveMoney[0] < 0)
			{
				イベントc.GameOver(word, tm, tmM);
				イベントc.sbsUpdate(sbS);
			}
			イベントc.sbsUpdate(sbS);
			イベントc.RightText(status, RightTextWords);
			this.Invalidate();
		}
		private void timerD(object sender, EventArgs e)
		{
			タイマーc.timerD(haveMoney, status, RightTextWords, word);
			イベントc.sbsUpdate(sbS);
			イベントc.RightText(status, RightTextWords);
			this.Invalidate();
		}
		public void mouse(object sender, MouseEventArgs e)
		{
			// Cleared before dispatch; a button that sets it to 1 ends the loop, so the remaining
			// buttons are not offered the same click.
			mBtn[0].リターンCheck = 0;
			for (int i = 0; i < 10; i++)
			{
				// After every button, whether or not it reacted, the game-over check, log scroll,
				// brush rebuild and repaint run again.
				mBtn[i].mouseDown(e, flower, yen, haveMoney, status, RightTextWords, word, i, stoppedTimers, tm, tmM, tmD);
				if (haveMoney[0] < 0)
				{
					イベントc.GameOver(word, tm, tmM);
				}
				イベントc.RightText(status, RightTextWords);
				イベントc.sbsUpdate(sbS);
				this.Invalidate();
				if (mBtn[0].リターンCheck == 1)
				{
					return;
				}
			}
		}
		protected override void OnKeyDown(KeyEventArgs e)
		{
			// Only buttons 0 to 6 get keys; 7 to 9, whose labels carry no key letter, are
			// mouse-only, and there is no early exit as in mouse.
			for (int i = 0; i < 7; i++)
			{
				mBtn[i].KeyDown(e, flower, yen, haveMoney, status, RightTextWords, word, i, stoppedTimers, tm, tmM, tmD);
				if (haveMoney[0] < 0)
				{
					イベントc.GameOver(word, tm, tmM);
				}
				イベントc.RightText(status, RightTextWords);
				イベントc.sbsUpdate(sbS);
				this.Invalidate();
			}
		}
		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics graphics = e.Graphics;
			// Paint order sets the layering: background rectangles first, then buttons, character,
			// boards, text, flowers, money and the log, each covering what came before.
			for (int i = 0; i < 9; i++)
			{
				mPaintRect[i].draw(graphics);
			}
			for (int i = 0; i < 10; i++)
			{
				mBtn[i].draw(graphics);
			}
			// The character receives the three visit flags from タイマーc, which stay as they are
			// until the next tm tick.
			mChara[0].draw(graphics, タイマーc.店に客が来た, タイマーc.店を出て行った, タイマーc.花を買った);
			for (int i = 0; i < 3; i++)
			{
				mBoard[i].draw(graphics);
			}
			graphics.DrawString("←まだ\n一時停止しません。", f[0], sb[2], 350f, 540f);
			graphics.DrawString(yen[3] + word[21], f[3], sb[2], 350f, 475f);
			// Same text as the line above, but drawn with sbS[5], whose alpha follows s[3].
			graphics.DrawString(yen[3] + word[21], f[3], sbS[5], 350f, 410f);
			for (int i = 0; i < 3; i++)
			{
				mFlower[i].draw(graphics, flower[i]);
			}
			for (int i = 0; i < 2; i++)
			{
				mMoney[i].draw(graphics, haveMoney[i]);
			}
			イベントc.draw(graphics);
			// 入荷中 is a public static flag, so this overlay depends on code outside OnPaint
			// switching it on.
			if (入荷中)
			{
				graphics.DrawString("×", f[8], sb[4], 628f, -150f);
				graphics.DrawString("\n開発する", f[2], sb[2], Rect[23]);
			}
			// Always drawn, but with sbS[6], whose alpha is s[7]; it stays invisible until
			// GameOver sets s[7] to 255 and sbsUpdate rebuilds the brushes.
			graphics.DrawString("ＧＡＭＥ\n   　ＯＶＥＲ", f[7], sbS[6], 50f, 100f);
		}
		public static void Main()
		{
			Application.Run(new Program());
		}
	}
}
