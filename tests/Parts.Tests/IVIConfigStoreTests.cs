/*
 * Exercises the IVI configuration store wrapper against a master store file that IviInstall
 * recreates in the constructor, which xUnit runs once for each test. The fresh store holds one
 * logical name MyDmm1, its session DmmSession1, the asset HwDmm1 and the software module SimDmm,
 * and the counts and names below rely on that. Tests load the store, change entries through the
 * Set, Remove and Generate calls, and read them back either by index, starting at 1, or by name.
 * The first test also writes the store back and reloads it into a second object.
 */
using System;
using System.IO;
using Agilent.TestExecSL.IVIConfigStore;
using Xunit;

namespace Parts.Tests
{
	public class IVIConfigStoreTests
	{
		public IVIConfigStoreTests()
		{
			IviInstall.NewStore();
		}

		/// <summary>
		/// Loads the master file into a new store and fails the test if loading returns false, so
		/// every caller starts from the loaded fixture.
		/// </summary>
		static CIVIConfigStore Loaded()
		{
			var store = new CIVIConfigStore();
			Assert.True(store.LoadConfigStoreFrom(IviInstall.Master));
			return store;
		}

		[Fact]
		public void AddedEntriesSurviveSerializeAndLoad()
		{
			CIVIConfigStore store = Loaded();
			Assert.Equal(IviInstall.Master, store.MasterLocation);
			store.SetHardwareAssetInfo("HwDmm2", "Second", "GPIB0::23::INSTR");
			store.SetDriverSessionInfo("DmmSession2", "Second session", "HwDmm2", "SimDmm");
			// Going by the read-back below, the six flags are, in order, cache, interchange,
			// query, range, coercions and simulate.
			store.SetDriverSessionDetails("DmmSession2", "Model:2", true, false, true, false, true, false);
			store.SetLogicalNameInfo("MyDmm2", "Second meter", "DmmSession2");
			// Writes to the master location, so the reload below reads what was stored rather than
			// this in-memory object.
			store.SerializeConfigStore();

			var again = new CIVIConfigStore();
			Assert.True(again.LoadConfigStoreFrom(IviInstall.Master));
			// One entry of each kind was added next to the fixture's single entry; no software
			// module was added, so that count stays 1.
			Assert.Equal((2, 2, 2, 1), (again.LogicalNamesCount, again.DriverSessionsCount, again.HardwareAssetsCount, again.SoftwareModulesCount));
			// Index 2 is the entry added above, because the fixture's own entry is index 1.
			again.GetLogicalNameInfo(2, out string name, out string description, out string session);
			Assert.Equal(("MyDmm2", "Second meter", "DmmSession2"), (name, description, session));
			Assert.True(again.GetDriverSessionInfoByName("DmmSession2", out description, out string asset, out string module));
			Assert.Equal(("Second session", "HwDmm2", "SimDmm"), (description, asset, module));
			Assert.True(again.GetDriverSessionDetailsByName("DmmSession2", out string setup, out bool cache, out bool interchange, out bool query, out bool range, out bool coercions, out bool simulate));
			Assert.Equal(("Model:2", true, false, true, false, true, false), (setup, cache, interchange, query, range, coercions, simulate));
			again.GetHardwareAssetInfo(2, out asset, out description, out string resource);
			Assert.Equal(("HwDmm2", "GPIB0::23::INSTR"), (asset, resource));
			again.GetSoftwareModuleInfo(1, out module, out description, out string instruments);
			Assert.Equal(("SimDmm", "SimDmm 1"), (module, instruments));
		}

		[Fact]
		public void NewNamesSkipEveryTakenName()
		{
			CIVIConfigStore store = Loaded();
			// Adds MyDmm2 with an empty description and session so that two logical names are
			// taken.
			store.SetLogicalNameInfo("MyDmm2", "", "");
			// MyDmm1 and MyDmm2 are both taken, so the logical name skips to MyDmm3; sessions and
			// assets hold only the fixture's number 1, so they get 2.
			store.GenerateNewLogicalName("Dmm", out string logicalName);
			store.GenerateNewDriverSessionName("Dmm", out string session);
			store.GenerateNewHardwareAssetName("Dmm", out string asset);
			Assert.Equal(("MyDmm3", "DmmSession2", "HwDmm2"), (logicalName, session, asset));
			// Generating only proposes names: the count is still the fixture entry plus MyDmm2.
			Assert.Equal(2, store.LogicalNamesCount);
		}

		[Fact]
		public void RemovingAnEntryDetachesWhatPointsAtIt()
		{
			CIVIConfigStore store = Loaded();
			// Removing the asset leaves the session in place with its asset reference cleared to
			// an empty string; removing the session then does the same to the logical name that
			// points at it.
			store.RemoveHardwareAsset("HwDmm1");
			Assert.True(store.GetDriverSessionInfoByName("DmmSession1", out _, out string asset, out _));
			Assert.Equal("", asset);
			store.RemoveDriverSession("DmmSession1");
			Assert.True(store.GetLogicalNameInfoByName("MyDmm1", out _, out string session));
			Assert.Equal("", session);
			store.RemoveLogicalName("MyDmm1");
			// Removing a name that does not exist changes nothing and does not throw.
			store.RemoveLogicalName("NoSuchName");
			Assert.Equal((0, 0, 0), (store.LogicalNamesCount, store.DriverSessionsCount, store.HardwareAssetsCount));
		}

		[Fact]
		public void UnknownNamesAndEmptyNamesChangeNothing()
		{
			CIVIConfigStore store = Loaded();
			// Entries with an empty name are ignored, so all three counts stay at the fixture's 1.
			store.SetLogicalNameInfo("", "x", "DmmSession1");
			store.SetDriverSessionInfo("", "x", "HwDmm1", "SimDmm");
			store.SetHardwareAssetInfo("", "x", "x");
			Assert.Equal((1, 1, 1), (store.LogicalNamesCount, store.DriverSessionsCount, store.HardwareAssetsCount));
			// A reference to an unknown session is not kept: the logical name is updated, but its
			// session reads back empty.
			store.SetLogicalNameInfo("MyDmm1", "Meter", "NoSuchSession");
			Assert.True(store.GetLogicalNameInfoByName("MyDmm1", out _, out string session));
			Assert.Equal("", session);
			// Failed lookups return false and still set their out values to empty strings or
			// false, which the final assertion checks all at once.
			Assert.False(store.GetLogicalNameInfoByName("NoSuchName", out string description, out session));
			Assert.False(store.GetDriverSessionDetailsByName("NoSuchSession", out string setup, out bool cache, out _, out _, out _, out _, out _));
			Assert.False(store.GetHardwareAssetInfoByName("NoSuchAsset", out _, out string resource));
			Assert.False(store.GetSoftwareModuleInfoByName("NoSuchModule", out _, out string instruments));
			Assert.Equal(("", "", "", false, "", ""), (description, session, setup, cache, resource, instruments));
		}

		[Fact]
		public void AMissingOrBrokenStoreIsNotLoaded()
		{
			var store = new CIVIConfigStore();
			// A failed load, whether the file is missing or is not a store, leaves MasterLocation
			// at its default master path, and the same object can still load the real store
			// afterwards.
			Assert.False(store.LoadConfigStoreFrom(IviInstall.Root + "missing.xml"));
			Assert.Equal(IviInstall.Master, store.MasterLocation);
			string broken = IviInstall.Root + "broken.xml";
			File.WriteAllText(broken, "not a store");
			Assert.False(store.LoadConfigStoreFrom(broken));
			Assert.Equal(IviInstall.Master, store.MasterLocation);
			Assert.True(store.LoadConfigStoreFrom(IviInstall.Master));
		}
	}
}
