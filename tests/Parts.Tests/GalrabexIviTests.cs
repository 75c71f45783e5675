/*
 * Tests the IVI handler against a simulated meter driver. IviInstall prepares a registry and an
 * IVI root under the temp directory on first use, and NewStore writes a master store that maps
 * logical name MyDmm1 to a session with the SimDmm module and a GPIB resource. Activated walks a
 * handler through DeclareParms, then sets the module's and block's parameters, then runs Init and
 * Activate. Call runs a driver method through the handler, which routes it to the driver or to the
 * channel that the connector Channel selected on the same thread.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using Agilent.TestExecSL.Interop.tcobjects;
using galrabexIVI;
using Ivi.ConfigServer.Interop;
using Microsoft.Win32;
using Xunit;

namespace Parts.Tests
{
	/// <summary>
	/// The IVI shared components' install for the tests: Mono's registry is pointed (MONO_REGISTRY_PATH)
	/// at a folder of the temp directory, which also holds the IVI root with the simulated meter's
	/// driver and a master store naming it as logical name SampleDmm.
	/// </summary>
	internal static class IviInstall
	{
		/// <summary>
		/// The user name keeps different users' installs apart, and the trailing slash lets paths
		/// be built by concatenation.
		/// </summary>
		internal static readonly string Root = Path.Combine(Path.GetTempPath(), "PartsTests-IVI-" + Environment.UserName) + "/";
		internal static readonly string Master = Root + "IviConfigurationStore.xml";

		static IviInstall()
		{
			// Set before any registry access below, so that the keys land under Root.
			Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Root + "registry");
			Directory.CreateDirectory(Root + "Bin/Primary Interop Assemblies");
			// Copies the driver's interop assembly into the root, overwriting any earlier copy.
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Agilent.SimDmm.Interop.dll"), Root + "Bin/Primary Interop Assemblies/Agilent.SimDmm.Interop.dll", true);
			SetMasterStore(Master);
		}

		internal static void SetMasterStore(string path)
		{
			RegistryKey key = Registry.LocalMachine.CreateSubKey("SOFTWARE\\IVI");
			key.SetValue("IviStandardRootDir", Root);
			// null deletes the ConfigurationServer key, so no master store is named at all.
			if (path == null)
				key.DeleteSubKeyTree("ConfigurationServer", false);
			else
				key.CreateSubKey("ConfigurationServer").SetValue("MasterStore", path);
		}

		/// <summary>Writes a fresh master store and returns its path.</summary>
		internal static string NewStore()
		{
			var store = new IviConfigStore();
			var module = new IviSoftwareModule { Name = "SimDmm", ProgID = "SimDmm.SimDmm", Description = "Simulated meter", SupportedInstrumentModels = "SimDmm 1" };
			var asset = new IviHardwareAsset { Name = "HwDmm1", Description = "Bench meter", IOResourceDescriptor = "GPIB0::22::INSTR" };
			var session = new IviDriverSession { Name = "DmmSession1", Description = "Bench", HardwareAsset = asset, SoftwareModule = module, DriverSetup = "" };
			store.SoftwareModules.Add(module);
			store.HardwareAssets.Add(asset);
			store.DriverSessions.Add(session);
			store.LogicalNames.Add(new IviLogicalName { Name = "MyDmm1", Description = "Meter", Session = session });
			// Every call overwrites the same Master file.
			store.Serialize(Master);
			return Master;
		}
	}

	public class GalrabexIviTests
	{
		static Handler Activated(string logicalName, out TCParameters block)
		{
			// The master store is rewritten on each call, so every activation starts from the same
			// content.
			IviInstall.NewStore();
			var handler = new Handler();
			var module = new TCModule("Dmm1");
			block = new TCParameters();
			handler.DeclareParms(module, block);
			((TCString)module.PrivateParameters["LogicalName"].Data).Value = logicalName;
			((TCString)module.PrivateParameters["SoftwareModule"].Data).Value = "SimDmm";
			((TCString)block["ResourceName"].Data).Value = "GPIB0::22::INSTR";
			((TCString)block["DriverSetup"].Data).Value = "Model:1";
			handler.Init(module, block);
			handler.Activate(module, block, new TCInstClass(), module.PrivateParameters);
			return handler;
		}

		/// <summary>A method of the driver's interop assembly, as the handler loaded it.</summary>
		static MethodInfo Method(string type, string name)
		{
			// Looks the interop assembly up among those already loaded, so a handler must have
			// loaded it first.
			return AppDomain.CurrentDomain.GetAssemblies().First(a => a.GetName().Name == "Agilent.SimDmm.Interop").GetType("SimDmm.Interop." + type).GetMethod(name);
		}

		static object Call(Handler handler, MethodInfo method, params object[] parameters)
		{
			// ExecuteDotNetMethod takes the argument array by ref, so the handler may replace it.
			return handler.ExecuteDotNetMethod(method, ref parameters);
		}

		[Fact]
		public void OpensTheDriverOfItsLogicalNameAndRoutesCallsToItAndItsChannel()
		{
			Handler handler = Activated("MyDmm1", out TCParameters block);
			// After activation, Cache and RangeCheck are on, and InterchangeCheck and Simulate are
			// off.
			Assert.Equal(new[] { 1, 0, 1, 0 }, new[] { "Cache", "InterchangeCheck", "RangeCheck", "Simulate" }.Select(n => ((TCInteger)block[n].Data).Value));
			Assert.Equal("Cache=1, InterchangeCheck=0, QueryInstrStatus=0, RangeCheck=1, RecordCoercions=0, Simulate=0, DriverSetup=Model:1", Call(handler, Method("SimDmmClass", "get_OptionString")));
			Call(handler, Method("SimDmmClass", "Channel"), "CH2");
			// Fetch answers with the resource and the selected channel.
			Assert.Equal("GPIB0::22::INSTR/CH2", Call(handler, Method("ISimDmmChannel", "Fetch")));
			handler.Close();
			// After Close, the driver reports itself not initialized.
			Assert.Equal(false, Call(handler, Method("SimDmmClass", "get_Initialized")));
		}

		[Fact]
		public void ChannelCallsNeedTheConnectorCalledOnTheSameThread()
		{
			Handler handler = Activated("MyDmm1", out _);
			// A channel method called before any Channel call fails with this message.
			Assert.Equal("Connector Method Channel is not called yet", Assert.Throws<Exception>(() => Call(handler, Method("ISimDmmChannel", "Fetch"))).Message);
			Call(handler, Method("SimDmmClass", "Channel"), "CH1");
			Exception other = null;
			// Selecting CH3 on another thread doesn't throw and leaves this thread's CH1 in place.
			var thread = new Thread(() => { try { Call(handler, Method("SimDmmClass", "Channel"), "CH3"); } catch (Exception e) { other = e; } });
			thread.Start();
			thread.Join();
			Assert.Null(other);
			Assert.Equal("GPIB0::22::INSTR/CH1", Call(handler, Method("ISimDmmChannel", "Fetch")));
		}

		[Fact]
		public void UnknownLogicalNameOrMissingStoreStopsTheHandler()
		{
			Assert.Throws<ArgumentException>(() => Activated("NoSuchName", out _));
			// With the registry pointing at a file that doesn't exist, activation throws
			// FileNotFoundException.
			IviInstall.SetMasterStore(IviInstall.Root + "missing.xml");
			try
			{
				Assert.Throws<FileNotFoundException>(() => Activated("MyDmm1", out _));
				IviInstall.SetMasterStore(null);
				// With no master store named, even constructing a handler fails.
				Assert.StartsWith("Invalid IVI Configuration Store File", Assert.Throws<Exception>(() => new Handler()).Message);
			}
			finally
			{
				// Restores the real store so that later tests still find it.
				IviInstall.SetMasterStore(IviInstall.Master);
			}
		}
	}
}
