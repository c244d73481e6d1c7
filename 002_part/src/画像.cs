using System;
using System.Drawing;
using System.IO;
namespace お花屋さん始めました_
{
	internal class 画像
	{
		/// <summary>
		/// Loads the pictures that the game draws from the images folder beside part.exe: 0 the
		/// bouquet, 1 the blue flower, 2 the pink flower and 4 the board. Slot 3 is drawn nowhere.
		/// </summary>
		public void ImageName(Bitmap[] bm)
		{
			string dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images");
			bm[0] = new Bitmap(Path.Combine(dir, "bouquet.png"));
			bm[1] = new Bitmap(Path.Combine(dir, "blue_flower.png"));
			bm[2] = new Bitmap(Path.Combine(dir, "pink_flower.png"));
			bm[4] = new Bitmap(Path.Combine(dir, "board.png"));
		}
	}
}
