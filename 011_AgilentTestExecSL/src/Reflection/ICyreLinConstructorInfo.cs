/*
 * Declares the dual COM view of a constructor: its prototype text, an int hash code usable with
 * ICyreLinTypeInfo.FindConstructor, and its parameters.
 */
using System;
using System.Runtime.InteropServices;

using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("DE51B47A-0017-4070-9DA8-63EFEFCFBBE1")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface ICyreLinConstructorInfo
    {
        string ConstructorPrototype { get; }
        int HashCode { get; }
        /// <summary>
        /// Returns concrete CyreLinParameterInfo objects, not the ICyreLinParameterInfo interface.
        /// </summary>
        CyreLinParameterInfo[] GetParameters();
    }
}
