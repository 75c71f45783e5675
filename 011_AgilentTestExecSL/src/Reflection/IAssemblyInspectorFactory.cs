/*
 * Declares a dual COM factory that creates IAssemblyInspector instances and offers a separate call
 * to shut reflection down.
 */
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("8E8D5631-CB31-4ffc-8B67-4CFB984B7B45")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface IAssemblyInspectorFactory
    {
        IAssemblyInspector CreateInstance();
        void ShutdownReflection();
    }
}
