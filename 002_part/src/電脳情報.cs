/*
 * Shared values of 0 or 255, used both as brush alphas and as flags.
 */
namespace お花屋さん始めました_
{
	internal class 電脳情報
	{
		public static int[] s =
		{
			0,
			0,
			255,
			0,
			0,
			0,
			0,
			0,
			0,
			0,
			255
		};
	}
}
