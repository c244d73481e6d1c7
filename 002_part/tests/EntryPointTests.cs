/*
 * Checks, by reflection on the _3_MultEntryPoints assembly, that each nested Main writes its own
 * line and that the built entry point lies in Main1Entry.
 */
using System;
using System.IO;
using System.Reflection;
using Xunit;

namespace お花屋さん始めました_
{
	public class EntryPointTests
	{
		private static readonly Assembly Program3 = Assembly.Load("_3_MultEntryPoints");

		[Theory]
		[InlineData("Main1Entry", "Running in Main")]
		[InlineData("Main2Entry", "Running in Main2")]
		[InlineData("Main3Entry", "Running in Main3")]
		public void EachMainWritesItsOwnLine(string entry, string line)
		{
			// Nested types are reached by the outer name, '+', then the inner name.
			MethodInfo main = Program3.GetType("_3_MultEntryPoints.EntryPointTest+" + entry).GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static);
			Assert.Equal(line + Environment.NewLine, Run(main));
		}

		[Fact]
		public void TheBuiltProgramStartsInMain1Entry()
		{
			Assert.Equal("Main1Entry", Program3.EntryPoint.DeclaringType.Name);
		}

		/// <summary>
		/// Captures the console output of one Main called with no arguments; finally puts the old
		/// writer back even when Main throws.
		/// </summary>
		private static string Run(MethodInfo main)
		{
			TextWriter console = Console.Out;
			StringWriter output = new StringWriter();
			Console.SetOut(output);
			try
			{
				main.Invoke(null, new object[] { new string[0] });
			}
			finally
			{
				Console.SetOut(console);
			}
			return output.ToString();
		}
	}
}
