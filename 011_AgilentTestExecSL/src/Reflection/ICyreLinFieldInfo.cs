using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("4BB7750D-B320-4c3a-BA63-C82CC87FD1F9")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface ICyreLinFieldInfo
    {
        bool IsStatic { get; }
        bool IsReadOnly { get; }
        int HashCode { get; }
        /// <summary>
        /// Here the data type is a property, whereas ICyreLinMethodInfo uses GetReturnType().
        /// </summary>
        CyreLinDataType CyreLinFieldType { get; }
        int GetArrayRank();
        void GetEnumerationStrings(out string[] names, out double[] values);
        string GetFieldPrototype(bool getField);
    }
}
