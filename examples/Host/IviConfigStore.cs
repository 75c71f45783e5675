/*
 * Loads an IVI configuration store and prints each of its four collections. It then chains a new
 * hardware asset, driver session and logical name, reads them back by name and removes them in the
 * reverse of the order they were made. Last, it serializes the store and prints the counts left.
 */
using System;
using Agilent.TestExecSL.IVIConfigStore;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// IviConfigStore [STORE]: loads a store (by default the master store), lists its logical
		/// names, sessions, hardware assets and software modules, adds a logical name with its
		/// session and asset, finds them, removes them again and serializes the store.
		/// </summary>
		static void IviConfigStore(string[] args)
		{
			// InstallIvi runs first so that the master store file and its registry entry exist for
			// the default path used below.
			InstallIvi();
			IIVIConfigStore store = new CIVIConfigStore();
			string path = args.Length > 0 ? args[0] : store.MasterLocation;
			Console.WriteLine("Load " + path + ": " + store.LoadConfigStoreFrom(path));
			string name, description, session, asset, module, resource;
			// Each collection is walked by index from 1 up to and including its count.
			for (int i = 1; i <= store.LogicalNamesCount; i++)
			{
				store.GetLogicalNameInfo(i, out name, out description, out session);
				Console.WriteLine("Logical name " + name + " -> " + session);
			}
			for (int i = 1; i <= store.DriverSessionsCount; i++)
			{
				store.GetDriverSessionInfo(i, out session, out description, out asset, out module);
				Console.WriteLine("Session " + session + " -> " + asset + ", " + module);
			}
			for (int i = 1; i <= store.HardwareAssetsCount; i++)
			{
				store.GetHardwareAssetInfo(i, out asset, out description, out resource);
				Console.WriteLine("Hardware asset " + asset + " at " + resource);
			}
			for (int i = 1; i <= store.SoftwareModulesCount; i++)
			{
				store.GetSoftwareModuleInfo(i, out module, out description, out string instruments);
				Console.WriteLine("Software module " + module + " for " + instruments);
			}

			// The asset is set before the session that names it, and the session before the
			// logical name that points to it.
			store.GenerateNewHardwareAssetName("Dmm", out asset);
			store.GenerateNewDriverSessionName("Dmm", out session);
			store.GenerateNewLogicalName("Dmm", out name);
			store.SetHardwareAssetInfo(asset, "Second meter", "GPIB0::23::INSTR");
			store.SetDriverSessionInfo(session, "Second meter's session", asset, "SimDmm");
			store.SetDriverSessionDetails(session, "", true, false, false, true, false, true);
			store.SetLogicalNameInfo(name, "Second meter", session);
			// These lookups overwrite session, asset and module with what the store holds, so the
			// line printed next shows the stored chain.
			store.GetLogicalNameInfoByName(name, out description, out session);
			store.GetDriverSessionInfoByName(session, out description, out asset, out module);
			store.GetHardwareAssetInfoByName(asset, out description, out resource);
			Console.WriteLine("Added " + name + " -> " + session + " -> " + asset + " at " + resource + ", " + module);
			// Removal runs from the logical name down to the asset.
			store.RemoveLogicalName(name);
			store.RemoveDriverSession(session);
			store.RemoveHardwareAsset(asset);
			Console.WriteLine("Removed; found again: " + store.GetLogicalNameInfoByName(name, out description, out session));
			store.SerializeConfigStore();
			Console.WriteLine("Serialized " + store.LogicalNamesCount + " logical names, " + store.DriverSessionsCount + " sessions, " + store.HardwareAssetsCount + " hardware assets");
		}
	}
}
