// The engine called the action domain's classes from inside this assembly; the host's part, the
// tests and the engine stand-in play the engine here, so they see its internal classes.
using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("Host")]
[assembly: InternalsVisibleTo("Parts.Tests")]
[assembly: InternalsVisibleTo("TestExecSLEngine")]
