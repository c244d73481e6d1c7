using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace お花屋さん始めました_
{
	public class StartTests
	{
		[Fact]
		public void RulesRepeatUntilYesThenTheShopStandsUnopened()
		{
			string[] word = new 配列宣言().WORD;
			bool answeredNo = false;
			using (Dialogs dialogs = new Dialogs(text =>
			{
				if (text != word[4]) { return DialogResult.OK; }
				if (answeredNo) { return DialogResult.Yes; }
				answeredNo = true;
				return DialogResult.No;
			}))
			using (Program program = new Program())
			{
				Assert.Equal(new[] { word[1], word[2], word[3], word[4], word[1], word[2], word[3], word[4] }, dialogs.Texts);
				Assert.Equal(new Size(1000, 600), program.ClientSize);
				Assert.Equal(new[] { false, false, true }, new[] { Program.mBoard[0].開店中か, Program.mBoard[1].開店中か, Program.mBoard[2].開店中か });
				Assert.Equal(2000, ((int[])Field(program, "haveMoney"))[0]);
				Bitmap[] bm = (Bitmap[])Field(program, "bm");
				Assert.All(new[] { bm[0], bm[1], bm[2], bm[4] }, Assert.NotNull);
				using (Bitmap canvas = new Bitmap(1000, 600))
				using (Graphics g = Graphics.FromImage(canvas))
				{
					typeof(Program).GetMethod("OnPaint", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(program, new object[] { new PaintEventArgs(g, program.ClientRectangle) });
				}
			}
		}

		private static object Field(Program program, string name)
		{
			return typeof(Program).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(program);
		}
	}
}
