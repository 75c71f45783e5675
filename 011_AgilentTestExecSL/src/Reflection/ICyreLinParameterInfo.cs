/*
 * Declares the dual COM view of one parameter: its name, CyreLin data type, output flag, array
 * rank and, for enums, member names and values.
 */
using Agilent.TestExecSL.Interop.tcobjects;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("52BD8723-B27A-422d-AE8A-23669A491E9A")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface ICyreLinParameterInfo
    {
        string Name { get; }
        CyreLinDataType CyreLinType { get; }
        bool IsOutput { get; }
        int GetArrayRank();
        void GetEnumerationStrings(out string[] names, out double[] values);
    }
}
