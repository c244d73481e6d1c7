/*
 * Answers No once to the last rule message, word[4], so the four rules show twice. It then checks
 * the new shop's client size, open board, cash and loaded images.
 */
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace お花屋さん始めました_
{
	public class StartTests : GameTest
	{
		private bool answeredNo;

		internal override DialogResult Answer(string text)
		{
			// answeredNo limits the No to the first word[4]; every later box gets Yes.
			if (text == word[4] && !answeredNo)
			{
				answeredNo = true;
				return DialogResult.No;
			}
			return DialogResult.Yes;
		}

		[Fact]
		public void RulesRepeatUntilYesThenTheShopStandsUnopened()
		{
			Assert.Equal(new[] { word[1], word[2], word[3], word[4], word[1], word[2], word[3], word[4] }, rules);
			Assert.Equal(new Size(1000, 600), program.ClientSize);
			Assert.Equal(new[] { false, false, true }, Boards());
			Assert.Equal(2000, Field<int[]>("haveMoney")[0]);
			Bitmap[] bm = Field<Bitmap[]>("bm");
			Assert.All(new[] { bm[0], bm[1], bm[2], bm[4] }, Assert.NotNull);
			Paint();
		}
	}
}
