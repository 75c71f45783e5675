/*
 * Declares the dual COM view of a .NET type: its display and full names, kind flags, a
 * NETTypeIdentifier, and calls that list its constructors, fields and methods. Each Find call
 * takes an int hash code, like the HashCode property of the member interfaces. It fills a concrete
 * wrapper that is passed by reference as an interface pointer.
 */
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("EB564D44-F8E4-47c1-9E41-C087D5A8B225")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface ICyreLinTypeInfo
    {
        string DisplayName { get; }
        string FullTypeName { get; }
        bool IsClass { get; }
        bool IsInterface { get; }
        bool IsEnum { get; }
        NETTypeIdentifier TypeIdentifier { get; }
        void GetConstructors(out ICyreLinConstructorInfo[] constructorInfoArray);
        void GetExposedFields(out ICyreLinFieldInfo[] fieldInfoArray);
        void GetExposedMethods(out ICyreLinMethodInfo[] methodInfoArray);
        void FindField(int hashCode, [MarshalAs(UnmanagedType.Interface)] ref CyreLinFieldInfo fieldInfo);
        void FindMethod(int hashCode, [MarshalAs(UnmanagedType.Interface)] ref CyreLinMethodInfo methodInfo);
        void FindConstructor(int hashCode, [MarshalAs(UnmanagedType.Interface)] ref CyreLinConstructorInfo constructorInfo);
    }
}
