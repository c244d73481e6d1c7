using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace お花屋さん始めました_
{
	/// <summary>
	/// Answers message boxes. Under Mono a MessageBox is a modal Form; this timer, started before
	/// the call, finds it in Application.OpenForms, records its text and sets its DialogResult.
	/// </summary>
	internal sealed class Dialogs : IDisposable
	{
		public readonly List<string> Texts = new List<string>();
		private readonly Timer timer = new Timer { Interval = 20 };

		public Dialogs(Func<string, DialogResult> answer)
		{
			timer.Tick += (sender, e) =>
			{
				foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
				{
					if (form.GetType().Name != "MessageBoxForm" || !form.Visible || form.DialogResult != DialogResult.None)
					{
						continue;
					}
					string text = (string)form.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
					Texts.Add(text);
					form.DialogResult = answer(text);
				}
			};
			timer.Start();
		}

		public void Dispose()
		{
			timer.Dispose();
		}
	}
}
