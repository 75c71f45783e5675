/*
 * Checks that the %1 formatter fills each marker in the text once with the value, even when the
 * value itself contains %1.
 */
using System.Threading.Tasks;
using TypicalOpUI;
using Xunit;

namespace Parts.Tests
{
	public class LocalizationTests
	{
		[Fact]
		public void EveryMarkerIsFilledOnceEvenWhenTheValueHoldsTheMarker()
		{
			string text = "%1 of %1", value = "Step %1";
			var format = Task.Run(() => modLocalization.cyrelinFormatString1(ref text, ref value));
			// The five-second wait makes a formatter that never returns fail the test instead of
			// hanging it.
			Assert.True(format.Wait(5000), "the format routine did not return");
			Assert.Equal("Step %1 of Step %1", format.Result);
		}
	}
}
