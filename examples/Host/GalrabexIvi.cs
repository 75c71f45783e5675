using System;
using System.IO;
using Agilent.TestExecSL.Interop.tcobjects;
using Ivi.ConfigServer.Interop;
using Microsoft.Win32;
using System.Linq;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// Plays the IVI shared components' install: Mono's registry (the folder MONO_REGISTRY_PATH
		/// names, else registry/ beside Host.exe) gets the IVI root and the master store's path; the
		/// root's interop folder gets the simulated meter's driver, and a new master store names it
		/// as logical name SampleDmm.
		/// </summary>
		static string InstallIvi()
		{
			string bin = AppDomain.CurrentDomain.BaseDirectory;
			if (Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH") == null)
				Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(bin, "registry"));
			string root = Path.Combine(bin, "IVI") + "/";
			string interop = root + "Bin/Primary Interop Assemblies/";
			Directory.CreateDirectory(interop);
			File.Copy(Path.Combine(bin, "Agilent.SimDmm.Interop.dll"), interop + "Agilent.SimDmm.Interop.dll", true);
			string master = root + "IviConfigurationStore.xml";
			RegistryKey key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\IVI");
			key.SetValue("IviStandardRootDir", root);
			key.CreateSubKey("ConfigurationServer").SetValue("MasterStore", master);
			if (!File.Exists(master))
			{
				var store = new IviConfigStore();
				var module = new IviSoftwareModule { Name = "SimDmm", ProgID = "SimDmm.SimDmm", Description = "Simulated meter", SupportedInstrumentModels = "SimDmm" };
				var asset = new IviHardwareAsset { Name = "SampleDmmAsset", Description = "Meter on the bench", IOResourceDescriptor = "GPIB0::22::INSTR" };
				var session = new IviDriverSession { Name = "SampleDmmSession", HardwareAsset = asset, SoftwareModule = module, DriverSetup = "", Cache = true, RangeCheck = true };
				store.SoftwareModules.Add(module);
				store.HardwareAssets.Add(asset);
				store.DriverSessions.Add(session);
				store.LogicalNames.Add(new IviLogicalName { Name = "SampleDmm", Description = "The bench meter", Session = session });
				store.Serialize(master);
			}
			return master;
		}

		/// <summary>
		/// GalrabexIvi [RESOURCE]: the IVI handler declares its parameters, opens the SampleDmm driver
		/// from the master store, has a .NET method call routed to the driver and to the channel
		/// that the driver hands out, then closes it.
		/// </summary>
		static void GalrabexIvi(string[] args)
		{
			Console.WriteLine("Master store: " + InstallIvi());
			var handler = new galrabexIVI.Handler();
			var module = new TCModule("Dmm1");
			var block = new TCParameters();
			handler.DeclareParms(module, block);
			((TCString)module.PrivateParameters["LogicalName"].Data).Value = "SampleDmm";
			((TCString)module.PrivateParameters["SoftwareModule"].Data).Value = "SimDmm";
			((TCString)block["ResourceName"].Data).Value = args.Length > 0 ? args[0] : "GPIB0::22::INSTR";
			handler.Load(module);
			handler.Init(module, block);
			handler.Activate(module, block, new TCInstClass(), module.PrivateParameters);
			// The method comes from the driver's interop assembly as the handler loaded it.
			var driver = AppDomain.CurrentDomain.GetAssemblies().First(a => a.GetName().Name == "Agilent.SimDmm.Interop");
			object[] parms = { "CH1" };
			handler.ExecuteDotNetMethod(driver.GetType("SimDmm.Interop.SimDmmClass").GetMethod("Channel"), ref parms);
			parms = new object[0];
			Console.WriteLine("Fetch: " + handler.ExecuteDotNetMethod(driver.GetType("SimDmm.Interop.ISimDmmChannel").GetMethod("Fetch"), ref parms));
			parms = new object[0];
			Console.WriteLine("Options: " + handler.ExecuteDotNetMethod(driver.GetType("SimDmm.Interop.SimDmmClass").GetMethod("get_OptionString"), ref parms));
			handler.Deactivate();
			handler.Close();
			handler.Unload();
			Console.WriteLine("Closed");
		}
	}
}
