/*
 * Runs a fixed set of calculator expressions through an evaluator delegate passed to the
 * constructor and checks each result against an expected double. The test methods only list cases;
 * each case goes to checkExact, checkStringExact or checkApprox. Each of these counts the case,
 * calls the delegate, treats a return of -1 as a successful evaluation and any other value as a
 * syntax error, then compares the result. Each mismatch, syntax error or exception is reported
 * through error, and the next case still runs.
 */
using System;
using System.Windows.Forms;


namespace utils
{
	/// <summary>
	/// The evaluator reports success through its return value, which the checks require to be -1,
	/// and passes the computed number back through returnvalue.
	/// </summary>
	public delegate int EvalFunction(string expression, ref double returnvalue);

	public class Tester
	{
		/// <summary>
		/// Counts cases run, not failures: each check adds one before evaluating, whether the case
		/// later passes, fails or throws.
		/// </summary>
		public int Counter = 0;

		EvalFunction eval;

		/// <summary>
		/// The delegate is stored without a null check; a null delegate makes every check throw,
		/// and each of those throws is caught and reported as an exception.
		/// </summary>
		public Tester(EvalFunction eval)
		{
			this.eval = eval;
		}

		/// <summary>
		/// Compared with exact double equality, so the expected value for .21-.5 carries the
		/// rounding error of binary double subtraction rather than -0.29.
		/// </summary>
		public void test()
		{

			checkExact("2+5", 7);
			checkExact("2*5", 10);
			checkExact("2/5", 0.4);
			checkExact("21-5", 16);
			checkExact("2-5", -3);
			checkExact("-2+5", 3);
			checkExact("-2*5", -10);
			checkExact("-2/5", -0.4);
			checkExact("-21-5", -26);
			checkExact("-2-5", -7);
			checkExact("-2+-5", -7);
			checkExact("-2*-5", 10);
			checkExact("-2/-5", 0.4);
			checkExact("-21-(-5)", -16);
			checkExact("-2-(-5)", 3);
			checkExact(".2+.5", 0.7);
			checkExact(".2*.5", 0.1);
			checkExact(".2/.5", 0.4);
			checkExact(".21-.5", -0.29000000000000004);
			checkExact(".2-.5", -0.3);
		}

		/// <summary>
		/// The expectations treat angles as degrees, for example sin(30) giving 0.5, and the
		/// inverse functions as returning degrees, for example asin(sin(30)) giving 30.
		/// </summary>
		public void testTrigDegrees()
		{
			checkStringExact("sin(0)",0);
			checkStringExact("sin(30)",0.5);
			checkStringExact("sin(90)",1);
			
			checkStringExact("sin(180+0)",0);
			checkStringExact("sin(180+30)",-0.5);
			checkStringExact("sin(1800+90)",1);
			
			checkStringExact("sin(360+0)",0);
			checkStringExact("sin(360+30)",0.5);
			checkStringExact("sin(360+90)",1);
			
			checkStringExact("cos(0)",1);
			checkStringExact("cos(60)",0.5);
			checkStringExact("cos(90)",0);
			
			checkStringExact("cos(180+0)",-1);
			checkStringExact("cos(180+60)",-0.5);
			checkStringExact("cos(180+90)",0);
			
			checkStringExact("cos(360+0)",1);
			checkStringExact("cos(360+60)",0.5);
			checkStringExact("cos(360+90)",0);
		
			checkApprox("sin(60)",Math.Sqrt(3)/2);
			checkApprox("cos(30)",Math.Sqrt(3)/2);
			checkApprox("sin(34)/cos(34)",Math.Tan(.5934119456780721));
			checkApprox("tan(34)",Math.Tan(.5934119456780721));
			
			checkApprox("asin(sin(0))",0);
			checkApprox("asin(sin(30))",30);
			checkApprox("asin(sin(60))",60);
			checkApprox("asin(sin(90))",90);
			checkApprox("asin(sin(34.33))",34.33);
			
			checkApprox("acos(cos(0))",0);
			checkApprox("acos(cos(30))",30);
			checkApprox("acos(cos(60))",60);
			checkApprox("acos(cos(90))",90);
			checkApprox("acos(cos(34.33))",34.33);
		
			checkApprox("atan(tan(0))",0);
			checkApprox("atan(tan(30))",30);
			checkApprox("atan(tan(60))",60);
			checkApprox("atan(tan(90))",90);
			checkApprox("atan(tan(34.33))",34.33);
		}

		/// <summary>
		/// Several inputs are unbalanced, such as "sin(94", "((((-2)" and "(-2)-(-2))", and still
		/// expect a value, so the evaluator must accept missing or extra closing brackets.
		/// </summary>
		public void testBrackets()
		{
			checkExact("(2)", 2);

			checkExact("(2+2)", 4);
			checkExact("(2)+(2)", 4);
			checkExact("(((2+2)))", 4);
			checkExact("(((2))+((2)))", 4);

			checkExact("3*(2+2)", 12);
			checkExact("(2+2)*3", 12);
			checkExact("(-2)-(-2))", 0);
			checkExact("(-2)-(-2))", 0);
			checkExact("3*(3*(2+2)+3*(2+2))", 72);
	
			checkApprox("sin(94", Math.Sin(1.6406094968746698));
			checkApprox("SIN(94", Math.Sin(1.6406094968746698) );
			checkApprox("Sin(94", Math.Sin(1.6406094968746698) );
			checkStringExact("((((-2)", -2);
			checkApprox("Sin((((((94", Math.Sin(1.6406094968746698));

			checkApprox("log(12.1234)", Math.Log10(12.1234));
			checkApprox("ln(12.1234)", Math.Log(12.1234));
			checkApprox("10^12.1234)", Math.Pow(10,12.1234));
			// The expected Math.Exp value shows that e(x) is read as the exponential of x, not as
			// e times x.
			checkApprox("e(12.1234)", Math.Exp(12.1234));

			checkApprox("10^log(12.1234)", 12.1234);
			checkApprox("e(ln(12.1234))", 12.1234);
			checkApprox("log(10^12.1234)", 12.1234);
			checkApprox("ln(e(12.1234))", 12.1234);
		
			checkApprox("000.000001", 0.000001);
		
			checkApprox("234.34^1.23", Math.Pow(234.34,1.23));
		
			checkApprox("1.2E3", 1.2E3);
			checkApprox("1.2E-2", 0.012);
			checkApprox("1.2E-2*4.5E4", 540);
		
			checkApprox("e(1.2E2)", Math.Exp(120));

			checkApprox("sinh(.23)", 0.232033203 ); 
			checkApprox("cosh(.23)", 1.026566806 ); 
			checkApprox("tanh(.23)", 0.226028352 ); 
			checkApprox("asinh(sinh(.23))", 0.23 ); 
			checkApprox("sinh(asinh(.23))", 0.23 ); 
			checkApprox("acosh(cosh(.23))", 0.23 ); 
			checkApprox("cosh(acosh(1.23))", 1.23 ); 
			checkApprox("atanh(tanh(.23))", 0.23 ); 
			checkApprox("tanh(atanh(.23))", 0.23 ); 

			checkExact("2*3!",12);
			checkApprox("e(-36)", Math.Exp(-36));
			checkExact("3!",6);
			checkExact("(1+2)!",6);
			checkExact("5+(1+2)!",11);
			checkExact("15*(1+2)!",90);
			checkExact("15*3!",90);
			// Expecting 5 to the power 6 means factorial binds tighter than ^: 3! becomes 6 before
			// the power is taken, and in the next case the 3 is subtracted afterwards.
			checkExact("5^(1+2)!",Math.Pow(5,6));
			checkExact("5^3!-3", Math.Pow(5,6) - 3.0);

			checkApprox("1.234e-34+2.34e-30",2.3401234e-30);
			checkApprox("1.234e-34+2.34e+30",2.34e30);
			checkApprox("-1.234e-34-2.34e-30",-2.3401234e-30);
			checkApprox("-1.234e-34-2.34e+30",-2.34e30);

			checkApprox("1.234e-34*2.34e-30",2.8875599999999998E-64);
			checkApprox("1.234e-34/2.34e-30",0.000052735042735042734);
			checkApprox("1.234e34*2.34e-30",28875.6);
			checkApprox("1.234e34/2.34e-30",5.273504273504274E+63);
			checkApprox("1.234e34*2.34e30",2.88756E+64);
			checkApprox("1.234e34/2.34e30",5273.504273504273);
			checkApprox("-1.234e-34*2.34e-30",-2.8875599999999998E-64);
			checkApprox("-1.234e-34/2.34e-30",-0.000052735042735042734);
			checkApprox("-1.234e34*2.34e-30",-28875.6);
			checkApprox("-1.234e34/2.34e-30",-5.273504273504274E+63);
			checkApprox("-1.234e34*2.34e30",-2.88756E+64);
			checkApprox("-1.234e34/2.34e30",-5273.504273504273);
			checkApprox("-1.234e-34*-2.34e-30",2.8875599999999998E-64);
			checkApprox("-1.234e-34/-2.34e-30",0.000052735042735042734);
			checkApprox("-1.234e34*-2.34e-30",28875.6);
			checkApprox("-1.234e34/-2.34e-30",5.273504273504274E+63);
			checkApprox("-1.234e34*-2.34e30",2.88756E+64);
			checkApprox("-1.234e34/-2.34e30",5273.504273504273);
		}

		/// <summary>
		/// A result passes only if it equals d bit for bit, so this suits cases whose double result
		/// is exactly known.
		/// </summary>
		public void checkExact(string s, double d)
		{
			Counter++;
			try
			{
				double result = 0.0;
				int testResult = eval(s,ref result);

				if(testResult == -1)
				{
					if(result != d)
					{
						error("checkExact (" + s + ") " + result + " != " + d);
					}
				}
				else
				{
					error("checkExact " + s + " gives a syntax error");
				}
			}
			catch(Exception e)
			{
				error("checkExact " + s + " threw an exception " + e.Message);
			}
		}

		/// <summary>
		/// Compares the default ToString forms, so a result passes whenever it prints the same as
		/// the expected value, even if the underlying doubles differ slightly.
		/// </summary>
		public void checkStringExact(string s, double d)
		{
			Counter++;
			try
			{
				double result = 0.0;
				int testResult = eval(s,ref result);

				if(testResult == -1)
				{
					if(result.ToString() != d.ToString())
					{
						error("checkStringExact (" + s + ") " + result.ToString() + " != " + d.ToString());
					}
				}
				else
				{
					error("checkStringExact " + s + " gives a syntax error ");
				}
			}
			catch(Exception e)
			{
				error("checkStringExact " + s + " threw an exception " + e.Message);
			}
		}

		/// <summary>
		/// Suits results with rounding error, such as trigonometric or scientific-notation values,
		/// where an exact or printed match is not expected.
		/// </summary>
		public void checkApprox(string s, double d)
		{
			Counter++;
			try
			{
				double result = 0.0;
				int testResult = eval(s,ref result);

				if(testResult == -1)
				{
					// The tolerance scales with magnitude: it is 10 to the power of (rounded log10
					// of the result's size minus 6). A result of 28875.6 or -28875.6 gives p = 4 and
					// a tolerance of 0.01. A result of 0 gives a tolerance of 0, so only an exact
					// match passes, and a NaN result never passes.
					double p = Math.Round(Math.Log10(Math.Abs(result)));

					if(!(Math.Abs(result - d) <= Math.Pow(10, p - 6)))
					{
						error("checkApprox (" + s + ") " + result + " != " + d);
					}
				}
				else
				{
					error("checkApprox " + s + " gives a syntax error");
				}
			}
			catch(Exception e)
			{
				error("checkApprox " + s + " threw an exception " + e.Message);
			}
		}

		/// <summary>
		/// Each failure opens a modal message box, so a run with many failures stops at each
		/// message until it is dismissed.
		/// </summary>
		public void error(string s)
		{
			MessageBox.Show(s);
		}
	}
}
