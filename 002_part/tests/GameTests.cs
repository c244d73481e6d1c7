/*
 * Plays the shop through keys, clicks on RECT indices and direct timer ticks standing in for time.
 * Checks cover cash and debt (haveMoney[0] and [1]), stock, which board is open, the color flags
 * in 電脳情報.s, which timers run and the newest log line in RightTextWords[8].
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace お花屋さん始めました_
{
	public class GameTests : GameTest
	{
		private int[] Money { get { return Field<int[]>("haveMoney"); } }
		private int[] Flowers { get { return Field<int[]>("flower"); } }
		private string LastLog { get { return Program.RightTextWords[8]; } }

		[Fact]
		public void StartCloseAndOpenTheShop()
		{
			Key(Keys.C);
			Assert.Equal(word[12], LastLog);
			Assert.Equal(new[] { true, false, false }, Boards());
			Assert.Equal(new[] { 0, 255, 0 }, 電脳情報.s.Take(3));
			Assert.True(Field<Timer>("tm").Enabled && Field<Timer>("tmM").Enabled);
			Click(9);
			Assert.Equal(word[11], LastLog);
			Assert.Equal(new[] { false, true, false }, Boards());
			Assert.Equal(new[] { 255, 0, 0 }, 電脳情報.s.Take(3));
			Assert.False(Field<Timer>("tm").Enabled);
			Assert.True(Field<Timer>("tmM").Enabled);
			Key(Keys.C);
			Assert.Equal(word[10], LastLog);
			Assert.Equal(new[] { true, false, false }, Boards());
			Assert.Equal(new[] { 0, 255, 0 }, 電脳情報.s.Take(3));
			Assert.True(Field<Timer>("tm").Enabled);
		}

		/// <summary>
		/// Ticks at most 100 times until the clock reports customers inside; the bound stops a
		/// stuck clock from looping, and the assert then fails instead.
		/// </summary>
		private void TickUntilCustomersArrive()
		{
			タイマー clock = Field<タイマー>("タイマーc");
			for (int i = 0; i < 100 && !clock.店内に客がいるか; i++)
			{
				Tick("timer");
			}
			Assert.True(clock.店内に客がいるか);
		}

		[Fact]
		public void CustomersBuyFromStockOrLeaveWithoutIt()
		{
			TickUntilCustomersArrive();
			Assert.Equal(word[17], LastLog);
			// With no stock the first visit buys nothing, so cash stays at the starting 2000.
			Tick("timer");
			Assert.Equal(2000, Money[0]);
			Key(Keys.I);
			// Ten clicks on RECT 13 buy ten of flower 0 at 100 each, leaving 1000 cash.
			for (int i = 0; i < 10; i++)
			{
				Click(13);
			}
			Key(Keys.B);
			int sold = 0;
			// Repeats visits until one takes at least two flowers; each visit must add 250 per
			// flower sold, e.g. 3 sold from 10 raises cash by 750.
			for (int i = 0; i < 100 && sold < 2; i++)
			{
				int cash = Money[0];
				int stock = Flowers[0];
				TickUntilCustomersArrive();
				Tick("timer");
				sold = stock - Flowers[0];
				Assert.Equal(cash + 250 * sold, Money[0]);
			}
			Assert.InRange(sold, 2, 6);
			Assert.Equal("花を合計" + sold + "つ購入していきました。", Program.RightTextWords[7]);
			Assert.Equal("所持金：" + Money[0], LastLog);
		}

		[Fact]
		public void UpkeepTakesItsDueUntilCashBelowZeroEndsTheGame()
		{
			// Upkeep takes 100 per tick: 20 ticks bring 2000 to exactly 0 with no message, and the
			// 21st makes it -100, shows word[8], makes brush 6 opaque and stops both timers.
			Key(Keys.C);
			for (int i = 0; i < 20; i++)
			{
				Tick("timerM");
			}
			Assert.Equal(0, Money[0]);
			Assert.Empty(dialogs.Texts);
			Tick("timerM");
			Assert.Equal(-100, Money[0]);
			Assert.Equal(new[] { word[8] }, dialogs.Texts);
			Assert.Equal(255, Field<SolidBrush[]>("sbS")[6].Color.A);
			Assert.False(Field<Timer>("tm").Enabled || Field<Timer>("tmM").Enabled);
		}

		[Fact]
		public void BorrowingAddsCashAndDebtAndWarnsTheFirstTimeOnly()
		{
			Key(Keys.C);
			Key(Keys.B);
			// RECT 3 raises cash 2000 to 2200 and debt 0 to 200; only the first loan shows
			// word[6].
			Click(3);
			Assert.Equal(new[] { word[6] }, dialogs.Texts);
			Assert.Equal(new[] { 2200, 200 }, Money);
			Assert.True(Program.mBtn[2].mEnable && Program.mMoney[1].mEnable && Program.mPaintRect[4].mEnable);
			Assert.True(Field<Timer>("tmD").Enabled);
			Assert.True(Field<Timer>("tm").Enabled && Field<Timer>("tmM").Enabled);
		}

		[Fact]
		public void RepayingTakesCashAndDebtUntilNoneIsOwed()
		{
			Key(Keys.B);
			Key(Keys.B);
			// R and RECT 6 each take 100 off both cash and debt: 2100/100, then 2000/0, after
			// which the debt display and interest timer switch off and a further R changes
			// nothing.
			Key(Keys.R);
			Assert.Equal(new[] { 2100, 100 }, Money);
			Assert.True(Field<Timer>("tmD").Enabled);
			Click(6);
			Assert.Equal(new[] { 2000, 0 }, Money);
			Assert.False(Program.mBtn[2].mEnable || Program.mMoney[1].mEnable || Program.mPaintRect[4].mEnable);
			Assert.False(Field<Timer>("tmD").Enabled);
			Key(Keys.R);
			Assert.Equal(new[] { 2000, 0 }, Money);
		}

		[Fact]
		public void InterestFollowsTheDebt()
		{
			// Debt before and after one interest tick: 999 stays 999, 1000 becomes 1100, 10000
			// becomes 11000. The log is cleared first, so word[7] must come from this tick.
			foreach (int[] debt in new[] { new[] { 999, 999 }, new[] { 1000, 1100 }, new[] { 10000, 11000 } })
			{
				Money[1] = debt[0];
				Program.RightTextWords[8] = null;
				Tick("timerD");
				Assert.Equal(debt[1], Money[1]);
				Assert.Equal(word[7], LastLog);
			}
		}

		[Fact]
		public void RestockEntersTheBackRoomOnlyWhileTheShopIsNotOpen()
		{
			// While restocking the board is hidden and button 7 shows; RECT 0 leaves the back room
			// with word[14], and after another C the same click enters it again.
			Key(Keys.I);
			Assert.True(Program.入荷中);
			Assert.False(Board.mEnable);
			Assert.True(Program.mBtn[7].mEnable);
			Key(Keys.B);
			Key(Keys.C);
			Click(0);
			Assert.False(Program.入荷中);
			Assert.True(Board.mEnable);
			Assert.Equal(word[14], LastLog);
			Key(Keys.C);
			Click(0);
			Assert.True(Program.入荷中);
		}

		[Fact]
		public void BuyingInTheBackRoomAddsStockAndTakesThePrice()
		{
			Key(Keys.I);
			Click(13);
			Click(16);
			Click(16);
			Click(19);
			Assert.Equal(new[] { 1, 2, 1 }, Flowers);
			// Prices traced: RECT 13 costs 100, RECT 16 200 each, RECT 19 200, so 2000 minus 700
			// leaves 1300.
			Assert.Equal(2000 - 100 - 2 * 200 - 200, Money[0]);
		}

		[Fact]
		public void BackReturnsToTheFrontAndLogsOnlyARestock()
		{
			Key(Keys.I);
			Click(13);
			Click(22);
			Assert.False(Program.入荷中);
			Assert.True(Board.mEnable && Program.mBtn[0].mEnable && !Program.mBtn[6].mEnable);
			Assert.Equal(word[13], LastLog);
			// With no purchase, entering and leaving with B logs nothing, so the cleared line
			// stays null.
			Program.RightTextWords[8] = null;
			Key(Keys.I);
			Key(Keys.B);
			Assert.False(Program.入荷中);
			Assert.Null(LastLog);
		}

		[Fact]
		public void TheBackRoomPaints()
		{
			// Passes when painting the back room throws nothing.
			Key(Keys.I);
			Paint();
		}
	}
}
