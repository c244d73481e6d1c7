/*
 * Each test builds a fresh Program only after the shared statics are restored, because one game
 * run leaves its state in static fields; the assembly turns off test parallelization for the same
 * reason. Helpers then reach the form's private fields and handlers by reflection, and Dispose
 * stops the three timers before disposing the form.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace お花屋さん始めました_
{
	/// <summary>
	/// Starts the game as Main does, its rules answered, after putting back the statics that the
	/// game keeps its state in; drives it through its own handlers as a player and the clock would.
	/// </summary>
	public abstract class GameTest : IDisposable
	{
		/// <summary>
		/// A snapshot of 電脳情報.s taken once, when the class is first used and before any test has
		/// changed it; each constructor copies it back.
		/// </summary>
		private static readonly int[] FirstFlags = (int[])電脳情報.s.Clone();
		internal readonly string[] word = new 配列宣言().WORD;
		internal readonly string[] rules;
		internal readonly Dialogs dialogs;
		internal readonly Program program;

		protected GameTest()
		{
			FirstFlags.CopyTo(電脳情報.s, 0);
			Program.入荷中 = false;
			Board.mEnable = Character.mEnable = イベント.mEnable = true;
			typeof(Btn).GetField("初めての借金", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, true);
			typeof(Btn).GetField("花を入荷したか", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, false);
			// Dialogs must be running before Program is built, since the rules appear during
			// construction; those texts are kept as rules and the list is cleared, so tests see
			// only later boxes.
			dialogs = new Dialogs(Answer);
			program = new Program();
			rules = dialogs.Texts.ToArray();
			dialogs.Texts.Clear();
		}

		internal virtual DialogResult Answer(string text)
		{
			return DialogResult.Yes;
		}

		internal T Field<T>(string name)
		{
			return (T)typeof(Program).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(program);
		}

		private void Call(string method, params object[] args)
		{
			typeof(Program).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(program, args);
		}

		internal void Tick(string handler)
		{
			// Timer handlers take a sender and EventArgs; the sender is passed as null.
			Call(handler, null, EventArgs.Empty);
		}

		internal void Key(Keys key)
		{
			Call("OnKeyDown", new KeyEventArgs(key));
		}

		internal void Click(int rect)
		{
			Rectangle r = new 配列宣言().RECT[rect];
			// Clicks one pixel inside the rectangle's top-left corner so the hit test lands in it.
			program.mouse(program, new MouseEventArgs(MouseButtons.Left, 1, r.X + 1, r.Y + 1, 0));
		}

		internal void Paint()
		{
			using (Bitmap canvas = new Bitmap(1000, 600))
			using (Graphics g = Graphics.FromImage(canvas))
			{
				Call("OnPaint", new PaintEventArgs(g, program.ClientRectangle));
			}
		}

		internal bool[] Boards()
		{
			return Program.mBoard.Select(b => b.開店中か).ToArray();
		}

		public void Dispose()
		{
			// Stops all three game timers first so none keeps ticking after the test.
			foreach (string timer in new[] { "tm", "tmM", "tmD" })
			{
				Field<Timer>(timer).Stop();
			}
			dialogs.Dispose();
			program.Dispose();
		}
	}
}
