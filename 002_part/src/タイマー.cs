/*
 * Simulates the shop: timer alternates between a customer arriving and that customer buying,
 * timerM charges the running cost, and timerD adds debt interest. Each writes new log lines into
 * slot 9 or 10 and sets status[1] so that RightText scrolls them into view.
 */
using System;
namespace お花屋さん始めました_
{
	internal class タイマー
	{
		/// <summary>
		/// True between an arrival tick and the following sale tick; it decides which branch timer
		/// takes.
		/// </summary>
		public bool 店内に客がいるか = false;
		public bool 店に客が来た = false;
		public bool 店を出て行った = false;
		public bool 花を買った = false;
		private Random Radm1 = new Random();
		public void timer(int[] flower, int[] y, int[] haveMoney, int[] status, int[] random, string[] RightTextWords, string[] word)
		{
			if (this.店を出て行った)
			{
				this.店を出て行った = false;
				this.花を買った = false;
			}
			if (!this.店内に客がいるか)
			{
				// Next(0, 2) yields 0 or 1, so an arrival happens on about half of the idle ticks;
				// random[1] then holds 1 to 5 customers.
				random[0] = this.Radm1.Next(0, 2);
				if (random[0] == 0)
				{
					RightTextWords[9] = "・・・";
					status[1] = 1;
				}
				if (random[0] > 0)
				{
					random[1] = this.Radm1.Next(1, 6);
					RightTextWords[9] = "お客様が" + random[1] + "人入店しました！";
					this.店に客が来た = true;
					status[1] = 1;
					if (flower[0] == 0)
					{
						RightTextWords[9] = word[17];
						this.店に客が来た = false;
						status[1] = 1;
					}
					this.店内に客がいるか = true;
					return;
				}
			}
			else
			{
				if (flower[0] > 0)
				{
					// Up to customers + 1 units: with 3 customers random[2] is 0 to 4; if stock is
					// 2 and 4 is drawn, the loop brings flower[0] back to 0 and cuts random[2] to
					// 2, earning 2 × y[0] = 500.
					random[2] = this.Radm1.Next(0, random[1] + 2);
					flower[0] -= random[2];
					if (flower[0] < 0)
					{
						while (flower[0] < 0)
						{
							flower[0]++;
							random[2]--;
						}
					}
					if (random[2] > 0)
					{
						haveMoney[0] += y[0] * random[2];
						RightTextWords[9] = "花を合計" + random[2] + "つ購入していきました。";
						RightTextWords[10] = "所持金：" + haveMoney[0];
						this.店に客が来た = false;
						this.店を出て行った = true;
						this.花を買った = true;
						status[1] = 2;
						if (flower[0] == 0)
						{
							RightTextWords[9] = word[16];
							status[1] = 1;
						}
					}
					if (random[2] <= 0)
					{
						RightTextWords[9] = word[17];
						this.店に客が来た = false;
						this.店を出て行った = true;
						this.花を買った = false;
						status[1] = 1;
					}
				}
				this.店内に客がいるか = false;
			}
		}
		public void timerM(int[] haveMoney)
		{
			haveMoney[0] -= 100;
		}
		public void timerD(int[] haveMoney, int[] status, string[] LogText, string[] word)
		{
			// Tiers: 10000 or more gains 1000, 1000 to 9999 gains 100, and below 1000 gains
			// nothing; the log line is written either way.
			if (haveMoney[1] >= 10000)
			{
				haveMoney[1] += 1000;
			}
			else if (haveMoney[1] >= 1000)
			{
				haveMoney[1] += 100;
			}
			LogText[9] = word[7];
			status[1] = 1;
		}
	}
}
