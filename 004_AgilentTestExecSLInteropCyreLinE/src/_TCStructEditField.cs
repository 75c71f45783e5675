/*
 * Declares a COM field interface whose one callable member turns an int argument into a managed
 * string.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.GuidAttribute("0D629A5C-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Text")]
    public interface _TCStructEditField {
        
        /// <summary>
        /// lpszString crosses as a plain int by value, and the BSTR result is copied into a managed
        /// string. A failing HRESULT is raised as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809389)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string ConvertLpcstrToString([System.Runtime.InteropServices.In()] int lpszString);
    }
}
