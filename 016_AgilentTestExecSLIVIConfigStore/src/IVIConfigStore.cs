/*
 * Wraps an IVI Configuration Server store (Ivi.ConfigServer.Interop) behind a COM-visible dual
 * interface, so COM clients can read and edit logical names, driver sessions, hardware assets and
 * software modules. The constructor creates an empty store, and LoadConfigStoreFrom deserializes a
 * file into it and caches its four collections in fields. Because only LoadConfigStoreFrom fills
 * those fields, a load must succeed before any count, lookup or edit member is called. Edits
 * change the in-memory store only, and SerializeConfigStore writes them back to the current
 * location. Entries are matched by exact, case-sensitive name, and all loops walk the collections
 * from index 1 to Count.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Ivi.ConfigServer.Interop;

namespace Agilent.TestExecSL.IVIConfigStore
{
    #region C# interface and class decl

    /// <summary>
    /// The fixed GUID gives the interface a stable COM identity, and InterfaceIsDual lets COM
    /// clients call it through either the vtable or IDispatch.
    /// </summary>
    [GuidAttribute("AC0C89A2-9B6E-470F-BBB8-5ABF1302F6F1")]
    [InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface IIVIConfigStore
    {
        /// <summary>
        /// Returns false when the file does not exist or deserialization throws; true means the
        /// collections now reflect that file.
        /// </summary>
        bool LoadConfigStoreFrom(String path);
        /// <summary>
        /// Writes the in-memory store to the path used by the last successful file check in
        /// LoadConfigStoreFrom, or to the master location if no load was made.
        /// </summary>
        void SerializeConfigStore();
        String MasterLocation { get; }

        /// <summary>
        /// Each count also gives the valid index range, 1 to Count inclusive, for the matching
        /// index-based Get method.
        /// </summary>
        int LogicalNamesCount { get; }
        int DriverSessionsCount { get; }
        int HardwareAssetsCount { get; }
        int SoftwareModulesCount { get; }

        /// <summary>
        /// Creates the logical name if no entry has this name; otherwise it updates the existing
        /// entry in place.
        /// </summary>
        void SetLogicalNameInfo(String strLogicalName, String strDescription, String strDriverSessionName);
        void GetLogicalNameInfo(int index, out String strLogicalName, out String strDescription, out String strDriverSessionName);
        Boolean GetLogicalNameInfoByName(String strLogicalName, out String strDescription, out String strDriverSessionName);
        /// <summary>
        /// Returns a free name only; it does not add an entry, so the caller must still pass it to
        /// SetLogicalNameInfo.
        /// </summary>
        void GenerateNewLogicalName(String strLogicalName, out String strNewLogicalName);
        void RemoveLogicalName(String strLogicalName);

        void SetDriverSessionInfo(String strDriverSessionName, String strDescription, String strHardwareAssetName, String strSoftwareModuleName);
        void SetDriverSessionDetails(String strDriverSessionName,
                              String strDriverSetup,
                              Boolean bCache,
                              Boolean bInterchangeCheck,
                              Boolean bQueryInstrStatus,
                              Boolean bRangeCheck,
                              Boolean bRecordCoercions,
                              Boolean bSimulate);
        void GetDriverSessionInfo(int index, out String strDriverSessionName, out String strDescription, out String strHardwareAssetName, out String strSoftwareModuleName);
        Boolean GetDriverSessionInfoByName(String strDriverSessionName, out String strDescription, out String strHardwareAssetName, out String strSoftwareModuleName);
        Boolean GetDriverSessionDetailsByName(String strDriverSessionName,
                                out String strDriverSetup,
                                out Boolean bCache,
                                out Boolean bInterchangeCheck,
                                out Boolean bQueryInstrStatus,
                                out Boolean bRangeCheck,
                                out Boolean bRecordCoercions,
                                out Boolean bSimulate);
        void GenerateNewDriverSessionName(String strDriverSessionName, out String strNewDriverSessionName);
        void RemoveDriverSession(String strDriverSessionName);

        void SetHardwareAssetInfo(String strHardwareAssetName, String strDescription, String strResourceName);
        void GetHardwareAssetInfo(int index, out String strHardwareAssetName, out String strDescription, out String strResourceName);
        Boolean GetHardwareAssetInfoByName(String strHardwareAssetName, out String strDescription, out String strResourceName);
        void GenerateNewHardwareAssetName(String strHardwareAssetnName, out String strNewHardwareAssetName);
        void RemoveHardwareAsset(String strHardwareAssetName);

        void GetSoftwareModuleInfo(int index, out String strSoftwareModuleName, out String strDescription, out String strSupportedInstruments);
        Boolean GetSoftwareModuleInfoByName(String strSoftwareModuleName, out String strDescription, out String strSupportedInstruments);

    }


    [ClassInterface(ClassInterfaceType.None)]
    [GuidAttribute("131AFBCF-7857-4188-9984-A7D5FF464719")]
    public class CIVIConfigStore : IIVIConfigStore
    {
        /// <summary>
        /// The wrapped store; it is replaced with a new instance when a load fails.
        /// </summary>
        private IIviConfigStore configStore;
        /// <summary>
        /// These collection fields stay null until LoadConfigStoreFrom succeeds, so before that
        /// every member that reads them throws a NullReferenceException.
        /// </summary>
        private IviLogicalNameCollection logicalNameCollection;
        private IviDriverSessionCollection driverSessionCollection;
        private IviHardwareAssetCollection hardwareAssetCollection;
        private IviSoftwareModuleCollection softwareModuleCollection;
        /// <summary>
        /// Path that SerializeConfigStore writes to; it starts as the master location and is
        /// changed by LoadConfigStoreFrom.
        /// </summary>
        private String currentLocation;

        #region Class constructor, destructor, and methods

        public CIVIConfigStore()
        {
            configStore = new IviConfigStore();
            // Reading MasterLocation right after the store is created makes the master file the
            // default save target.
            currentLocation = MasterLocation;
        }

        public Boolean LoadConfigStoreFrom(String path)
        {
            try
            {
                 // A missing file returns before currentLocation or the store is touched, so the
                 // earlier state stays intact.
                 if (!File.Exists(path))
                {
                    return false;
                }
                
                // This is set before Deserialize, so the field keeps the new path even when the
                // call below throws.
                currentLocation = path;

                configStore.Deserialize(currentLocation);
                // The collections are read again after Deserialize, so the fields point at the
                // contents that were just loaded.
                logicalNameCollection = configStore.LogicalNames;
                driverSessionCollection = configStore.DriverSessions;
                hardwareAssetCollection = configStore.HardwareAssets;
                softwareModuleCollection = configStore.SoftwareModules;

                return true;
            }
            catch (Exception)
            {
                // After any failure the store is replaced with a new, empty one, so later calls
                // that use it, including MasterLocation and LoadConfigStoreFrom, still work.
                configStore = new IviConfigStore();
                return false;
            }
        }

        

        public void SerializeConfigStore()
        {
            configStore.Serialize(currentLocation);
        }

        #endregion

        #region Public Properties

        public String MasterLocation
        {
            get
            {
                // The store's MasterLocation is converted with ToString before it is returned.
                return configStore.MasterLocation.ToString();
            }
        }

        public int LogicalNamesCount
        {
            get
            {
                return logicalNameCollection.Count;
            }
        }

        public int DriverSessionsCount
        {
            get
            {
                return driverSessionCollection.Count;
            }
        }

        public int SoftwareModulesCount
        {
            get
            {
                return softwareModuleCollection.Count;
            }
        }

        public int HardwareAssetsCount
        {
            get
            {
                return hardwareAssetCollection.Count;
            }
        }

        #endregion

        #region Logical Name Methods

        public void SetLogicalNameInfo(String strLogicalName, String strDescription, String strDriverSessionName)
        {
            // An empty name is ignored without any error, so no entry can be created with an empty
            // name.
            if (strLogicalName == "")
            {
                return;
            }

            IviLogicalName logicalName = null;
            int i;
            // The collection indexer is 1-based, so the loop runs from 1 to Count inclusive, and
            // the first exact match stops it.
            for (i = 1; i <= logicalNameCollection.Count; ++i)
            {
                if (logicalNameCollection[i].Name == strLogicalName)
                {
                    logicalName = logicalNameCollection[i];
                    break;
                }
            }

            IviDriverSession driverSession = null;
            // When no session matches, including when the session name is empty, driverSession
            // stays null and the logical name is left with no session.
            for (i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            // If the name is not found, a new entry is added with all fields set; otherwise only
            // the description and session link change, and the name stays as it is.
            if (logicalName == null)
            {
                logicalName = new IviLogicalName();
                logicalName.Name = strLogicalName;
                logicalName.Description = strDescription;
                logicalName.Session = (IviSession)driverSession;
                logicalNameCollection.Add(logicalName);
            }
            else
            {
                logicalName.Description = strDescription;
                logicalName.Session = (IviSession)driverSession;
            }
        }

        public void GetLogicalNameInfo(int index, out String strLogicalName, out String strDescription, out String strDriverSessionName)
        {
            // The index goes straight to the 1-based collection, so valid values run from 1 to
            // LogicalNamesCount.
            IviLogicalName logicalName = logicalNameCollection[index];
            strLogicalName = logicalName.Name;
            strDescription = logicalName.Description;

            // A logical name with no session reports an empty string instead of null.
            if (logicalName.Session != null)
            {
                IviSession driverSession = logicalName.Session;
                strDriverSessionName = driverSession.Name;
            }
            else
            {
                strDriverSessionName = "";
            }
        }

        public Boolean GetLogicalNameInfoByName(String strLogicalName, out String strDescription, out String strDriverSessionName)
        {
            IviLogicalName logicalName = null;
            // This is the same first-match, case-sensitive scan used by SetLogicalNameInfo; on a
            // miss, all out values are empty strings and the method returns false.
            for (int i = 1; i <= logicalNameCollection.Count; ++i)
            {
                if (logicalNameCollection[i].Name == strLogicalName)
                {
                    logicalName = logicalNameCollection[i];
                    break;
                }
            }

            if (logicalName != null)
            {
                strDescription = logicalName.Description;
                if (logicalName.Session != null)
                {
                    IviSession driverSession = logicalName.Session;
                    strDriverSessionName = driverSession.Name;
                }
                else
                {
                    strDriverSessionName = "";
                }
                return true;
            }

            // no matching logical name found
            strDescription = "";
            strDriverSessionName = "";
            return false;
        }

        public void GenerateNewLogicalName(String strLogicalName, out String strNewLogicalName)
        {
            int exists = 1;
            // The candidate is "My" + name + counter, starting at 1; for example, "DMM" gives
            // "MyDMM1".
            strNewLogicalName = "My" + strLogicalName + exists.ToString();

            for (int i = 1; i <= logicalNameCollection.Count; ++i)
            {
                if (logicalNameCollection[i].Name == strNewLogicalName)
                {
                    exists++;
                    strNewLogicalName = "My" + strLogicalName + exists.ToString();
                    // Setting i to 0 makes the next ++i restart the scan at index 1, so every
                    // candidate is checked against all entries. For example, with "MyDMM1" and
                    // "MyDMM2" present, the result is "MyDMM3".
                    i = 0;
                }
            }
        }

        public void RemoveLogicalName(String strLogicalName)
        {
            IviLogicalName logicalName = null;
            for (int i = 1; i <= logicalNameCollection.Count; ++i)
            {
                if (logicalNameCollection[i].Name == strLogicalName)
                {
                    logicalName = logicalNameCollection[i];
                    break;
                }
            }

            if (logicalName != null)
            {
                // The removal uses the name of the matched entry; when nothing matches, the method
                // does nothing.
                logicalNameCollection.Remove(logicalName.Name);
            }
        }

        #endregion

        #region Driver Session Methods

        public void SetDriverSessionInfo(String strDriverSessionName, String strDescription, String strHardwareAssetName, String strSoftwareModuleName)
        {
            // An empty session name returns at once, as in SetLogicalNameInfo.
            if (strDriverSessionName == "")
            {
                return;
            }

            IviDriverSession driverSession = null;
            int i;
            for (i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            // An unmatched or empty hardware asset name leaves hardwareAsset null, so the
            // session's asset link is cleared.
            IviHardwareAsset hardwareAsset = null;
            for (i = 1; i <= hardwareAssetCollection.Count; ++i)
            {
                if (hardwareAssetCollection[i].Name == strHardwareAssetName)
                {
                    hardwareAsset = hardwareAssetCollection[i];
                    break;
                }
            }

            // The software module is looked up the same way; on a miss, the session's module link
            // is cleared.
            IviSoftwareModule softwareMoudule = null;
            for (i = 1; i <= softwareModuleCollection.Count; ++i)
            {
                if (softwareModuleCollection[i].Name == strSoftwareModuleName)
                {
                    softwareMoudule = softwareModuleCollection[i];
                    break;
                }
            }

            
            // If no session has this name, a new one is added with its description and links;
            // otherwise the existing session is updated and its name is kept.
            if (driverSession == null)
            {
                driverSession = new IviDriverSession();
                driverSession.Name = strDriverSessionName;
                driverSession.Description = strDescription;
                driverSession.HardwareAsset = hardwareAsset;
                driverSession.SoftwareModule = softwareMoudule;
                driverSessionCollection.Add(driverSession);
            }
            else
            {
                driverSession.Description = strDescription;
                driverSession.HardwareAsset = hardwareAsset;
                driverSession.SoftwareModule = softwareMoudule;
            }
        }

        public void SetDriverSessionDetails(String strDriverSessionName,
                                            String strDriverSetup,
                                            Boolean bCache,
                                            Boolean bInterchangeCheck,
                                            Boolean bQueryInstrStatus,
                                            Boolean bRangeCheck,
                                            Boolean bRecordCoercions,
                                            Boolean bSimulate)
        {
            // Empty names are ignored here as well, so both setters agree on which names are
            // valid.
            if (strDriverSessionName == "")
            {
                return;
            }

            IviDriverSession driverSession = null;
            for (int i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            // A session created here gets only its name, setup string and flags, while its
            // description, hardware asset and software module stay unset. Because both setters
            // match by name, SetDriverSessionInfo and this method can be called in either order to
            // fill a session.
            if (driverSession == null)
            {
                driverSession = new IviDriverSession();
                driverSession.Name = strDriverSessionName;
                driverSession.DriverSetup = strDriverSetup;
                driverSession.Cache = bCache;
                driverSession.InterchangeCheck = bInterchangeCheck;
                driverSession.QueryInstrStatus = bQueryInstrStatus;
                driverSession.RangeCheck = bRangeCheck;
                driverSession.RecordCoercions = bRecordCoercions;
                driverSession.Simulate = bSimulate;
                driverSessionCollection.Add(driverSession);
            }
            else
            {
                // For an existing session, only the setup string and the six flags are
                // overwritten; its description and links are left alone.
                driverSession.DriverSetup = strDriverSetup;
                driverSession.Cache = bCache;
                driverSession.InterchangeCheck = bInterchangeCheck;
                driverSession.QueryInstrStatus = bQueryInstrStatus;
                driverSession.RangeCheck = bRangeCheck;
                driverSession.RecordCoercions = bRecordCoercions;
                driverSession.Simulate = bSimulate;
            }
        }

        public void GetDriverSessionInfo(int index, 
                                         out String strDriverSessionName, 
                                         out String strDescription, 
                                         out String strHardwareAssetName, 
                                         out String strSoftwareModuleName)
        {
            // The index is 1-based, from 1 to DriverSessionsCount.
            IviDriverSession driverSession = driverSessionCollection[index];
            strDriverSessionName = driverSession.Name;
            strDescription = driverSession.Description;

            // The hardware asset name comes from the linked asset object, and an empty string is
            // returned when there is no link.
            if (driverSession.HardwareAsset != null)
            {
                IviHardwareAsset hardwareAsset = driverSession.HardwareAsset;
                strHardwareAssetName = hardwareAsset.Name;
            }
            else
            {
                strHardwareAssetName = "";
            }

            // The module name comes from the session's SoftwareModuleName string, not from the
            // SoftwareModule object that SetDriverSessionInfo assigns.
            if (driverSession.SoftwareModuleName != null)
            {
                strSoftwareModuleName = driverSession.SoftwareModuleName;
            }
            else
            {
                strSoftwareModuleName = "";
            }
        }

        public Boolean GetDriverSessionInfoByName(String strDriverSessionName, 
                                                     out String strDescription, 
                                                     out String strHardwareAssetName, 
                                                     out String strSoftwareModuleName)
        {
            IviDriverSession driverSession = null;
            for (int i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            if (driverSession != null)
            {
                strDescription = driverSession.Description;

                if (driverSession.HardwareAsset != null)
                {
                    IviHardwareAsset hardwareAsset = driverSession.HardwareAsset;
                    strHardwareAssetName = hardwareAsset.Name;
                }
                else
                {
                    strHardwareAssetName = "";
                }

                if (driverSession.SoftwareModuleName != null)
                {
                    strSoftwareModuleName = driverSession.SoftwareModuleName;
                }
                else
                {
                    strSoftwareModuleName = "";
                }

                return true;
            }

            // On a miss, every out string is empty and the method returns false, so callers must
            // check the return value to tell a miss from an empty entry.
            strDescription = "";
            strHardwareAssetName = "";
            strSoftwareModuleName = "";
            return false;
        }

        public Boolean GetDriverSessionDetailsByName(String strDriverSessionName,
                                        out String strDriverSetup,
                                        out Boolean bCache,
                                        out Boolean bInterchangeCheck,
                                        out Boolean bQueryInstrStatus,
                                        out Boolean bRangeCheck,
                                        out Boolean bRecordCoercions,
                                        out Boolean bSimulate)
        {

            IviDriverSession driverSession = null;
            for (int i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            if (driverSession != null)
            {
                strDriverSetup = driverSession.DriverSetup;
                bCache = driverSession.Cache;
                bInterchangeCheck = driverSession.InterchangeCheck;
                bQueryInstrStatus = driverSession.QueryInstrStatus;
                bRangeCheck = driverSession.RangeCheck;
                bRecordCoercions = driverSession.RecordCoercions;    
                bSimulate = driverSession.Simulate;
                return true;
            }

            // On a miss, the setup string is empty and all flags are false, which looks the same
            // as a real session with those values except for the return value.
            strDriverSetup = "";
            bCache = false;
            bInterchangeCheck = false;
            bQueryInstrStatus = false;
            bRangeCheck = false;
            bRecordCoercions = false;
            bSimulate = false;
            return false;
        }

        public void GenerateNewDriverSessionName(String strDriverSessionName, out String strNewDriverSessionName)
        {
            int exists = 1;
            // The candidate is name + "Session" + counter; for example, "DMM" gives "DMMSession1",
            // then "DMMSession2" if that is taken.
            strNewDriverSessionName = strDriverSessionName + "Session" + exists.ToString();

            for (int i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strNewDriverSessionName)
                {
                    exists++;
                    strNewDriverSessionName = strDriverSessionName + "Session" + exists.ToString();
                    // The scan restarts at index 1 after each collision, as in
                    // GenerateNewLogicalName.
                    i = 0;
                }
            }
        }

        public void RemoveDriverSession(String strDriverSessionName)
        {
            IviDriverSession driverSession = null;
            int i;
            for (i = 1; i <= driverSessionCollection.Count; ++i)
            {
                if (driverSessionCollection[i].Name == strDriverSessionName)
                {
                    driverSession = driverSessionCollection[i];
                    break;
                }
            }

            //set all Logical Name's Session to null first if their sessions are the session (pointers) to be removed
            for (i = 1; i <= logicalNameCollection.Count; ++i)
            {
                IviLogicalName logicalName = logicalNameCollection[i];
                // This is a reference comparison. When no session matched, driverSession is null,
                // so only logical names that already have no session match, and setting them to
                // null again changes nothing.
                if (logicalName.Session == (IviSession)driverSession)
                {
                    logicalName.Session = null;
                }
            }

            // The links are cleared before the removal, so no logical name is left pointing at the
            // removed session.
            if (driverSession != null)
            {
                driverSessionCollection.Remove(driverSession.Name);
            }

        }

        #endregion

        #region HardwareAsset Methods

        public void SetHardwareAssetInfo(String strHardwareAssetName, String strDescription, String strResourceName)
        {
            // An empty asset name returns at once, with nothing created or changed.
            if (strHardwareAssetName == "")
            {
                return;
            }

            IviHardwareAsset hardwareAsset = null;
            for (int i = 1; i <= hardwareAssetCollection.Count; ++i)
            {
                if (hardwareAssetCollection[i].Name == strHardwareAssetName)
                {
                    hardwareAsset = hardwareAssetCollection[i];
                    break;
                }
            }

            // If no asset has this name, a new one is added; otherwise its description and
            // resource are replaced and its name is kept.
            if (hardwareAsset == null)
            {
                hardwareAsset = new IviHardwareAsset();
                hardwareAsset.Name = strHardwareAssetName;
                hardwareAsset.Description = strDescription;
                // The resource name is stored as the asset's IOResourceDescriptor, the same field
                // the Get methods return as strResourceName.
                hardwareAsset.IOResourceDescriptor = strResourceName;
                hardwareAssetCollection.Add(hardwareAsset);
            }
            else
            {
                hardwareAsset.Description = strDescription;
                hardwareAsset.IOResourceDescriptor = strResourceName;
            }

        }

        public void GetHardwareAssetInfo(int index, out String strHardwareAssetName, out String strDescription, out String strResourceName)
        {
            // The index is 1-based, from 1 to HardwareAssetsCount.
            IviHardwareAsset hardwareAsset = hardwareAssetCollection[index];
            strHardwareAssetName = hardwareAsset.Name;
            strDescription = hardwareAsset.Description;
            strResourceName = hardwareAsset.IOResourceDescriptor;
        }

        public Boolean GetHardwareAssetInfoByName(String strHardwareAssetName, out String strDescription, out String strResourceName)
        {
            // This is the same first-match, case-sensitive scan used by SetHardwareAssetInfo.
            IviHardwareAsset hardwareAsset = null;
            for (int i = 1; i <= hardwareAssetCollection.Count; ++i)
            {
                if (hardwareAssetCollection[i].Name == strHardwareAssetName)
                {
                    hardwareAsset = hardwareAssetCollection[i];
                    break;
                }
            }

            if (hardwareAsset != null)
            {
                strDescription = hardwareAsset.Description;
                strResourceName = hardwareAsset.IOResourceDescriptor;
                return true;
            }

            // On a miss, the description and resource are empty strings and the method returns
            // false.
            strDescription = "";
            strResourceName = "";
            return false;
        }

        public void GenerateNewHardwareAssetName(String strHardwareAssetName, out String strNewHardwareAssetName)
        {
            int exists = 1;
            // The candidate is "Hw" + name + counter; the scan restarts at index 1 after each
            // collision, so "Scope" with "HwScope1" taken gives "HwScope2".
            strNewHardwareAssetName = "Hw" + strHardwareAssetName + exists.ToString();
            for (int i = 1; i <= hardwareAssetCollection.Count; ++i)
            {
                if (hardwareAssetCollection[i].Name == strNewHardwareAssetName)
                {
                    exists++;
                    strNewHardwareAssetName = "Hw" + strHardwareAssetName + exists.ToString();
                    i = 0;
                }
            }
        }

        public void RemoveHardwareAsset(String strHardwareAssetName)
        {

            IviHardwareAsset hardwareAsset = null;
            int i;
            for (i = 1; i <= hardwareAssetCollection.Count; ++i)
            {
                if (hardwareAssetCollection[i].Name == strHardwareAssetName)
                {
                    hardwareAsset = hardwareAssetCollection[i];
                    break;
                }
            }

            //set all Driver Sessions's Hardware Asset to null first if their hardware asset (pointers) are the one to be removed
            for (i = 1; i <= driverSessionCollection.Count; ++i)
            {
                IviDriverSession driverSession = driverSessionCollection[i];
                // This is a reference comparison. When no asset matched, hardwareAsset is null, so
                // only sessions that already have no asset match, and they stay unlinked.
                if (driverSession.HardwareAsset == hardwareAsset)
                {
                    driverSession.HardwareAsset = null;
                }
            }

            // The asset is removed only after every session's link to it has been cleared.
            if (hardwareAsset != null)
            {
                hardwareAssetCollection.Remove(hardwareAsset.Name);
            }
        }

        #endregion

        #region Software Methods

        /// <summary>
        /// Software modules can only be read here: no member adds, changes or removes them. The
        /// index is 1-based, from 1 to SoftwareModulesCount.
        /// </summary>
        public void GetSoftwareModuleInfo(int index, out String strSoftwareModuleName, out String strDescription, out String strSupportedInstruments)
        {
            IviSoftwareModule softwareModule = softwareModuleCollection[index];
            strSoftwareModuleName = softwareModule.Name;
            strDescription = softwareModule.Description;
            // The supported instruments come from the module's SupportedInstrumentModels string,
            // which is returned as stored.
            strSupportedInstruments = softwareModule.SupportedInstrumentModels;
        }


        public Boolean GetSoftwareModuleInfoByName(String strSoftwareModuleName, out String strDescription, out String strSupportedInstruments)
        {
            IviSoftwareModule softwareModule = null;
            // The lookup uses the same exact-name, first-match scan as the other ByName methods.
            for (int i = 1; i <= softwareModuleCollection.Count; ++i)
            {
                if (softwareModuleCollection[i].Name == strSoftwareModuleName)
                {
                    softwareModule = softwareModuleCollection[i];
                    break;
                }
            }

            if (softwareModule != null)
            {
                strDescription = softwareModule.Description;
                strSupportedInstruments = softwareModule.SupportedInstrumentModels;
                return true;
            }

            // On a miss, both out strings are empty and the method returns false.
            strDescription = "";
            strSupportedInstruments = "";
            return false;

        }
        #endregion

    }

    #endregion

}
