/*
 * Plain data holder pairing a hardware asset name with its IVI Configuration Server object.
 */
using Ivi.ConfigServer.Interop;

namespace CaldaRo
{
    public class MigrateHardwareAsset
    {
        public string sHardwareAssetName;
        public IviHardwareAsset hardwareAssetHandle;
    }
}
