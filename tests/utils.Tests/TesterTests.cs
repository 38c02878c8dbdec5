/*
 * Runs Tester checks against a stub evaluator and collects the text of every message box they
 * open, then checks those texts and the call counter.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace utils.Tests
{
	public class TesterTests
	{
		/// <summary>
		/// Throws for 2+5 and reports success only for 2*5. It sets value to -1 for input starting
		/// with a minus, else 0.
		/// </summary>
		static int Wrong(string expression, ref double value)
		{
			if (expression == "2+5")
				throw new InvalidOperationException("no");
			value = expression.StartsWith("-") ? -1 : 0;
			return expression == "2*5" ? 0 : -1;
		}

		[Fact]
		public void EachMismatchShowsAMessageBox()
		{
			List<string> boxes = new List<string>();
			Timer timer = new Timer { Interval = 30 };
			// Each tick reads the open modal box's text through a private field and closes the
			// box, so the blocking check can return.
			timer.Tick += delegate
			{
				foreach (Form f in Application.OpenForms)
					if (f.Modal && f.Visible)
					{
						boxes.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
						f.Close();
						break;
					}
			};
			Tester tester = new Tester(Wrong);
			timer.Start();
			tester.checkExact("2+5", 7);
			tester.checkExact("2*5", 10);
			tester.checkExact("2/5", 0.4);
			tester.checkExact("0", 0);
			tester.checkApprox("1.2E3", 1.2E3);
			tester.checkApprox("-2", -2);
			tester.checkStringExact("cos(90)", 0);
			timer.Dispose();
			// 0 and cos(90) match the stub's 0 and show no box, yet the counter still counts all
			// seven checks.
			Assert.Equal(new[] { "checkExact 2+5 threw an exception no", "checkExact 2*5 gives a syntax error", "checkExact (2/5) 0 != 0.4", "checkApprox (1.2E3) 0 != 1200", "checkApprox (-2) -1 != -2" }, boxes);
			Assert.Equal(7, tester.Counter);
		}
	}
}
