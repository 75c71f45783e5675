// Stand-in for the host object model's instrument class (Agilent.TestExecSL.Interop.tcobjects), which
// the reflection part's type rules name.
namespace Agilent.TestExecSL.Interop.tcobjects
{
	public class TCInstClass
	{
	}
}
