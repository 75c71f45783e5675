/*
 * Plain data holder pairing a logical name with its IVI Configuration Server object.
 */
using Ivi.ConfigServer.Interop;

namespace CaldaRo
{
    public class MigrateLogicalName
    {
        public string sLogicalName;
        public IviLogicalName logicalNameHandle;
    }
}
