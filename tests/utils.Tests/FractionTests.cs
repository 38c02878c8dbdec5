/*
 * Exercises Prefs.Fraction arithmetic, construction, comparison and conversion, plus the
 * Prefs.fractionthing formatter, against hand-reduced expected values.
 */
using System;
using Xunit;
using Fraction = utils.Prefs.Fraction;

namespace utils.Tests
{
	public class FractionTests
	{
		[Fact]
		public void ArithmeticGivesReducedFractions()
		{
			Fraction half = new Fraction(1, 2), third = new Fraction(1, 3);
			Assert.Equal("5/6", (half + third).ToString());
			Assert.Equal("1/6", (half - third).ToString());
			Assert.Equal("1/6", (half * third).ToString());
			Assert.Equal("3/2", (half / third).ToString());
			Assert.Equal("-1/2", (-half).ToString());
			Assert.Equal("0/1", (half - half).ToString());
		}

		[Fact]
		public void ConstructorMovesSignToTopAndRefusesZeroBottom()
		{
			// 4/-6 is divided by the common factor 2 and the minus moves to the top, giving -2/3.
			Fraction f = new Fraction(4, -6);
			Assert.Equal(-2, f.Numerator);
			Assert.Equal(3, f.Denominator);
			Assert.Equal(new Fraction(2, 4), new Fraction(1, 2));
			Assert.Throws<ArgumentException>(() => new Fraction(1, 0));
		}

		[Fact]
		public void ComparisonsCrossMultiply()
		{
			Fraction a = new Fraction(-2, 3), b = new Fraction(1, -2);
			// Comparing -2/3 with -1/2 gives cross products -4 and -3, so a is the smaller.
			Assert.True(a < b && a <= b && b > a && b >= a && a != b);
			Assert.False(a > b || a == b);
			Assert.True(new Fraction(2, 4).Equals(new Fraction(1, 2)));
			Assert.False(new Fraction(1, 2).Equals(0.5));
		}

		[Fact]
		public void ConversionsFromDoubleAndToDoubleAndInt()
		{
			Assert.Equal("3/4", ((Fraction)0.75).ToString());
			Assert.Equal("-7/2", ((Fraction)(-3.5)).ToString());
			// The double nearest 1/3 must come back as 1/3, not as its exact binary value.
			Assert.Equal("1/3", ((Fraction)(1.0 / 3)).ToString());
			Assert.Equal("5/1", ((Fraction)5).ToString());
			Assert.Equal(0.25, (double)new Fraction(1, 4));
			// Casting to int is expected to round halves to even, so 5/2 gives 2 and 7/2 gives 4.
			Assert.Equal(2, (int)new Fraction(5, 2));
			Assert.Equal(4, (int)new Fraction(7, 2));
		}

		[Fact]
		public void FractionthingWritesTopHeavyOrMixedBelowOneHundred()
		{
			string a = "3.5";
			Prefs.fractionthing(3.5, ref a, "Fraction");
			Assert.Equal("7/2", a);
			Prefs.fractionthing(-3.5, ref a, "HalfFraction");
			Assert.Equal("-3+-1/2", a);
			// A value of 100 or more and the Decimal mode must both leave the string as the mixed
			// form set above.
			Prefs.fractionthing(100.5, ref a, "Fraction");
			Prefs.fractionthing(0.5, ref a, "Decimal");
			Assert.Equal("-3+-1/2", a);
		}
	}
}
