// Stand-in for an instrument's IVI driver interop assembly: a simulated meter registered as ProgID
// "SimDmm.SimDmm". As such assemblies do, it holds two classes: the driver, and the channel class
// that the driver's Channel method hands out (the driver must stay the first class).
using System;
using System.Runtime.InteropServices;
using Ivi.Driver.Interop;

namespace SimDmm.Interop
{
	[ProgId("SimDmm.SimDmm")]
	public class SimDmmClass : IIviDriver
	{
		string resource;

		public bool Initialized { get; private set; }
		public string OptionString { get; private set; }

		public void Initialize(string ResourceName, bool IdQuery, bool Reset, string OptionString)
		{
			resource = ResourceName;
			this.OptionString = OptionString;
			Initialized = true;
		}

		public void Close()
		{
			Initialized = false;
		}

		public ISimDmmChannel Channel(string name)
		{
			if (!Initialized)
				throw new InvalidOperationException("The driver is not initialized");
			return new SimDmmChannelClass(resource, name);
		}
	}

	public interface ISimDmmChannel
	{
		string Fetch();
	}

	public class SimDmmChannelClass : ISimDmmChannel
	{
		readonly string path;

		public SimDmmChannelClass(string resource, string name) { path = resource + "/" + name; }

		public string Fetch() { return path; }
	}
}
