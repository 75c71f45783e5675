/*
 * Declares a COM dispatch server whose methods work on objects named by int numbers. One group
 * reads and writes int, double and string data; one creates, extends, connects and disconnects
 * paths; one reads array sizes and bounds and gets or sets int, double and string elements by
 * short index. Because every handle parameter is an int, the compiler cannot tell a data value
 * from a path or array value, and the caller must keep them apart. Strings cross as BSTRs in both
 * directions.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("D27F410D-BA45-4B3D-952B-1CDA0ECA3720")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ITCLabviewServer
    {
        /// <summary>
        /// The lpctstr prefix on string parameters does not affect marshaling: each is declared as
        /// a BSTR.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void RaiseLabviewException([MarshalAs(UnmanagedType.BStr)] string lpctstrMessage);
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetParmBlockHandle(int lConv);
        
        /// <summary>
        /// The name travels as a BSTR alongside the int block value, and the result comes back as
        /// another int.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int PbFindData(int hParmBlock, [MarshalAs(UnmanagedType.BStr)] string lpctstrName);
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int DataCopy(int hData);
        
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void DataRelease(int hData);
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int DataGetInt32Value(int hData);
        
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double DataGetReal64Value(int hData);
        
        /// <summary>
        /// The returned BSTR is converted to a managed string by the interop marshaler, which then
        /// frees the BSTR, so the caller never handles it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string DataGetStringValue(int hData);
        
        /// <summary>
        /// The setters match the getters by type: Int32 with int, Real64 with double, String with
        /// string. Each takes the int handle first and the value second.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void DataSetInt32Value(int hData, int lValue);
        
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void DataSetReal64Value(int hData, double dValue);
        
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void DataSetStringValue(int hData, [MarshalAs(UnmanagedType.BStr)] string lpctstrValue);
        
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void PathAddNode(int hPath, [MarshalAs(UnmanagedType.BStr)] string lpctstrNodeName);
        
        /// <summary>
        /// bWait is an int rather than bool, so the caller picks the integer sent; nothing here
        /// maps true or false onto it.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void PathConnect(int hPath, int bWait);
        
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void PathDisconnect(int hPath, int bWait);
        
        /// <summary>
        /// PathCreate is the only path member that returns a value; PathAddNode, PathConnect and
        /// PathDisconnect take hPath and return nothing.
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int PathCreate();
        
        /// <summary>
        /// Size and lower bound both come back as short. Adding them in C# gives an int, but
        /// casting the result back to short for nIndex wraps: (short)32768 is -32768.
        /// </summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        short ArrayGetSize(int hArray);
        
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        short ArrayGetLowerBound(int hArray);
        
        /// <summary>
        /// nIndex is a short, so an int loop counter needs a cast. Positions above 32767 cannot be
        /// expressed in this parameter.
        /// </summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int I32ArrGetAt1(int hArray, short nIndex);
        
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double R64ArrGetAt1(int hArray, short nIndex);
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string StrArrGetAt1(int hArray, short nIndex);
        
        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void I32ArrSetAt1(int hArray, short nIndex, int lValue);
        
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void R64ArrSetAt1(int hArray, short nIndex, double dValue);
        
        /// <summary>
        /// For this in parameter, the marshaler allocates a BSTR copy of lpctstrValue for the call
        /// and frees it afterwards.
        /// </summary>
        [DispId(23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void StrArrSetAt1(int hArray, short nIndex, [MarshalAs(UnmanagedType.BStr)] string lpctstrValue);
    }
}
