/*
 * Calls the example classes directly: Simple's arithmetic through return, out and ref parameters,
 * its string and double array routines, and RandomInRange's bounds. The first test also checks
 * that each call is written to Simple's trace file.
 */
using System;
using System.IO;
using DotNetExamples;
using SampleProject;
using Xunit;

namespace Parts.Tests
{
	public class DotNetExamplesTests
	{
		[Fact]
		public void SimpleSumsThroughReturnOutAndRefAndTracesEachCall()
		{
			using (var s = new Simple())
			{
				Assert.Equal(5, s.Add(2, 3));
				// This Add overload returns 1 and passes the sum out.
				Assert.Equal(1, s.Add(4, 5, out int sum));
				Assert.Equal(9, sum);
				int r = 0;
				s.AddRef(6, 7, ref r);
				Assert.Equal(13, r);
				s.AddReal(1.5, 2.0, out double real);
				Assert.Equal(3.5, real);
			}
			// Flushes the trace before reading it, so the Dispose line is present.
			SimpleTrace.Flush();
			string trace;
			// ReadWrite sharing lets the file open while Simple's trace writer still holds it.
			using (var f = new FileStream(Environment.CurrentDirectory + @"\TraceData.txt", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
				trace = new StreamReader(f).ReadToEnd();
			Assert.StartsWith("Trace Data for DotNetExample", trace);
			Assert.Contains("Add(2) called", trace);
			Assert.Contains("AddRef called", trace);
			Assert.Contains("Dispose called with ID", trace);
		}

		[Fact]
		public void SomeTypesHandsBackItsOutputs()
		{
			var s = new Simple("x");
			int x = 1; double y = 2; string msg = "abc";
			s.SomeTypes(ref x, ref y, ref msg);
			Assert.Equal((2, 3.0, "abcAdditional Message"), (x, y, msg));
			s.SomeTypes(5, 1.5, "hi", out int xo, out double yo, out string mo);
			Assert.Equal((6, 2.5, "hi : Hello From C#"), (xo, yo, mo));
		}

		[Fact]
		public void DoubleArraysAreCountedCopiedAndFilled()
		{
			var s = new Simple();
			var vals = new double[] { 1, 2 };
			Assert.Equal(2, s.DoubleArrIn(0, 0, vals));
			s.DoubleArrInOut(1, 1, vals, out _, out _, out double[] copy);
			// The result comes back as a copy: {11, 2}, while vals keeps {1, 2}.
			Assert.Equal(new double[] { 11, 2 }, copy);
			Assert.Equal(new double[] { 1, 2 }, vals);
			s.DoubleArrRef(ref vals);
			Assert.Equal(new double[] { 2, 3 }, vals);
			s.FillDoubleArray(3, 0.5, out double[] filled);
			Assert.Equal(new[] { 0.5, 0.5, 0.5 }, filled);
			s.CreateIncrementedArray(1, filled, out double[] inc);
			Assert.Equal(new[] { 1.5, 1.5, 1.5 }, inc);
			s.DoubleArrOut(out double[] a);
			s.DoubleArrOut(out double[] b);
			Assert.Equal(1000, a.Length);
			// Two calls give equal 1000-element arrays, so the content doesn't vary between calls.
			Assert.Equal(a, b);
			Assert.Throws<NullReferenceException>(() => s.DoubleArrIn(0, 0, null));
		}

		[Fact]
		public void RandomInRangeStaysInItsRange()
		{
			// The upper bound is exclusive: 10 and 13 give values 10 to 12.
			var r = new RandomInRange(10, 13);
			var values = new int[50];
			r.GetRandomArray(ref values);
			Assert.All(values, v => Assert.InRange(v, 10, 12));
			Assert.InRange(r.GetRandomNumber(), 10, 12);
			// Equal bounds aren't accepted, and the defaults 0 and 100 remain.
			var bad = new RandomInRange(5, 5);
			Assert.Equal((0, 100), (bad.LowValue, bad.HighValue));
		}

		[Fact]
		public void LowValueStaysBelowHighValue()
		{
			var r = new RandomInRange();
			// The setters throw a plain Exception when low would not stay below high; raising high
			// to 200 first lets low move to 150.
			Assert.Throws<Exception>(() => r.LowValue = 100);
			Assert.Throws<Exception>(() => r.HighValue = 0);
			r.HighValue = 200;
			r.LowValue = 150;
			Assert.Equal((150, 200), (r.LowValue, r.HighValue));
		}
	}
}
