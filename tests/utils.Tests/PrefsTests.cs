/*
 * Checks that registration details survive a write and a read through Registration.db beside the
 * assembly. Also checks that DoubleBufferedCtrl subclasses placed over or instead of a control
 * paint through the shared DoubleBuffer.
 */
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace utils.Tests
{
	public class RegistrationTests
	{
		[Fact]
		public void WriteThenReadGivesBackNameAndKeyAndWrongKeyIsRefused()
		{
			string db = Path.Combine(Path.GetDirectoryName(typeof(Prefs).Assembly.Location), "Registration.db");
			// Deleting the file before and after the test keeps a leftover from an earlier run out
			// of the result.
			File.Delete(db);
			Prefs.regName = "Ann Lee";
			Prefs.regKey = "ABCDEFGHJK";
			Prefs.WriteRegInfo();
			// Nulling both fields shows that the asserted values can only come from the file.
			Prefs.regName = Prefs.regKey = null;
			Prefs.ReadRegInfo();
			File.Delete(db);
			Assert.Equal("Ann Lee", Prefs.regName);
			Assert.Equal("ABCDEFGHJK", Prefs.regKey);
			// The sample key reads back but must not pass the check.
			Assert.False(Prefs.CheckReg());
		}
	}

	public class DoubleBufferedCtrlTests
	{
		class Filler : Prefs.DoubleBufferedCtrl
		{
			public override void OnPaintDoubleBuffer(Graphics g, Rectangle clipRect)
			{
				g.FillRectangle(Brushes.Red, 0, 0, 5, 5);
			}
		}

		static Color Painted(Control c)
		{
			using (Bitmap bmp = new Bitmap(c.Width, c.Height))
			{
				c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
				// Point (2,2) lies inside the 5 by 5 red square that Filler paints.
				return bmp.GetPixel(2, 2);
			}
		}

		[Fact]
		public void AttachAndAttachReplacePaintThroughTheSharedBuffer()
		{
			Panel panel = new Panel { Bounds = new Rectangle(10, 10, 60, 40) };
			Label label = new Label { Bounds = new Rectangle(5, 6, 30, 20) };
			panel.Controls.Add(label);
			Filler over = new Filler(), instead = new Filler();

			over.Attach(panel);
			instead.AttachReplace(label);

			// Attach takes the panel's size at origin 0,0. AttachReplace takes the label's own
			// bounds and removes the label from the panel.
			Assert.Equal(new Rectangle(0, 0, 60, 40), over.Bounds);
			Assert.Equal(new Rectangle(5, 6, 30, 20), instead.Bounds);
			Assert.DoesNotContain(label, panel.Controls.Cast<Control>());
			Assert.Equal(Color.Red.ToArgb(), Painted(over).ToArgb());
			Assert.Equal(Color.Red.ToArgb(), Painted(instead).ToArgb());
			// The buffer is one shared instance, and its owner is the last control painted, here
			// instead. It still holds that paint.
			Assert.Same(instead, Prefs.DoubleBuffer.GetInstance().Owner);
			Assert.Equal(Color.Red.ToArgb(), Prefs.DoubleBuffer.GetInstance().GetBuffer().GetPixel(2, 2).ToArgb());
		}
	}
}
