// Part of the engine stand-in (stubs/TestExecSLEngine): the structured values a symbol holds
// (complex numbers, points, ranges and their arrays), and the text form in which a saved testplan
// keeps a symbol's value.
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	public class Complex : CyreLinComplex
	{
		public double RealVal { get; set; }
		public double ImagVal { get; set; }
	}

	public class Point : CyreLinPoint
	{
		public double X { get; set; }
		public double Y { get; set; }
	}

	public class Range : CyreLinRange
	{
		public double Start { get; set; }
		public double Stop { get; set; }
		public int NumPoints { get; set; }
	}

	/// <summary>Elements by 0-based position; setting Size keeps the elements that still fit.</summary>
	public class ValueArray<T> where T : new()
	{
		private T[] items = new T[0];

		public short Size
		{
			get { return (short)items.Length; }
			set
			{
				int old = items.Length;
				Array.Resize(ref items, value);
				for (int i = old; i < value; i++)
					items[i] = new T();
			}
		}

		protected T At(short index)
		{
			return items[index];
		}
	}

	public class PointArray : ValueArray<Point>, CyreLinPointArray
	{
		public CyreLinPoint Point(short index) { return At(index); }
	}

	public class RangeArray : ValueArray<Range>, CyreLinRangeArray
	{
		public CyreLinRange Range(short index) { return At(index); }
	}

	internal static class SymbolValues
	{
		/// <summary>The value a new symbol of the type holds.</summary>
		public static object Default(SymbolDataType type)
		{
			switch (type)
			{
				case SymbolDataType.CyreLinInt32: return 0;
				case SymbolDataType.CyreLinReal64: return 0.0;
				case SymbolDataType.CyreLinString: return "";
				case SymbolDataType.CyreLinComplex: return new Complex();
				case SymbolDataType.CyreLinPoint: return new Point();
				case SymbolDataType.CyreLinRange: return new Range();
				case SymbolDataType.CyreLinPointArray: return new PointArray();
				case SymbolDataType.CyreLinRangeArray: return new RangeArray();
				default: return null;
			}
		}

		/// <summary>Writes the value into the element: a scalar as text, a structure or array as Item children.</summary>
		public static void Write(XElement e, object value)
		{
			Complex c = value as Complex;
			Point p = value as Point;
			Range r = value as Range;
			PointArray pa = value as PointArray;
			RangeArray ra = value as RangeArray;
			Array array = value as Array;
			if (c != null)
				e.Add(Items(c.RealVal, c.ImagVal));
			else if (p != null)
				e.Add(Items(p.X, p.Y));
			else if (r != null)
				e.Add(Items(r.Start, r.Stop, r.NumPoints));
			else if (pa != null)
				e.Add(Enumerable.Range(0, pa.Size).Select(i => new XElement("Item", Items(pa.Point((short)i).X, pa.Point((short)i).Y))));
			else if (ra != null)
				e.Add(Enumerable.Range(0, ra.Size).Select(i => new XElement("Item", Items(ra.Range((short)i).Start, ra.Range((short)i).Stop, ra.Range((short)i).NumPoints))));
			else if (array != null)
				e.Add(new XAttribute("Lengths", string.Join(",", Enumerable.Range(0, array.Rank).Select(array.GetLength))),
					new XAttribute("LowerBounds", string.Join(",", Enumerable.Range(0, array.Rank).Select(array.GetLowerBound))),
					new XAttribute("ElementType", array.GetType().GetElementType().FullName), Items(array.Cast<object>().ToArray()));
			else
				e.Add(Convert.ToString(value, CultureInfo.InvariantCulture));
		}

		private static XElement[] Items(params object[] values)
		{
			return values.Select(v => new XElement("Item", Convert.ToString(v, CultureInfo.InvariantCulture))).ToArray();
		}

		/// <summary>The value Write put into the element, for a symbol of the type.</summary>
		public static object Read(XElement e, SymbolDataType type)
		{
			double[] d = e.Elements("Item").Where(i => !i.HasElements).Select(i => Num(i.Value)).ToArray();
			if (e.Attribute("Lengths") != null)
			{
				int[] lengths = ((string)e.Attribute("Lengths")).Split(',').Select(int.Parse).ToArray();
				int[] lower = ((string)e.Attribute("LowerBounds")).Split(',').Select(int.Parse).ToArray();
				Type elementType = Type.GetType((string)e.Attribute("ElementType"));
				Array array = Array.CreateInstance(elementType, lengths, lower);
				string[] texts = e.Elements("Item").Select(i => i.Value).ToArray();
				int[] index = (int[])lower.Clone();
				for (int n = 0; n < texts.Length; n++)
				{
					array.SetValue(Convert.ChangeType(texts[n], elementType, CultureInfo.InvariantCulture), index);
					for (int k = index.Length - 1; k >= 0 && ++index[k] == lower[k] + lengths[k]; k--)
						if (k > 0)
							index[k] = lower[k];
				}
				return array;
			}
			switch (type)
			{
				case SymbolDataType.CyreLinInt32: return int.Parse(e.Value, CultureInfo.InvariantCulture);
				case SymbolDataType.CyreLinReal64: return Num(e.Value);
				case SymbolDataType.CyreLinComplex: return new Complex { RealVal = d[0], ImagVal = d[1] };
				case SymbolDataType.CyreLinPoint: return new Point { X = d[0], Y = d[1] };
				case SymbolDataType.CyreLinRange: return new Range { Start = d[0], Stop = d[1], NumPoints = (int)d[2] };
				case SymbolDataType.CyreLinPointArray:
					double[][] points = Elements(e);
					PointArray pa = new PointArray { Size = (short)points.Length };
					for (short i = 0; i < points.Length; i++)
					{
						pa.Point(i).X = points[i][0];
						pa.Point(i).Y = points[i][1];
					}
					return pa;
				case SymbolDataType.CyreLinRangeArray:
					double[][] ranges = Elements(e);
					RangeArray ra = new RangeArray { Size = (short)ranges.Length };
					for (short i = 0; i < ranges.Length; i++)
					{
						ra.Range(i).Start = ranges[i][0];
						ra.Range(i).Stop = ranges[i][1];
						ra.Range(i).NumPoints = (int)ranges[i][2];
					}
					return ra;
				default: return e.Value.Length > 0 ? e.Value : null;
			}
		}

		private static double[][] Elements(XElement e)
		{
			return e.Elements("Item").Select(i => i.Elements("Item").Select(x => Num(x.Value)).ToArray()).ToArray();
		}

		private static double Num(string text)
		{
			return double.Parse(text, CultureInfo.InvariantCulture);
		}
	}
}
