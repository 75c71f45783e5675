/*
 * Declares four COM methods, Bind, Evaluate, Scan and Unbind, that each take the same pair of int
 * handles by value and return nothing. The pair is a data handle and a parameter block handle. The
 * runtime forwards each call to the COM object and raises a failed HRESULT as an exception.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// GetRuntime on each editor interface in this namespace returns this type, so this one IID
    /// serves all of them.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A47-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _TCRuntimeDataEvaluation {
        
        /// <summary>
        /// Both handles are plain ints passed in only, and the interface keeps no managed reference
        /// to what they name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        void Bind([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] int ParmBlockHandle);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        void Evaluate([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] int ParmBlockHandle);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        void Scan([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] int ParmBlockHandle);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        void Unbind([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] int ParmBlockHandle);
    }
}
