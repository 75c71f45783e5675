using System;
using System.Runtime.InteropServices;

using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("48859661-EA34-40db-A82F-590FE448C474")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface ICyreLinMethodInfo
    {
        string MethodPrototype { get; }
        bool IsStatic { get; }
        int HashCode { get; }
        CyreLinDataType GetReturnType();
        /// <summary>
        /// In CyreLinMethodInfo this returns -1 for a non-array return. GetEnumerationStrings gives
        /// empty arrays when the return is not an enum.
        /// </summary>
        int GetArrayRank();
        CyreLinParameterInfo[] GetParameters();
        void GetEnumerationStrings(out string[] names, out double[] values);
    }
}
