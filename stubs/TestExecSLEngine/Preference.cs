// Part of the engine stand-in (stubs/TestExecSLEngine): the testplan's preferences (with its topology
// files and multi-UUT positions), its search paths by category, its run history and its revision.
using System;
using System.Collections.Generic;
using System.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	public partial class Preference : DorveTor.Preference
	{
		private readonly Testplan testplan;

		public Preference(Testplan testplan)
		{
			this.testplan = testplan;
		}

		public int LoopMode { get; set; } = 2;
		public TopologyFiles TopologyFiles { get; } = new TopologyFiles();
		DorveTor.TopologyFiles IPreference.TopologyFiles { get { return TopologyFiles; } }
		public MultiUUTPaths MultiUUTPaths { get; } = new MultiUUTPaths();
		DorveTor.MultiUUTPaths IPreference.MultiUUTPaths { get { return MultiUUTPaths; } }
		public bool MultiUUTEnabled { get; set; }

		/// <summary>The number of UUT positions; the multi-UUT paths follow it, one per position.</summary>
		public int MultiUUTNumPositions
		{
			get { return MultiUUTPaths.Count; }
			set { MultiUUTPaths.Resize(value); }
		}

		public TimeoutMode ThreadingTimeoutBehavior { get; set; }
		public bool ThreadingMarkNonThreadSafe { get; set; }
		public bool ThreadingForceSequentialMode { get; set; }
		public bool ReportPass { get; set; } = true;
		public bool ReportFail { get; set; } = true;
		public bool ReportExceptions { get; set; } = true;
		public bool IgnoreFailures { get; set; }
		public bool HaltOnFailure { get; set; }
		public int FailCountLimit { get; set; }
		public bool DataLogEnabled { get; set; }
		public DataLogLevel DataLogLevel { get; set; } = DataLogLevel.DataLogLevelAll;
		public int DataLogSampleRate { get; set; }
		public string DataLogDirectory { get; set; } = "";
		public bool DataLogCaptureReport { get; set; }

		public void ConfigureMultiUUT(int numPositions)
		{
			MultiUUTEnabled = numPositions > 1;
			MultiUUTNumPositions = numPositions;
		}

		public void ConfigureMultiUUTEx(int numPositions, int bSameParameters, int bSameLimits)
		{
			ConfigureMultiUUT(numPositions);
			foreach (Statement s in testplan.Statements.All)
			{
				if (bSameParameters != 0)
					s.ConfigureMultiUUTSameParameters();
				if (bSameLimits != 0)
					s.ConfigureMultiUUTSameLimits();
			}
		}

		public void ConfigureTestplanForMultiUUTDefaults() { ConfigureMultiUUTEx(MultiUUTNumPositions, 0, 0); }
		public void ConfigureTestplanForMultiUUTSameParameters() { ConfigureMultiUUTEx(MultiUUTNumPositions, 1, 0); }
		public void ConfigureTestplanForMultiUUTSameLimits() { ConfigureMultiUUTEx(MultiUUTNumPositions, 0, 1); }
		public void ConfigureTestplanForMultiUUTSameParametersAndLimits() { ConfigureMultiUUTEx(MultiUUTNumPositions, 1, 1); }
	}

	/// <summary>The topology files by name; a name is added the first time it is used.</summary>
	public partial class TopologyFiles : NamedList<TopologyFile>, DorveTor.TopologyFiles
	{
		public TopologyFiles() : base(f => f.Name)
		{
			CreateOnUse = name => new TopologyFile(name);
		}

		DorveTor.TopologyFile ITopologyFiles.this[object index] { get { return Get(index); } }
		public TopologyFile this[object index] { get { return Get(index); } }
	}

	public partial class TopologyFile : DorveTor.TopologyFile
	{
		public TopologyFile(string name)
		{
			Name = name;
		}

		public string Name { get; private set; }
		public string FileName { get; set; } = "";
	}

	public partial class MultiUUTPaths : NamedList<MultiUUTPath>, DorveTor.MultiUUTPaths
	{
		public MultiUUTPaths() : base(p => p.Name)
		{
		}

		DorveTor.MultiUUTPath IMultiUUTPaths.this[object index] { get { return Get(index); } }
		public MultiUUTPath this[object index] { get { return Get(index); } }

		internal void Resize(int count)
		{
			while (items.Count > Math.Max(count, 0))
				items.RemoveAt(items.Count - 1);
			while (items.Count < count)
				items.Add(new MultiUUTPath());
		}
	}

	public partial class MultiUUTPath : DorveTor.MultiUUTPath
	{
		public string Name { get; set; } = "";
		public bool XOut { get; set; }
	}

	public partial class PathCategories : DorveTor.PathCategories
	{
		private readonly Dictionary<PathCategory, Paths> categories = new Dictionary<PathCategory, Paths>();

		public Paths this[PathCategory category]
		{
			get
			{
				Paths paths;
				if (!categories.TryGetValue(category, out paths))
					categories.Add(category, paths = new Paths());
				return paths;
			}
		}

		DorveTor.Paths IPathCategories.this[PathCategory category] { get { return this[category]; } }
	}

	/// <summary>Search paths in order, by 1-based position.</summary>
	public partial class Paths : DorveTor.Paths
	{
		private readonly List<string> paths = new List<string>();

		public int Count { get { return paths.Count; } }

		public string this[object index] { get { return paths[Convert.ToInt32(index) - 1]; } }

		public string Add(string searchPath)
		{
			paths.Add(searchPath);
			return searchPath;
		}

		public void Remove(object index)
		{
			string path = index as string;
			if (path != null)
				paths.Remove(path);
			else
				paths.RemoveAt(Convert.ToInt32(index) - 1);
		}

		internal IEnumerable<string> All { get { return paths; } }
	}

	/// <summary>How many UUTs the testplan's runs have tested, passed and failed.</summary>
	public partial class TestplanHistory : DorveTor.TestplanHistory
	{
		public int PassedUUTCount { get; internal set; }
		public int FailedUUTCount { get; internal set; }
		public int TestedUUTCount { get { return PassedUUTCount + FailedUUTCount; } }

		public void ClearHistory()
		{
			PassedUUTCount = 0;
			FailedUUTCount = 0;
		}
	}

	public partial class Revision : DorveTor.Revision
	{
		public string Comment { get; set; } = "";
		public string CurrentVersion { get; set; } = "";
	}
}
