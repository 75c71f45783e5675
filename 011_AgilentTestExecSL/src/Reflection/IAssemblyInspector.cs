/*
 * Declares the dual COM contract for loading an assembly by name or by path, then listing or
 * looking up its exposed types.
 */
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    /// <summary>
    /// COM interface for AssemblyInspector class.
    /// </summary>
    [GuidAttribute("30AE9313-F937-480c-BAE0-6ECB2764141E")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface IAssemblyInspector
    {
        bool LoadAssembly(string assemblyName);
        bool LoadAssemblyFrom(string path);
        void GetExposedTypes(out ICyreLinTypeInfo[] typeInfoArray);
        void GetExposedType(string typeName, out ICyreLinTypeInfo typeInfo);
        /// <summary>
        /// FindType fills a concrete CyreLinTypeInfo passed by reference as an interface pointer.
        /// </summary>
        void FindType(string typeName, [MarshalAs(UnmanagedType.Interface)] ref CyreLinTypeInfo parameterInfo);
    }
}
