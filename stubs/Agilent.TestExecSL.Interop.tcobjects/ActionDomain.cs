// Stand-in for the test executive's host object model (Agilent.TestExecSL.Interop.tcobjects): the .NET
// action domain imports this namespace and calls none of its types; this keeps the namespace present.
namespace Agilent.TestExecSL.Interop.tcobjects
{
	internal static class ActionDomainNamespace
	{
	}
}
