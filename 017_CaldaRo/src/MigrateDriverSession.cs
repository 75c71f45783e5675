/*
 * Plain data holder pairing a driver session name with its IVI Configuration Server object.
 */
using Ivi.ConfigServer.Interop;

namespace CaldaRo
{
    public class MigrateDriverSession
    {
        public string sDriverSessionName;
        public IviDriverSession driverSessionHandle;
    }
}
