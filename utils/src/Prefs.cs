using System;
using System.IO;
using System.Windows.Forms;
using System.Reflection;
using System.Drawing;

namespace utils
{
	/// <summary>
	/// Holds the registration name and key as statics, plus helpers for fractions, key checking and
	/// double-buffered painting.
	/// </summary>
	public class Prefs
	{

		public static string regName;
		public static string regKey;

		/// <summary>
		/// Sets a only when d is below 100 and fractiontype is "Fraction" or "HalfFraction".
		/// Otherwise, or if anything throws, a keeps its value.
		/// </summary>
		public static void fractionthing(double d, ref string a, string fractiontype)
		{
			try
			{
				if(d<100)
				{
					Fraction f = (Fraction)d;
			
					if(fractiontype=="Fraction")
						a = f.Numerator.ToString() + "/" + f.Denominator.ToString();
					else if(fractiontype=="HalfFraction")
					{
						int whole = (int)((double) f.Numerator / f.Denominator);
						// Splits off the whole part. For 7/2, whole is 3 and numernew is 7 - 3*2 =
						// 1, giving "3+1/2". For -7/2 the same steps give "-3+-1/2".
						int numernew = f.Numerator - whole * f.Denominator;
						a = whole + "+" + numernew + "/" + f.Denominator;
					}
				}
			}
			catch(Exception)
			{
			}
		}

		/// <summary>
		/// Derives a 10-character key from name. Characters missing from alphabet get index 0 and
		/// are skipped. An empty name leaves the seeds untouched and still yields 10 characters.
		/// </summary>
		public static string GetKey(string name)
		{
			name.ToUpper();

			string nameu = name;
		
			string alphabet = "0189ABCDEFGHIJKLMNOPQRS234675TUVWXYZ";
		
			string table = "FGEHJKMWRSATBDXYZNPQUV";
		
			int[] key = new int[10];
		
			int i =  0;

			for (i = 0; i < 10; ++i) 
			{
			
				// The seeds are 0, 7, 14 ... 63.
				key[i] = (i * 7);
			}
			int keyptr = nameu.Length;
			i = 0;

			for (i = 0; i < nameu.Length; ++i) 
			{
				char character = nameu[i];
			
				int index = alphabet.IndexOf(character) + 1;
			
				if(index != 0)
				{
					for (int j = 0; j < 10; ++j) 
					{
					
						// keyptr starts at the name length and grows on every update, so both the
						// position and the count of accepted characters change the key.
						keyptr++;
						// The modulus plus one keeps each entry within 1..11111. The product
						// 11111*36*keyptr fits in an int only while keyptr stays below about 5368.
						key[j] = ((((key[j] * index) * keyptr) % 11111) + 1);
					}
				}
			}

			string keystring = "";

			i = 0;

			for (i = 0; i < 10; ++i) 
			{
			
				// Every entry maps to a character of table, so the key is always 10 characters
				// long.
				keystring += table[(key[i] % table.Length)];
			}
		
			return keystring;
		}

		public static bool CheckReg()
		{
			// The name is upper-cased and trimmed here before keying, because lower-case letters
			// are not in alphabet. This requires ReadRegInfo or the caller to have set regName and
			// regKey; a null throws.
			string nameu = regName.ToUpper().Trim();
		
			string test = GetKey(nameu);
	
			// The comparison ignores case and surrounding spaces in the stored key.
			if(test == regKey.ToUpper().Trim())
				return true;
	
			return false;
		}

		public static void ReadRegInfo()
		{
			//find the current directory
			string executingDir = Assembly.GetExecutingAssembly().Location;
			// Location is the assembly path, so Registration.db sits beside the executable.
			string currentDir = Path.GetDirectoryName(executingDir);

			//create the filepath to the registration db by finding the current dir and adding the name of the file
			string dbFilePath = Path.Combine( currentDir, "Registration.db");
			
			if(File.Exists(dbFilePath))
			{
				FileStream file = new FileStream(dbFilePath,FileMode.Open);
				BinaryReader binread = new BinaryReader(file);
				// The file holds two length-prefixed strings, name first and key second, in the
				// order WriteRegInfo writes them.
				regName = binread.ReadString();
				regKey = binread.ReadString();
				binread.Close();
				file.Close();
			}
		}

		public static void WriteRegInfo()
		{
			//find the current directory
			string executingDir = Assembly.GetExecutingAssembly().Location;
			string currentDir = Path.GetDirectoryName(executingDir);

			//create the filepath to the registration db by finding the current dir and adding the name of the file
			string dbFilePath = Path.Combine( currentDir, "Registration.db");
			
			//create the file if it doesn't exists
			FileStream file = new FileStream(dbFilePath,FileMode.Create);
			
			BinaryWriter binwrite = new BinaryWriter(file);
			
			// The order must match ReadRegInfo. BinaryWriter.Write throws on a null string.
			binwrite.Write(regName);
			binwrite.Write(regKey);
			binwrite.Close();
			file.Close();
		}


		/// <summary>
		/// One screen-sized bitmap, created on the first GetInstance, shared by every
		/// DoubleBufferedCtrl.
		/// </summary>
		public class DoubleBuffer
		{
			protected static Prefs.DoubleBuffer instance_;
			protected Bitmap bitmap_;
			protected Object owner_;

			public static Prefs.DoubleBuffer GetInstance()
			{
				if (instance_ == null)
				{
					instance_ = new Prefs.DoubleBuffer();
				}
				return instance_;
			}

			public object Owner
			{
				get { return owner_; }
				set { owner_ = value; }
			}

			private DoubleBuffer()
			{
				// Sized to the primary screen so that any control's clip rectangle fits inside it.
				bitmap_ = new Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height);
			}
			
			public Bitmap GetBuffer()
			{
				return bitmap_;
			}

		}

		public class DoubleBufferedCtrl : Control
		{
			public DoubleBufferedCtrl()
			{
			}

			public void Attach(Control c)
			{
				// ClientRectangle is in c's own coordinates, which fits because this control
				// becomes c's child.
				this.Bounds = c.ClientRectangle;
				c.Controls.Add(this);
				this.Visible = true;
			}

			/// <summary>
			/// Bounds for who we are replacing determine our size.  In this case
			/// the control we're replacing is not going to be deleted also. Other
			/// side effects are that our zorder will go up 1 and also our taborder.
			/// </summary>
			/// <param name="c">parent's child to replace</param>
			public void AttachReplace(Control c)
			{
				Control p = c.Parent;

				// c.Bounds is in parent coordinates, so this control takes c's place in p.
				this.Bounds = c.Bounds;

				p.Controls.Remove(c);
				p.Controls.Add(this);

				this.Visible = true;
			}

			protected override void OnPaint(PaintEventArgs pe)
			{
				Prefs.DoubleBuffer buffer = utils.Prefs.DoubleBuffer.GetInstance();
				Bitmap bmp = buffer.GetBuffer();
				
				buffer.Owner = this;

				Graphics g = Graphics.FromImage(bmp);
				
				// Because the bitmap is shared, only the invalid rectangle is cleared, painted and
				// copied back. Pixels left by other controls outside it are never shown.
				Region clip = new Region(pe.ClipRectangle);
				g.Clip = clip;
				g.Clear(BackColor);
				OnPaintDoubleBuffer(g, pe.ClipRectangle);
				g.Dispose();
				clip.Dispose();

				// Source and destination are the same rectangle, because the bitmap is drawn in
				// this control's client coordinates.
				pe.Graphics.DrawImage(bmp, pe.ClipRectangle, pe.ClipRectangle, GraphicsUnit.Pixel);
			}

			/// <summary>
			/// Override to draw into g, which targets the shared bitmap. Drawing outside clipRect
			/// is clipped.
			/// </summary>
			public virtual void OnPaintDoubleBuffer(Graphics g, Rectangle clipRect)
			{
			}



		}


		/// <summary>Fraction structure.</summary>
		public struct Fraction
		{
			private int d;      // > 0
			private int n;      // reduced to lowest terms
 
			/// <summary>Constructor.  Denominator must not be zero, else
			/// ArgumentException will be thrown.</summary>
			/// <param name="numerator">Top number of fraction.</param>
			/// <param name="denominator">Bottom number of fraction.</param>
			/// <exception cref="ArgumentException" />
			public Fraction(int numerator, int denominator)
			{
				if (denominator == 0)
					throw new ArgumentException("Denominator of fraction " +
					                            "cannot be zero", "denominator");
				// reduce leaves d positive, the sign on n, and lowest terms. For example, 4/-6
				// becomes -2/3.
				n = numerator;
				d = denominator;
				reduce();
			}
 
			/// <summary>Denominator of fraction (bottom).</summary>
			public int Denominator
			{
				get { return d; }
			}  
			/// <summary>Numerator of fraction (top).</summary>
			public int Numerator
			{
				get { return n; }
			}  
 
			/// <summary>
			/// Euclid's algorithm for a &gt;= b &gt;= 0, stopping at a remainder of 1 (coprime) or
			/// 0. For GcdPrim(12, 8), r is 4, then 0, and the result is 4. A zero b gives a, so 0/d
			/// reduces to 0/1.
			/// </summary>
			private static int GcdPrim(int a, int b)
			{
				if (b == 0)
					return a;

				int r = a % b;
 
				while (r > 1) 
				{
					// swap a, b
					a = b;
					b = r;
					r = a % b;
				}
 
				if (r == 0)
					return b;    // it divides evenly
 
				return 1;         // they are relatively prime (no GCD)
			}  
 
			private static int Gcd(int a, int b)
			{
				if (a < b)
					return GcdPrim(b, a);   // reverse order
				else
					return GcdPrim(a, b);   // keep order
			}
 
			private void reduce()
			{
				// The sign is taken before Abs discards it.
				bool neg = (n < 0) ^ (d < 0);
 
				n = System.Math.Abs(n);
				d = System.Math.Abs(d);
				int _gcd = Gcd(n, d);
 
				n /= _gcd;
				d /= _gcd;
 
				if (neg)
					n = -n;
			}
 
			// unary negation
			public static Fraction operator -(Fraction f)
			{
				return new Fraction(-f.n, f.d);
			}  

			public static Fraction operator +(Fraction f, Fraction g)
			{
				// Products are formed in unchecked int arithmetic, so large numerators or
				// denominators wrap around.
				int topValue = f.n * g.d + f.d * g.n;
				int botValue = f.d * g.d;
				return new Fraction(topValue, botValue);
			}  

			public static Fraction operator -(Fraction f, Fraction g)
			{
				int topValue = f.n * g.d - f.d * g.n;
				int botValue = f.d * g.d;
				return new Fraction(topValue, botValue);
			}  

			public static Fraction operator *(Fraction f, Fraction g)
			{
				int topValue = f.n * g.n;
				int botValue = f.d * g.d;
				return new Fraction(topValue, botValue);
			}  

			public static Fraction operator /(Fraction f, Fraction g)
			{
				int topValue = f.n * g.d;
				int botValue = f.d * g.n;
				return new Fraction(topValue, botValue);
			}  
 
			public override bool Equals(object obj)
			{
				if (obj == null)
					return false;
				if (obj.GetType() != typeof(Fraction))
					return false;
 
				return this == (Fraction)obj;
			}  
 
			public override int GetHashCode()
			{
				// Reduced form is canonical, so equal fractions get equal hashes.
				return (n << 3) + d;
			}  
 
			public override string ToString() 
			{
				return n.ToString() + '/' + d.ToString();
			}  
 
			///<summary>Equal operator</summary>
			public static bool operator ==(Fraction f, Fraction g)
			{
				// Comparing fields works only because every constructed value is reduced: 2/4 and
				// 1/2 are both stored as 1/2.
				return ((f.n == g.n) && (f.d == g.d));
			}  
			///<summary>Not-equal operator</summary>
			public static bool operator !=(Fraction f, Fraction g)
			{
				return ((f.n != g.n) || (f.d != g.d));
			}  
 
			// Cast
			/// <summary>int to Fraction</summary>
			public static implicit operator Fraction(int n)
			{
				return new Fraction(n, 1);
			}  
			/// <summary>Fraction from double.</summary>
			public static explicit operator Fraction(double value)
			{
				// expand to continued fraction

				bool valueNeg = value < 0;
				value = System.Math.Abs(value);

				int f_2 = 0;
				int f_1 = 1;
				int d_2 = 1;
				int d_1 = 0;

				// Continued-fraction expansion of the absolute value. It stops once tn/td is
				// within 0.000001 of value. For 0.75 the convergents are 0/1, 1/1, then 3/4.
				int quot = (int)System.Math.Floor(value);
				Double remainder = value - System.Math.Floor(value);

				int tn = ((quot * d_2) + f_2);
				int td = ((quot * d_1) + f_1);

				double diff = Math.Abs(value - (tn / td));

				while (diff > .000001) 
				{
					f_2 = d_2;
					f_1 = d_1;

					d_1 = td;
					d_2 = tn;

					remainder = 1 / remainder;
					quot = (int)System.Math.Floor(remainder);
					remainder -= System.Math.Floor(remainder);

					tn = ((quot * d_2) + f_2);
					td = ((quot * d_1) + f_1);

					diff = Math.Abs(value - (double)tn / td);
				}

				// The sign is restored after the expansion has worked on the absolute value.
				if(valueNeg==true)
					tn *= -1;

				return new Fraction(tn,td);
			}
			/// <summary>double from Fraction f.</summary>
			public static explicit operator double(Fraction f)
			{
				return ((double) f.n / f.d);
			}
			/// <summary>int from Fraction f.</summary>
			public static explicit operator int(Fraction f)
			{
				// Math.Round rounds halves to even, so 5/2 gives 2.
				return (int)System.Math.Round((double) f);
			}
			/// <summary>Less than.</summary>
			public static bool operator <(Fraction f, Fraction g)
			{
				// Cross-multiplying keeps the direction only because reduce keeps both
				// denominators positive.
				return ((f.n * g.d) < (f.d * g.n));
			}  
			/// <summary>Less than or equal to.</summary>
			public static bool operator <=(Fraction f, Fraction g)
			{
				return ((f.n * g.d) <= (f.d * g.n));
			}  
			/// <summary>Greater than.</summary>
			public static bool operator >(Fraction f, Fraction g)
			{
				return ((f.n * g.d) > (f.d * g.n));
			}  
			/// <summary>Greater than or equal to.</summary>
			public static bool operator >=(Fraction f, Fraction g)
			{
				return ((f.n * g.d) >= (f.d * g.n));
			}  
 
		}
	}
}
