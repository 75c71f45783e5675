// Stand-in for the IVI session factory (Ivi.SessionFactory.Interop): makes the driver that a logical
// name of the master configuration store stands for. The driver class is the loaded class whose
// ProgId attribute (or full name) is the ProgID of the session's software module.
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using Ivi.ConfigServer.Interop;
using Ivi.Driver.Interop;

namespace Ivi.SessionFactory.Interop
{
	public interface IIviSessionFactory
	{
		IIviDriver CreateDriver(string LogicalName);
	}

	public class IviSessionFactory : IIviSessionFactory
	{
		public IIviDriver CreateDriver(string LogicalName)
		{
			var store = new IviConfigStore();
			store.Deserialize(store.MasterLocation);
			IviLogicalName name = store.LogicalNames.FirstOrDefault(l => l.Name == LogicalName);
			if (name == null)
				throw new ArgumentException("Unknown logical name " + LogicalName);
			IviSoftwareModule module = (name.Session as IviDriverSession)?.SoftwareModule;
			if (module == null)
				throw new ArgumentException("Logical name " + LogicalName + " has no driver session with a software module");
			foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
			{
				Type[] types;
				try { types = assembly.GetTypes(); } catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
				foreach (Type type in types)
				{
					var progId = (ProgIdAttribute)Attribute.GetCustomAttribute(type, typeof(ProgIdAttribute));
					if (type.IsClass && (progId != null ? progId.Value : type.FullName) == module.ProgID)
						return (IIviDriver)Activator.CreateInstance(type);
				}
			}
			throw new ArgumentException("No driver class is registered for ProgID " + module.ProgID);
		}
	}
}
