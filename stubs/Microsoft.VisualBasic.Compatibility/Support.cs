// Stand-in for the VB6 compatibility library's Support module (Microsoft.VisualBasic.Compatibility.VB6):
// the twips/pixels conversions and Format that the operator program calls.
using System;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
	[StandardModule]
	public sealed class Support
	{
		// 1440 twips to the inch at the screen's 96 pixels to the inch.
		const double TwipsPerPixel = 1440.0 / 96.0;

		public static double TwipsToPixelsX(double x) => x / TwipsPerPixel;
		public static double TwipsToPixelsY(double y) => y / TwipsPerPixel;
		public static double PixelsToTwipsX(double x) => x * TwipsPerPixel;
		public static double PixelsToTwipsY(double y) => y * TwipsPerPixel;

		/// <summary>VB6 Format: named formats as VB has them; in a date pattern without AM/PM, h counts 0 to 23.</summary>
		public static string Format(object expression, string style = "")
		{
			if (expression is DateTime && style.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) < 0 && style.IndexOf(' ') < 0)
				style = style.Replace('h', 'H');
			return Strings.Format(expression, style);
		}
	}
}
