/*
 * Holds one loaded assembly and reports its public types as CyreLinTypeInfo wrappers to callers
 * that reach it through IAssemblyInspector. A caller first loads an assembly by display name or by
 * file path, which replaces the single stored assembly, and then asks for all exported types or
 * for one type by name. Queries return an empty array or null when no assembly is loaded.
 * Exceptions from loads and queries are caught, and the type queries show a message box.
 */
using System;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Remoting;
using System.Security.Permissions;
using System.Windows.Forms;

namespace Agilent.TestExecSL.Reflection
{
	[Guid("4B78AC72-4CBF-439a-9536-6BFFA1E795EA")]
	[ClassInterface(ClassInterfaceType.None)]
	public class AssemblyInspector : MarshalByRefObject, IAssemblyInspector
	{
		private Assembly myAssembly;

		public AssemblyInspector()
		{
			myAssembly = null;
		}

		~AssemblyInspector()
		{
			myAssembly = null;
		}

		internal IAssemblyInspector GetInspectorInterface()
		{
			return this;
		}

		/// <summary>
		/// Resolves the assembly by display name; any failure clears the stored assembly, so later
		/// type queries return empty results.
		/// </summary>
		public Boolean LoadAssembly(String assemblyName)
		{
			try
			{
				myAssembly = Assembly.Load(assemblyName);
				return true;
			}
			catch (System.Exception)
			{
				myAssembly = null;
				return false;
			}			
		}


		/// <summary>
		/// A missing file returns false and leaves the stored assembly untouched; any exception
		/// after that check clears it.
		/// </summary>
		public Boolean LoadAssemblyFrom(String path)
		{
			try
			{
				if(!File.Exists(path))
					return false;

				// Get the old one in case they are the same
				AssemblyName oldAssemblyName = null;
				if (myAssembly != null)
				{
					oldAssemblyName = myAssembly.GetName();
				}

				// Get the new one.
				myAssembly = Assembly.LoadFrom(path);
				AssemblyName myAssemblyName = myAssembly.GetName();

				// If they were the same, try loadfile so deps
				// get picked up properly.

				if ((oldAssemblyName != null)
					&& (oldAssemblyName.ToString() == myAssemblyName.ToString()))
				{
					// The comparison uses full display names, including version, culture and
					// public key token, so another version of the same assembly does not take this
					// path.
					myAssembly = Assembly.LoadFile(path);
				}

				return true;

			}
			catch (System.Exception)
			{
				myAssembly = null;
				return false;
			}
		}
		
    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void GetExposedTypes(out ICyreLinTypeInfo[] typeInfoArray)
		{
			try
			{
				int length = 0;

				if (myAssembly == null)
				{
					typeInfoArray = new ICyreLinTypeInfo[0];
					return;
				}

				// Only public types visible outside the assembly are listed, in the order
				// reflection returns them.
				Type[] typeArray = myAssembly.GetExportedTypes();

				length = typeArray.Length;

				typeInfoArray = new ICyreLinTypeInfo[length];

				for (int i=0; i<length; ++i)
				{
					Type nextType = typeArray[i];
					CyreLinTypeInfo nextTypeInfo = new CyreLinTypeInfo(nextType);
					typeInfoArray[i] = nextTypeInfo;
				}
			}
			catch (System.Exception e)
			{
				// After the message the caller still gets a non-null, empty array.
				MessageBox.Show(("GetExposedTypesInfo threw exception:\n " + e.Message));
				typeInfoArray = new ICyreLinTypeInfo[0];
				return;
			}
		}

        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        public void GetExposedType(String typeName, out ICyreLinTypeInfo typeInfo)
		{
			try
			{
				if (myAssembly == null)
				{
					typeInfo = null;
					return;
				}

				// Note: don't include assembly-qualified name.
				Type t = myAssembly.GetType(typeName);
				// When no type matches, GetType gives null and that null is wrapped as is, so
				// typeInfo is non-null on this path.
				CyreLinTypeInfo cyrelinTypeInfo = new CyreLinTypeInfo(t);
				typeInfo = cyrelinTypeInfo;
				return;
			}
			catch (System.Exception e)
			{
				MessageBox.Show(("GetExposedType threw exception:\n " + e.Message));
				typeInfo = null;
				return;
			}
		}

    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public void FindType(String typeName, ref CyreLinTypeInfo typeInfo)
    {
			try
			{
				// Cleared first so that the early return and the exception path both leave the
				// caller's reference null.
				typeInfo = null;

				if (myAssembly == null)
				{
					return;
				}
  
				Type t = myAssembly.GetType(typeName);
				typeInfo = new CyreLinTypeInfo(t);
			}
			catch (System.Exception)
			{
				typeInfo = null;
			}
		}

	}
}
