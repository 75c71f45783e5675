// Stand-in for the IVI configuration server (Ivi.ConfigServer.Interop): the configuration store with
// its software modules, hardware assets, driver sessions and logical names. The store is kept in a
// file of this stand-in's own XML format; the master store's path is read from the registry.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Microsoft.Win32;

namespace Ivi.ConfigServer.Interop
{
	public interface IIviConfigStore
	{
		string MasterLocation { get; }
		IviSoftwareModuleCollection SoftwareModules { get; }
		IviHardwareAssetCollection HardwareAssets { get; }
		IviDriverSessionCollection DriverSessions { get; }
		IviLogicalNameCollection LogicalNames { get; }
		void Deserialize(string location);
		void Serialize(string location);
	}

	public class IviConfigStore : IIviConfigStore
	{
		public IviSoftwareModuleCollection SoftwareModules { get; } = new IviSoftwareModuleCollection();
		public IviHardwareAssetCollection HardwareAssets { get; } = new IviHardwareAssetCollection();
		public IviDriverSessionCollection DriverSessions { get; } = new IviDriverSessionCollection();
		public IviLogicalNameCollection LogicalNames { get; } = new IviLogicalNameCollection();

		/// <summary>The MasterStore value under the configuration server's key; null when none is set.</summary>
		public string MasterLocation
		{
			get
			{
				RegistryKey key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Wow6432Node\\IVI\\ConfigurationServer")
					?? Registry.LocalMachine.OpenSubKey("SOFTWARE\\IVI\\ConfigurationServer");
				return key == null ? null : (string)key.GetValue("MasterStore");
			}
		}

		public void Deserialize(string location)
		{
			XElement root = XDocument.Load(location).Root;
			if (root.Name != "IviConfigStore")
				throw new FormatException(location + " is not an IVI configuration store");
			SoftwareModules.Clear(); HardwareAssets.Clear(); DriverSessions.Clear(); LogicalNames.Clear();
			foreach (XElement e in root.Elements("SoftwareModule"))
				SoftwareModules.Add(new IviSoftwareModule { Name = (string)e.Attribute("Name"), Description = (string)e.Attribute("Description"), ProgID = (string)e.Attribute("ProgID"), SupportedInstrumentModels = (string)e.Attribute("SupportedInstrumentModels") });
			foreach (XElement e in root.Elements("HardwareAsset"))
				HardwareAssets.Add(new IviHardwareAsset { Name = (string)e.Attribute("Name"), Description = (string)e.Attribute("Description"), IOResourceDescriptor = (string)e.Attribute("IOResourceDescriptor") });
			foreach (XElement e in root.Elements("DriverSession"))
				DriverSessions.Add(new IviDriverSession
				{
					Name = (string)e.Attribute("Name"), Description = (string)e.Attribute("Description"),
					HardwareAsset = HardwareAssets.Find((string)e.Attribute("HardwareAsset")),
					SoftwareModule = SoftwareModules.Find((string)e.Attribute("SoftwareModule")),
					DriverSetup = (string)e.Attribute("DriverSetup"), Cache = (bool)e.Attribute("Cache"),
					InterchangeCheck = (bool)e.Attribute("InterchangeCheck"), QueryInstrStatus = (bool)e.Attribute("QueryInstrStatus"),
					RangeCheck = (bool)e.Attribute("RangeCheck"), RecordCoercions = (bool)e.Attribute("RecordCoercions"), Simulate = (bool)e.Attribute("Simulate"),
				});
			foreach (XElement e in root.Elements("LogicalName"))
				LogicalNames.Add(new IviLogicalName { Name = (string)e.Attribute("Name"), Description = (string)e.Attribute("Description"), Session = DriverSessions.Find((string)e.Attribute("Session")) });
		}

		public void Serialize(string location)
		{
			new XDocument(new XElement("IviConfigStore",
				SoftwareModules.Select(m => new XElement("SoftwareModule", Attr("Name", m.Name), Attr("Description", m.Description), Attr("ProgID", m.ProgID), Attr("SupportedInstrumentModels", m.SupportedInstrumentModels))),
				HardwareAssets.Select(a => new XElement("HardwareAsset", Attr("Name", a.Name), Attr("Description", a.Description), Attr("IOResourceDescriptor", a.IOResourceDescriptor))),
				DriverSessions.Select(s => new XElement("DriverSession", Attr("Name", s.Name), Attr("Description", s.Description),
					Attr("HardwareAsset", s.HardwareAsset?.Name), Attr("SoftwareModule", s.SoftwareModuleName), Attr("DriverSetup", s.DriverSetup),
					Attr("Cache", s.Cache), Attr("InterchangeCheck", s.InterchangeCheck), Attr("QueryInstrStatus", s.QueryInstrStatus),
					Attr("RangeCheck", s.RangeCheck), Attr("RecordCoercions", s.RecordCoercions), Attr("Simulate", s.Simulate))),
				LogicalNames.Select(l => new XElement("LogicalName", Attr("Name", l.Name), Attr("Description", l.Description), Attr("Session", l.Session?.Name)))))
				.Save(location);
		}

		static XAttribute Attr(string name, object value)
		{
			return value == null ? null : new XAttribute(name, value);
		}
	}

	public class IviConfigStoreClass : IviConfigStore
	{
	}

	/// <summary>A named collection, indexed from 1 to Count as the configuration server's are.</summary>
	public class IviCollection<T> : IEnumerable<T> where T : class
	{
		readonly List<T> items = new List<T>();
		readonly Func<T, string> nameOf;

		protected IviCollection(Func<T, string> nameOf) { this.nameOf = nameOf; }

		public int Count { get { return items.Count; } }

		/// <summary>
		/// Only a 1-based number can index this collection in this stub, while the configuration
		/// server's collections also take an entry's name as the index.
		/// </summary>
		public T this[int index]
		{
			get
			{
				if (index < 1 || index > items.Count)
					throw new ArgumentOutOfRangeException("index", index, "The collection holds items 1 to " + items.Count);
				return items[index - 1];
			}
		}

		public void Add(T item)
		{
			if (Find(nameOf(item)) != null)
				throw new ArgumentException("An entry named " + nameOf(item) + " already exists");
			items.Add(item);
		}

		public void Remove(string name)
		{
			if (items.RemoveAll(i => nameOf(i) == name) == 0)
				throw new ArgumentException("No entry named " + name);
		}

		internal T Find(string name) { return name == null ? null : items.Find(i => nameOf(i) == name); }
		internal void Clear() { items.Clear(); }
		public IEnumerator<T> GetEnumerator() { return items.GetEnumerator(); }
		System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
	}

	public class IviSoftwareModuleCollection : IviCollection<IviSoftwareModule> { public IviSoftwareModuleCollection() : base(m => m.Name) { } }
	public class IviHardwareAssetCollection : IviCollection<IviHardwareAsset> { public IviHardwareAssetCollection() : base(a => a.Name) { } }
	public class IviDriverSessionCollection : IviCollection<IviDriverSession> { public IviDriverSessionCollection() : base(s => s.Name) { } }
	public class IviLogicalNameCollection : IviCollection<IviLogicalName> { public IviLogicalNameCollection() : base(l => l.Name) { } }

	/// <summary>
	/// The configuration server's software module has more properties, such as its prefix and
	/// module path. This stub keeps only these four, so Serialize and Deserialize carry no others.
	/// </summary>
	public class IviSoftwareModule
	{
		public string Name { get; set; }
		public string Description { get; set; }
		public string ProgID { get; set; }
		public string SupportedInstrumentModels { get; set; }
	}

	public class IviHardwareAsset
	{
		public string Name { get; set; }
		public string Description { get; set; }
		public string IOResourceDescriptor { get; set; }
	}

	public interface IviSession
	{
		string Name { get; set; }
	}

	/// <summary>
	/// The configuration server's driver session also holds lists such as its virtual names. This
	/// stub keeps only the fields below, so Serialize and Deserialize carry none of those lists.
	/// </summary>
	public class IviDriverSession : IviSession
	{
		public string Name { get; set; }
		public string Description { get; set; }
		public IviHardwareAsset HardwareAsset { get; set; }
		public IviSoftwareModule SoftwareModule { get; set; }
		public string SoftwareModuleName { get { return SoftwareModule?.Name; } }
		public string DriverSetup { get; set; }
		public bool Cache { get; set; }
		public bool InterchangeCheck { get; set; }
		public bool QueryInstrStatus { get; set; }
		public bool RangeCheck { get; set; }
		public bool RecordCoercions { get; set; }
		public bool Simulate { get; set; }
	}

	public class IviLogicalName
	{
		public string Name { get; set; }
		public string Description { get; set; }
		public IviSession Session { get; set; }
	}
}
