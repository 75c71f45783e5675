using System;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Text;

namespace System.GAC {
	/// <summary>
	/// Property ids of IAssemblyName.GetProperty; the numbers are fusion's.
	/// </summary>
	public enum ASM_NAME {
		ASM_NAME_PUBLIC_KEY_TOKEN = 1,
		ASM_NAME_CULTURE = 8,
	} // ASM_NAME

	[Flags]
	public enum ASM_DISPLAY_FLAGS {
	} // ASM_DISPLAY_FLAGS

	[Flags]
	public enum ASM_CMP_FLAGS {
	} // ASM_CMP_FLAGS

	/// <summary>
	/// Fusion's IAssemblyEnum; GetNextAssembly is the first slot of its native vtable.
	/// </summary>
	[ComImportAttribute()]
	[GuidAttribute("21B8916C-F28E-11D2-A473-00C04F8EF448")]
	[InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IAssemblyEnum {
		[PreserveSig()]
		int GetNextAssembly(
			IntPtr pvReserved,
			out IAssemblyName ppName,
			uint dwFlags);
	} // IAssemblyEnum

	/// <summary>
	/// Reads the global assembly cache through fusion's enumeration API.
	/// </summary>
	public class AssemblyCache {
		[DllImport("fusion.dll")]
		private static extern int CreateAssemblyEnum(
			out IAssemblyEnum ppEnum,
			IntPtr pUnkReserved,
			IAssemblyName pName,
			ASM_CACHE_FLAGS dwFlags,
			IntPtr pvReserved);

		public static IAssemblyEnum CreateGACEnum() {
			IAssemblyEnum ae;
			Marshal.ThrowExceptionForHR(CreateAssemblyEnum(out ae, IntPtr.Zero, null, ASM_CACHE_FLAGS.ASM_CACHE_GAC, IntPtr.Zero));
			return ae;
		}

		/// <summary>
		/// 0 (S_OK) while there is a next assembly, 1 (S_FALSE) at the end.
		/// </summary>
		public static int GetNextAssembly(IAssemblyEnum enumerator, out IAssemblyName name) {
			return enumerator.GetNextAssembly(IntPtr.Zero, out name, 0);
		}

		public static String GetName(IAssemblyName name) {
			uint cch = 0;
			name.GetName(ref cch, null);
			StringBuilder sb = new StringBuilder((int)cch);
			name.GetName(ref cch, sb);
			return sb.ToString();
		}

		public static Version GetVersion(IAssemblyName name) {
			uint hi, lo;
			name.GetVersion(out hi, out lo);
			return new Version((int)(hi >> 16), (int)(hi & 0xFFFF), (int)(lo >> 16), (int)(lo & 0xFFFF));
		}

		public static CultureInfo GetCulture(IAssemblyName name) {
			byte[] culture = GetProperty(name, ASM_NAME.ASM_NAME_CULTURE);
			// a zero-terminated UTF-16 string; neutral is the empty string
			return new CultureInfo(Encoding.Unicode.GetString(culture).TrimEnd('\0'));
		}

		public static byte[] GetPublicKeyToken(IAssemblyName name) {
			return GetProperty(name, ASM_NAME.ASM_NAME_PUBLIC_KEY_TOKEN);
		}

		private static byte[] GetProperty(IAssemblyName name, ASM_NAME id) {
			uint size = 0;
			name.GetProperty(id, IntPtr.Zero, ref size);
			IntPtr buffer = Marshal.AllocHGlobal((int)size);
			try {
				name.GetProperty(id, buffer, ref size);
				byte[] value = new byte[size];
				Marshal.Copy(buffer, value, 0, (int)size);
				return value;
			} finally {
				Marshal.FreeHGlobal(buffer);
			}
		}
	} // AssemblyCache
} // System.GAC
