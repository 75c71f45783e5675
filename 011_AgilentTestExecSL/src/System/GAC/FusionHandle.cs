/*
 * Declares managed COM import definitions for the Fusion assembly-cache API: the IAssemblyName,
 * IAssemblyCacheItem and IInstallReferenceItem interfaces, the install-reference structure, and
 * the flag and result enums they use. The interfaces are IUnknown-based with fixed GUIDs, so the
 * runtime can cast native Fusion objects to them. No code in this file creates such objects.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace System.GAC {
	#region Fusion APIs

	#region IAssemblyName Interface

	[ComImportAttribute()]
	[GuidAttribute("CD193BC0-B4BC-11d2-9833-00C04FC31D2E")]
	[InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IAssemblyName {
		/// <summary>
		/// PreserveSig keeps the native HRESULT as the int return instead of turning failures into
		/// exceptions, so callers must check it.
		/// </summary>
		[PreserveSig()]
		int SetProperty(
               ASM_NAME  PropertyId,
               IntPtr pvProperty,
               uint cbProperty);	// defined as DWORD in .Net sdk
		/// <summary>
		/// pcbProperty is ref, so the native call can write a size back through it.
		/// </summary>
		[PreserveSig()]
		int GetProperty(
               ASM_NAME  PropertyId,
               IntPtr pvProperty,
               ref uint pcbProperty);// defined as LPDWORD in .Net sdk
		/// <summary>
		/// This is a COM method on the interface, not the .NET finalizer.
		/// </summary>
		[PreserveSig()]
		int Finalize();
		/// <summary>
		/// The caller passes a StringBuilder with spare capacity and that capacity in
		/// pccDisplayName. Because the count is ref, the native call can write one back.
		/// </summary>
		[PreserveSig()]
		int GetDisplayName(
			[Out()]
			[MarshalAs(UnmanagedType.LPWStr)]
			StringBuilder szDisplayName,
			ref uint pccDisplayName,
			ASM_DISPLAY_FLAGS dwDisplayFlags);
		[PreserveSig()]
		int BindToObject(
               ref Guid refIID,
               [MarshalAs(UnmanagedType.IUnknown)]
			object pUnkSink,
			[MarshalAs(UnmanagedType.IUnknown)]
			object pUnkContext,
			[MarshalAs(UnmanagedType.LPWStr)]
			string szCodeBase,
			long llFlags,
               IntPtr pvReserved,
               uint cbReserved,
               out IntPtr ppv);
		[PreserveSig()]
		int GetName(
               ref uint lpcwBuffer,
			[Out()]
			[MarshalAs(UnmanagedType.LPWStr)]
			StringBuilder pwzName);
		[PreserveSig()]
		int GetVersion(
               out uint pdwVersionHi,
               out uint pdwVersionLow);
		[PreserveSig()]
		int IsEqual(
			IAssemblyName pName, 
			ASM_CMP_FLAGS dwCmpFlags);
		[PreserveSig()]
		int Clone(
			out IAssemblyName pName);
	} // IAssemblyName

	#endregion
	#region IAssemblyCacheItem Interface

	/// <summary>
	/// These methods lack PreserveSig, so a failing HRESULT is raised as an exception and out
	/// values are returned normally.
	/// </summary>
	[ComImportAttribute()]
	[GuidAttribute("9E3AAEB4-D1CD-11D2-BAB9-00C04F8ECEAE")]
	[InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IAssemblyCacheItem {
		void CreateStream(
			uint dwFlags,
			[MarshalAs(UnmanagedType.LPWStr)] string pszStreamName,
			uint dwFormat,
			uint dwFormatFlags,
			out UCOMIStream ppIStream,
			ref Int64 puliMaxSize);
		void Commit(
               uint dwFlags,
               out Int64 pulDisposition);
		void AbortItem();
	} // IAssemblyCacheItem

	#endregion
	#region FUSION_INSTALL_REFERENCE Interface

	/// <summary>
	/// Flags lets the values combine bitwise, for example ZAP | GAC is 0x3.
	/// </summary>
	[Flags]
	public enum ASM_CACHE_FLAGS {
		ASM_CACHE_ZAP      = 0x1,
		ASM_CACHE_GAC      = 0x2,
		ASM_CACHE_DOWNLOAD = 0x4,
	} // ASM_CACHE_FLAGS

	/// <summary>
	/// Sequential layout keeps the declared field order, and the two string fields marshal as
	/// Unicode character pointers.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
	public struct FUSION_INSTALL_REFERENCE {
		public int cbSize;			// size of the structure
		public int dwFlags;			// must be 0, reserved
		public Guid guidScheme;		// scheme
		public string szIdentifier;	// install reference identifier
		public string szNonCannonicalData;	// scheme-specific data
	} // FUSION_INSTALL_REFERENCE

	#endregion
	#region IInstallReferenceItem Interface

	[ComImportAttribute()]
	[InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)]
	[GuidAttribute("582dac66-e678-449f-aba6-6faaec8a9394")]
	public interface IInstallReferenceItem {
		/// <summary>
		/// ppRefData comes back as an out array marshalled as LPArray, and the int is the raw
		/// HRESULT.
		/// </summary>
		[PreserveSig()]
		int GetReference(
			[Out()]
			[MarshalAs(UnmanagedType.LPArray)]
			out FUSION_INSTALL_REFERENCE[] ppRefData,
			uint dwFlags,
               IntPtr pvReserved);
	} // IInstallReferenceItem

	#endregion
	#region AssemblyCache Interface

	public enum IASSEMBLYCACHE_INSTALL_FLAG {
		IASSEMBLYCACHE_INSTALL_FLAG_REFRESH	= 1,
		IASSEMBLYCACHE_INSTALL_FLAG_FORCE_REFRESH	= 2
	} // IASSEMBLYCACHE_INSTALL_FLAG

	/// <summary>
	/// Result codes run from 1 to 6 with no zero member, so a default value matches none of them.
	/// </summary>
	public enum IASSEMBLYCACHE_UNINSTALL_DISPOSITION {
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_UNINSTALLED                = 1,
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_STILL_IN_USE               = 2,
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_ALREADY_UNINSTALLED        = 3,
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_DELETE_PENDING             = 4,
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_HAS_INSTALL_REFERENCES     = 5,
		IASSEMBLYCACHE_UNINSTALL_DISPOSITION_REFERENCE_NOT_FOUND        = 6
	} // IASSEMBLYCACHE_UNINSTALL_DISPOSITION

	#endregion
	#region enumerations

	public enum CREATE_ASM_NAME_OBJ_FLAGS {
		CANOF_PARSE_DISPLAY_NAME    = 1,
		CANOF_SET_DEFAULT_VALUES    = 2
	} // CREATE_ASM_NAME_OBJ_FLAGS

	public enum QUERYASMINFO_FLAG {
		QUERYASMINFO_FLAG_VALIDATE      = 0x00000001,
		QUERYASMINFO_FLAG_GETSIZE       = 0x00000002
	} // QUERYASMINFO_FLAG
	#endregion
	#endregion
} // System.GAC
