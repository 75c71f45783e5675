// Stand-in for the test executive engine's structured symbol values (complex, point, range and
// their arrays) and the conversions the engine applies between symbol values.
using System;
using System.Globalization;

namespace TestExecSLEngine
{
	public partial class CxComplex { public double RealVal { get; set; } public double ImagVal { get; set; } }
	public partial class CxPoint { public double X { get; set; } public double Y { get; set; } }
	public partial class CxRange { public double Start { get; set; } public double Stop { get; set; } public int NumPoints { get; set; } }

	public partial class CxPointArray
	{
		internal CxPoint[] Items = new CxPoint[0];
		public short Size { get => (short)Items.Length; set => Items = Values.Resize(Items, value); }
		public CxPoint Point(short index) => Items[index];
	}

	public partial class CxRangeArray
	{
		internal CxRange[] Items = new CxRange[0];
		public short Size { get => (short)Items.Length; set => Items = Values.Resize(Items, value); }
		public CxRange Range(short index) => Items[index];
	}

	internal static class Values
	{
		internal static T[] Resize<T>(T[] a, int n) where T : new()
		{
			var r = new T[Math.Max(n, 0)];
			for (int i = 0; i < r.Length; i++) r[i] = i < a.Length ? a[i] : new T();
			return r;
		}

		/// <summary>A copy that shares nothing with the value given, so a caller must put a changed value back.</summary>
		internal static object Copy(object v)
		{
			switch (v)
			{
				case CxComplex c: return new CxComplex { RealVal = c.RealVal, ImagVal = c.ImagVal };
				case CxPoint p: return new CxPoint { X = p.X, Y = p.Y };
				case CxRange r: return new CxRange { Start = r.Start, Stop = r.Stop, NumPoints = r.NumPoints };
				case CxPointArray pa: { var n = new CxPointArray(); n.Items = Array.ConvertAll(pa.Items, p => (CxPoint)Copy(p)); return n; }
				case CxRangeArray ra: { var n = new CxRangeArray(); n.Items = Array.ConvertAll(ra.Items, r => (CxRange)Copy(r)); return n; }
				case Array a: return a.Clone();
				default: return v;
			}
		}

		internal static bool IsNumber(object v)
		{
			if (v is int || v is double || v is long || v is short || v is float || v is bool || v is decimal || v is byte) return true;
			return v is string s && double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out _);
		}

		internal static double ToDouble(object v) =>
			v is string s ? double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture) : Convert.ToDouble(v, CultureInfo.InvariantCulture);

		internal static string ToText(object v) => Convert.ToString(v, CultureInfo.InvariantCulture) ?? "";

		/// <summary>Converts a value to what a symbol of the given type holds.</summary>
		internal static object ToType(object v, int type)
		{
			if (v == null || v is Array) return v;
			if (v is Enum) v = Convert.ToInt32(v);
			switch (type)
			{
				case SymType.Int32: case SymType.Boolean: return IsNumber(v) ? (object)(int)Math.Round(ToDouble(v)) : v;
				case SymType.Real64: return IsNumber(v) ? (object)ToDouble(v) : v;
				case SymType.String: case SymType.SwitchPath: case SymType.Inst: case SymType.ObjectLifetime: return ToText(v);
				default: return v;
			}
		}
	}
}
