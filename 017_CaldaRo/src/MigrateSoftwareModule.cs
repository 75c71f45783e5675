/*
 * Plain data holder for a software module's name, program ID and API name, with no interop object.
 */
namespace CaldaRo
{
    public class MigrateSoftwareModule
    {
        public string sSoftwareName;
        public string sProgramID;
        public string sAPIName;
    }
}
