/*
 * Holds shared helpers for the log panel, the alpha brushes and the game-over step, all acting on
 * arrays and static fields owned by Program and 電脳情報.
 */
using System.Drawing;
using System.Windows.Forms;
namespace お花屋さん始めました_
{
	internal class イベント
	{
		public static bool mEnable = true;
		/// <summary>
		/// Scrolls the log up one line for each count in status[1], moving entries 1–10 into 0–9
		/// and leaving slot 10 as it was; with new lines in slots 9 and 10 and status[1] = 2, they
		/// end at 7 and 8, the last two drawn lines.
		/// </summary>
		public void RightText(int[] status, string[] RightTextWords)
		{
			while (status[1] > 0)
			{
				for (int i = 0; i < 10; i++)
				{
					RightTextWords[i] = RightTextWords[i + 1];
				}
				status[1]--;
			}
		}
		public void draw(Graphics g)
		{
			if (!イベント.mEnable)
			{
				return;
			}
			// Only entries 0 to 8 are drawn, so slots 9 and 10 stay hidden until RightText moves
			// them up.
			for (int i = 0; i < 9; i++)
			{
				g.DrawString(Program.RightTextWords[i], Program.f[0], Program.sb[3], Program.RightTextRect[i]);
			}
		}
		/// <summary>
		/// Rebuilds the brushes so that alpha follows 電脳情報.s, disposing the old ones. s[3] controls
		/// three brushes at once.
		/// </summary>
		public void sbsUpdate(SolidBrush[] sbS)
		{
			foreach (SolidBrush old in sbS)
			{
				old.Dispose();
			}
			sbS[0] = new SolidBrush(Color.FromArgb(電脳情報.s[0], 255, 255, 255));
			sbS[1] = new SolidBrush(Color.FromArgb(電脳情報.s[1], 255, 255, 255));
			sbS[2] = new SolidBrush(Color.FromArgb(電脳情報.s[2], 255, 255, 255));
			sbS[3] = new SolidBrush(Color.FromArgb(電脳情報.s[3], 150, 150, 0));
			sbS[4] = new SolidBrush(Color.FromArgb(電脳情報.s[3], 255, 255, 0));
			sbS[5] = new SolidBrush(Color.FromArgb(電脳情報.s[3], 0, 0, 0));
			sbS[6] = new SolidBrush(Color.FromArgb(電脳情報.s[7], 255, 0, 0));
			sbS[7] = new SolidBrush(Color.FromArgb(電脳情報.s[8], 0, 0, 0));
			sbS[8] = new SolidBrush(Color.FromArgb(電脳情報.s[9], 0, 0, 0));
			sbS[9] = new SolidBrush(Color.FromArgb(電脳情報.s[10], 0, 0, 0));
		}
		public void GameOver(string[] word, Timer tm, Timer tmM)
		{
			// Setting s[7] makes the GAME OVER text opaque once sbsUpdate next runs.
			電脳情報.s[7] = 255;
			tm.Stop();
			tmM.Stop();
			MessageBox.Show(word[8], word[9], MessageBoxButtons.OK, MessageBoxIcon.Hand);
		}
	}
}
