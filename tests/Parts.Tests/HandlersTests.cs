/*
 * Checks that a HardwareHandler initialised with a module named Hw1 and an empty parameter block
 * returns 0 from Reset.
 */
using Agilent.TestExecSL.Handlers;
using Agilent.TestExecSL.Interop.tcobjects;
using Xunit;

namespace Parts.Tests
{
	public class HandlersTests
	{
		[Fact]
		public void HardwareHandlerResetsToZero()
		{
			IHandler handler = new HardwareHandler();
			handler.Init(new TCModule("Hw1"), new TCParameters());
			Assert.Equal(0ul, handler.Reset());
		}
	}
}
