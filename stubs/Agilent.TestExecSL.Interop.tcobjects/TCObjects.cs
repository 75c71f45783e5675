// Stand-in for the test executive's host object model (Agilent.TestExecSL.Interop.tcobjects): the
// objects the engine hands to handlers and action domains. The engine is not here; these record what
// a handler declares so it can be read back.
namespace Agilent.TestExecSL.Interop.tcobjects
{
}
