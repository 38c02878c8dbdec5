using System;
using System.Drawing;
using System.Windows.Forms;

namespace utils.example
{
	/// <summary>
	/// Draws the sum of two fractions into the shared double buffer.
	/// </summary>
	public class FractionSum : Prefs.DoubleBufferedCtrl
	{
		public override void OnPaintDoubleBuffer(Graphics g, Rectangle clipRect)
		{
			Prefs.Fraction half = new Prefs.Fraction(1, 2), third = new Prefs.Fraction(1, 3);
			g.DrawString(half + " + " + third + " = " + (half + third), Font, Brushes.Navy, 4, 4);
		}
	}

	/// <summary>
	/// Runs the Tester over TotalCalc's evaluator, then shows one FractionSum attached over a
	/// panel and one put in place of a label.
	/// </summary>
	public class Example
	{
		public static void Main()
		{
			TotalCalc.CalcPro calc = new TotalCalc.CalcPro();
			Tester tester = new Tester(calc.EvaluateTest);
			tester.test();
			// Options > Degrees, as testBrackets and testTrigDegrees expect.
			calc.Menu.MenuItems[1].MenuItems[1].PerformClick();
			tester.testBrackets();
			tester.testTrigDegrees();
			Console.WriteLine(tester.Counter + " checks ran");

			Form form = new Form();
			form.Text = "utils example";
			form.ClientSize = new Size(240, 110);
			Panel panel = new Panel();
			panel.Bounds = new Rectangle(10, 10, 220, 40);
			Label label = new Label();
			label.Bounds = new Rectangle(10, 60, 220, 40);
			form.Controls.Add(panel);
			form.Controls.Add(label);

			new FractionSum().Attach(panel);
			FractionSum replacing = new FractionSum();
			replacing.BackColor = Color.LightYellow;
			replacing.AttachReplace(label);
			Application.Run(form);
		}
	}
}
