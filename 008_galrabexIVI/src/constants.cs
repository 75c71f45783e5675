/*
 * Names the parameters that DeclareParms registers with literal strings and that Activate looks up
 * through these constants, so each value must equal its literal there.
 */
using System.Security;
using System.Security.Permissions;
using Agilent.TestExecSL.Interop.tcobjects;
using Agilent.TestExecSL.Handlers;

namespace galrabexIVI
{
	internal static class Constants
	{
		public const string LogicalName = "LogicalName";
		public const string DriverSession = "DriverSession";
		public const string HardwareAsset = "HardwareAsset";
		public const string ResourceName = "ResourceName";
		public const string SoftwareModule = "SoftwareModule";
		public const string SupportedInstruments = "SupportedInstruments";
		public const string DriverSetup = "DriverSetup";
		/// <summary>
		/// These six mode names also become the keys in Activate's option string, as in "Cache=1".
		/// </summary>
		public const string Cache = "Cache";
		public const string InterchangeCheck = "InterchangeCheck";
		public const string QueryInstrStatus = "QueryInstrStatus";
		public const string RangeCheck = "RangeCheck";
		public const string RecordCoercions = "RecordCoercions";
		public const string Simulate = "Simulate";
	}
}
