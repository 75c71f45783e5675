/*
 * Declares two COM-visible enums: one sorting .NET types into class, interface, struct or enum
 * kinds, and one naming the data types that the reflection wrappers report.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("50860DFF-6132-4066-AF30-10C27D25851E")]
    public enum NETTypeIdentifier
    {
        ClassType,
        InterfaceType,
        StructType,
        EnumType
    }

    [GuidAttribute("4368AFA6-FB00-49ad-8561-409873FCF0A1")]
    public enum CyreLinDataType
    {
        /// <summary>
        /// Boolean is 0 and each later member counts up by one, so Void is 17.
        /// </summary>
        Boolean = 0,
        Complex,
        Enum,
        InstanceReference,
        Instrument,
        Integer,
        IntegerArray,
        Path,
        Point,
        PointArray,
        Range,
        RangeArray,
        Real,
        RealArray,
        String,
        StringArray,
        Waveform,
        Void
    }
}
