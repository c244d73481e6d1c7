/*
 * Supplies the starting game data as arrays exposed through get/set properties: screen rectangles,
 * message texts, stock, prices, money, counters, fonts, pens and brushes. Program reads each
 * property once and keeps the returned references. Later changes made through Program, タイマー or
 * イベント therefore land in these same arrays.
 */
using System.Drawing;
namespace お花屋さん始めました_
{
	internal class 配列宣言
	{
		public Rectangle[] RECT
		{
			get
			{
				return this.Rect;
			}
			set
			{
				this.Rect = value;
			}
		}
		public Rectangle[] LOGRECT
		{
			get
			{
				return this.RightTextRect;
			}
			set
			{
				this.RightTextRect = value;
			}
		}
		public string[] WORD
		{
			get
			{
				return this.word;
			}
			set
			{
				this.word = value;
			}
		}
		public string[] LOGTEXT
		{
			get
			{
				return this.LogText;
			}
			set
			{
				this.LogText = value;
			}
		}
		public int[] FLOWER
		{
			get
			{
				return this.flower;
			}
			set
			{
				this.flower = value;
			}
		}
		public int[] YEN
		{
			get
			{
				return this.yen;
			}
			set
			{
				this.yen = value;
			}
		}
		public int[] Y
		{
			get
			{
				return this.y;
			}
			set
			{
				this.y = value;
			}
		}
		public int[] HAVEMONEY
		{
			get
			{
				return this.haveMoney;
			}
			set
			{
				this.haveMoney = value;
			}
		}
		public int[] STATUS
		{
			get
			{
				return this.status;
			}
			set
			{
				this.status = value;
			}
		}
		public int[] RANDOM
		{
			get
			{
				return this.random;
			}
			set
			{
				this.random = value;
			}
		}
		public Font[] F
		{
			get
			{
				return this.f;
			}
			set
			{
				this.f = value;
			}
		}
		public Pen[] P
		{
			get
			{
				return this.p;
			}
			set
			{
				this.p = value;
			}
		}
		public SolidBrush[] SB
		{
			get
			{
				return this.sb;
			}
			set
			{
				this.sb = value;
			}
		}
		public SolidBrush[] SBS
		{
			get
			{
				return this.sbS;
			}
			set
			{
				this.sbS = value;
			}
		}
		public Bitmap[] BM
		{
			get
			{
				return this.bm;
			}
			set
			{
				this.bm = value;
			}
		}
		/// <summary>
		/// The button rows at y 540, 475 and 410 each have a pair offset by (-5, +5) for one Btn
		/// and a 150-wide panel beside it. Indices 13–21 form three columns at x 170, 371 and 572,
		/// with rows at 175, 225 and 275. Rect[24] covers the whole 1000×600 client area.
		/// </summary>
		private Rectangle[] Rect = new Rectangle[]
		{
			new Rectangle(0, 540, 350, 60),
			new Rectangle(-5, 545, 350, 60),
			new Rectangle(351, 540, 150, 60),
			new Rectangle(0, 475, 350, 60),
			new Rectangle(-5, 480, 350, 60),
			new Rectangle(350, 475, 150, 60),
			new Rectangle(0, 410, 350, 60),
			new Rectangle(-5, 415, 350, 60),
			new Rectangle(350, 410, 150, 60),
			new Rectangle(0, 0, 300, 80),
			new Rectangle(0, 10, 300, 80),
			new Rectangle(505, 505, 200, 175),
			new Rectangle(500, 425, 200, 175),
			new Rectangle(170, 175, 170, 50),
			new Rectangle(170, 225, 170, 50),
			new Rectangle(170, 275, 170, 50),
			new Rectangle(371, 175, 170, 50),
			new Rectangle(371, 225, 170, 50),
			new Rectangle(371, 275, 170, 50),
			new Rectangle(572, 175, 170, 50),
			new Rectangle(572, 225, 170, 50),
			new Rectangle(572, 275, 170, 50),
			new Rectangle(0, 540, 205, 60),
			new Rectangle(773, 50, 200, 175),
			new Rectangle(0, 0, 1000, 600),
			new Rectangle(500, 0, 100, 175),
			new Rectangle(400, 0, 100, 175)
		};
		/// <summary>
		/// Nine entries, one for each visible log line, filled in Program's constructor.
		/// </summary>
		private Rectangle[] RightTextRect = new Rectangle[9];
		/// <summary>
		/// Read by index elsewhere: 0–4 for the rule dialogs, 7 for the interest log, 8–9 for the
		/// game-over box, 16–17 for the customer logs, 18–20 for button labels, and 21 for the
		/// suffix drawn after yen[3].
		/// </summary>
		private string[] word = new string[]
		{
			"ルール！！",
			"このゲームは借金をすることは許されますが、所持金が0未満になることは許されません！",
			"このゲームでは、お店を維持するためのお金として初回開店後から毎秒100円減ります！（ゲーム内通貨です。）",
			"このゲームはキーボードで楽しむこともできますが、かっこ書きされていないものはキーに対応していません。ご了承ください。",
			"ルールをちゃんと読んで理解しましたか？",
			"借金注意！！",
			"このゲームは、は1000円以上の借金があると10秒毎に100円の利息がつきます。ただし、1000円未満の場合はつきません。",
			"借金に利息が追加されました",
			"あなたはお金を使いすぎました。",
			"残念です。",
			"お店を開店しました。",
			"お店を閉店しました。",
			"お花屋さんを始めました！",
			"花を入荷しました",
			"開店中は入荷できません!!!",
			"花の在庫が無くなりました！！",
			"しかし、商品の在庫がないため帰りました。",
			"何も買わずにお店を去っていきました。",
			"花を入荷する",
			"借金をする",
			"借金を返す",
			"円"
		};
		/// <summary>
		/// Eleven slots: 0–8 are drawn, 9 and 10 receive new messages, and RightText needs slot 10
		/// as the source of its last shift.
		/// </summary>
		private string[] LogText = new string[11];
		/// <summary>
		/// Stock count for each flower; タイマー sells only from index 0.
		/// </summary>
		private int[] flower = new int[3];
		/// <summary>
		/// Prices 0–2 go to the three Flower objects; yen[3] is drawn as text in OnPaint.
		/// </summary>
		private int[] yen = new int[]
		{
			100,
			200,
			200,
			100
		};
		/// <summary>
		/// Earnings for each unit sold in タイマー.timer.
		/// </summary>
		private int[] y = new int[]
		{
			250
		};
		/// <summary>
		/// Index 0 is cash, checked for going below zero to trigger game over; index 1 is debt, the
		/// base for the timerD interest.
		/// </summary>
		private int[] haveMoney = new int[]
		{
			2000,
			0
		};
		/// <summary>
		/// Index 0 is the log line height in pixels; index 1 counts the lines waiting to be
		/// scrolled by RightText.
		/// </summary>
		private int[] status = new int[]
		{
			65,
			0
		};
		/// <summary>
		/// Scratch space for タイマー.timer: the arrival roll, the customer count and the units bought.
		/// </summary>
		private int[] random = new int[3];
		/// <summary>
		/// One typeface at nine sizes from 18 to 400 points, indexed by size.
		/// </summary>
		private Font[] f = new Font[]
		{
			new Font("BIZ UDPゴシック", 18f),
			new Font("BIZ UDPゴシック", 28f),
			new Font("BIZ UDPゴシック", 32f),
			new Font("BIZ UDPゴシック", 38f),
			new Font("BIZ UDPゴシック", 44f),
			new Font("BIZ UDPゴシック", 54f),
			new Font("BIZ UDPゴシック", 64f),
			new Font("BIZ UDPゴシック", 128f),
			new Font("BIZ UDPゴシック", 400f)
		};
		private Pen[] p = new Pen[]
		{
			new Pen(Color.White)
		};
		/// <summary>
		/// Fixed brushes; unlike sbS, they are never replaced.
		/// </summary>
		private SolidBrush[] sb = new SolidBrush[]
		{
			new SolidBrush(Color.Green),
			new SolidBrush(Color.Yellow),
			new SolidBrush(Color.Black),
			new SolidBrush(Color.White),
			new SolidBrush(Color.Gray),
			new SolidBrush(Color.FromArgb(100, 0, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 0, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 150, 150, 0))
		};
		/// <summary>
		/// Replaced by sbsUpdate in Program's constructor before the first paint, so these alphas
		/// do not last; the array must hold exactly the ten slots that sbsUpdate writes.
		/// </summary>
		private SolidBrush[] sbS = new SolidBrush[]
		{
			new SolidBrush(Color.FromArgb(255, 255, 255, 255)),
			new SolidBrush(Color.FromArgb(255, 255, 255, 255)),
			new SolidBrush(Color.FromArgb(255, 255, 255, 255)),
			new SolidBrush(Color.FromArgb(255, 150, 150, 0)),
			new SolidBrush(Color.FromArgb(255, 255, 255, 0)),
			new SolidBrush(Color.FromArgb(255, 0, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 255, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 0, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 0, 0, 0)),
			new SolidBrush(Color.FromArgb(255, 0, 0, 0))
		};
		/// <summary>
		/// Starts as five null entries; Program passes it to 画像c.ImageName before building the
		/// flowers and boards from it.
		/// </summary>
		private Bitmap[] bm = new Bitmap[5];
	}
}
