/*
 * Adapts IVI-COM instrument drivers to a test executive's handler interface. DeclareParms creates
 * a module's string and mode parameters. Activate reads those parameters, finds the driver's
 * interop assembly through the registry and the IVI configuration store, and opens a driver
 * session. ExecuteDotNetMethod then sends each reflected method call either to that driver or to a
 * child object that one of the driver's methods returned. Child objects are stored per managed
 * thread, so the method that returns one must run on a thread before child methods can run on that
 * thread. Close and ExecuteDotNetMethod use the driver that Activate creates, so Activate must run
 * first.
 */
using System;
using System.Security;
using System.Security.Permissions;
using Agilent.TestExecSL.Interop.tcobjects;
using Agilent.TestExecSL.Handlers;
using System.Runtime.CompilerServices;
using System.Reflection;
using Microsoft.CSharp.RuntimeBinder;
using Microsoft.Win32;
using System.IO;
using Ivi.ConfigServer.Interop;
using Ivi.SessionFactory.Interop;
using Ivi.Driver.Interop;
using System.Collections.Generic;
using System.Threading;

namespace galrabexIVI
{

    /// <summary>
    /// Derives from MarshalByRefObject, so calls from another application domain reach this
    /// instance through a proxy rather than a copy.
    /// </summary>
    public class Handler : MarshalByRefObject, IHandlerEx, IExecuteDotNetHandler
   {

        /// <summary>
        /// Created on the first GetIviInteropLibrary call and reused afterwards; each call
        /// deserializes the master store again.
        /// </summary>
        private IIviConfigStore configStore;
        private IIviSessionFactory factory;
        /// <summary>
        /// Assigned by Activate from the module's logical name; until then it is null.
        /// </summary>
        private IIviDriver driver;

        /// <summary>
        /// The constructor sets this from the registry and throws when it would stay false.
        /// </summary>
        private bool m_bIVIConfigStore;
        /// <summary>
        /// Full name of the interop class that does not implement IIviDriver. It is empty when the
        /// assembly does not hold exactly two classes, and FindIsChildClassOrInterface treats empty
        /// as no child.
        /// </summary>
        private string m_childClassType;
        /// <summary>
        /// Full names of the interfaces that the child class implements; null when it implements
        /// none.
        /// </summary>
        private string[] m_childClassInterfaces;
        /// <summary>
        /// Name of the driver method whose return type is the child class or one of its interfaces.
        /// A call to it on the driver path stores its result as that thread's connector.
        /// </summary>
        private string m_connectorMethod;
        private string m_iviInteropLibrary;
        /// <summary>
        /// Directory path ending in a backslash, built by GetRegistryValues and used as the prefix
        /// of m_iviInteropLibrary.
        /// </summary>
        private string m_iviInteropPath;
        private string m_iviMasterLocation;
        private string m_iviSoftwareModule;

        /// <summary>
        /// Maps a managed thread id to the connector object returned on that thread; created lazily
        /// and accessed only under m_connectorLock.
        /// </summary>
        private Dictionary<int, object> m_iviConnectorDict;
        private readonly object m_connectorLock = new object();
        
        public Handler()
        {
            try
            {
                configStore = null;
                factory = null;
                driver = null;

                m_childClassType = "";
                m_childClassInterfaces = null;
                m_connectorMethod = "";
                
                m_iviInteropLibrary = "";
                m_iviInteropPath = "";
                m_iviMasterLocation = ""; 
                m_iviSoftwareModule = "";
                m_iviConnectorDict = null;

            }
            catch (Exception ex)
            {
                throw ex;
            }

            //
            // Check if IVI Configuration Store Server is valid
            //
            m_bIVIConfigStore = false;
            // A null or empty MasterStore value counts as no configuration store, and construction
            // fails with the message below.
            string iviConfigStrorePath = GetIVIMasterStorePath();
            if (iviConfigStrorePath != null && iviConfigStrorePath != "")
            {
                m_bIVIConfigStore = true;
            }

            if (!m_bIVIConfigStore)
            {
                string csMessage = "Invalid IVI Configuration Store File.\nPlease make sure IVI Shared Component is installed properly.";

                Exception e = new Exception(csMessage);
                throw e;
            }        
        }

        //
        // IHandler.Reset
        //
        public ulong Reset()
        {
            try
            {
                return 0;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //
        // IHandler.Init
        //
        public void Init(TCModule module, TCParameters parameterBlock)
        {
        }

        //
        // IHandler.Close
        //
        public void Close()
        {
            try
            {
                 
                // When Initialize never succeeded, Initialized is false and driver.Close is
                // skipped.
                if (driver.Initialized)
                {
                    driver.Close();
                }               
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //
        // IHandler.DeclareParms
        //
        public void DeclareParms(TCModule module, TCParameters parameterBlock)
        {
            try
            {
                if (!m_bIVIConfigStore)
                {
                    return;
                }
                //
                // declare private parameters
                //
                TCParameter parm = module.DeclarePrivateParameter("LogicalName", "CUtaString", "Auto-genearated logical name for the module");
                TCString parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                parm = module.DeclarePrivateParameter("DriverSession", "CUtaString", "Auto-genearated driver session for the module");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";
                 
                parm = module.DeclarePrivateParameter("HardwareAsset", "CUtaString", "Auto-genearated hardware asset for the module");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                parm = module.DeclarePrivateParameter("SoftwareModule", "CUtaString", "Define a software module for the module");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                parm = module.DeclarePrivateParameter("SupportedInstruments", "CUtaString", "Description on supported instruments");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                // Activate reads ResourceName and DriverSetup as strings and the six mode settings
                // below as integers, so these names and types must match the Constants it uses.
                parm = module.DeclareParameter(parameterBlock , "ResourceName", "CUtaString", "Define a Resource Name");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                parm = module.DeclareParameter(parameterBlock, "DriverSetup", "CUtaString", "Description for DriverSetup");
                parmValue = (TCString)parm.Data;
                parmValue.Value = "";

                
                // The defaults turn Cache and RangeCheck on (1) and the other four modes off (0).
                parm = module.DeclareParameter(parameterBlock, "Cache", "CUtaInt32", "Setting for Cache mode");
                TCInteger parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 1;

                parm = module.DeclareParameter(parameterBlock, "InterchangeCheck", "CUtaInt32", "Setting for Interchange Check mode");
                parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 0;

                parm = module.DeclareParameter(parameterBlock, "QueryInstrStatus", "CUtaInt32", "Setting for Query Instrument Status mode");
                parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 0;


                parm = module.DeclareParameter(parameterBlock, "RangeCheck", "CUtaInt32", "Setting for Range Check mode");
                parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 1;

                parm = module.DeclareParameter(parameterBlock, "RecordCoercions", "CUtaInt32", "Setting for Record Coercions mode");
                parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 0;

                parm = module.DeclareParameter(parameterBlock, "Simulate", "CUtaInt32", "Setting for Simulate mode");
                parmIntValue = (TCInteger)parm.Data;
                parmIntValue.Value = 0;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //
        // IHandler.Unload
        //
        public void Unload()
        {            
        }        

        //
        // IHandler.Deactivate
        //
        public void Deactivate()
        {
        }
        
        //
        // IHandler.ErrorMessage
        //
        public void ErrorMessage(long errorNum, string errorMsg)
        {
        }
        
        //
        // IHandler.Load
        //
        public void Load(TCModule module)
        {
        }

        //
        // IHandler.Activate
        //
        public void Activate(TCModule module, TCParameters parmBlock, TCInst inst, TCParameters privateParmBlock)
        {
            try
            {
                // The driver is opened here, where both parameter blocks are handed in.
                m_iviSoftwareModule = ((TCString)privateParmBlock[Constants.SoftwareModule].Data).Value;
                // GetIviInteropLibrary either returns true or throws, so GetChildClass runs
                // whenever an IVI registry key exists. Without that key, the child fields keep
                // whatever values they already had.
                if (GetRegistryValues() && GetIviInteropLibrary())
                {
                    GetChildClass();
                }

                factory = new IviSessionFactory();
                // The session factory resolves the logical name against the configuration store;
                // the interop lookup above does not feed into this call.
                driver = factory.CreateDriver(((TCString)privateParmBlock[Constants.LogicalName].Data).Value);
                string options = "";
                // With the defaults and an empty DriverSetup, options becomes "Cache=1,
                // InterchangeCheck=0, QueryInstrStatus=0, RangeCheck=1, RecordCoercions=0,
                // Simulate=0, DriverSetup=".
                foreach (string flag in new[] { Constants.Cache, Constants.InterchangeCheck, Constants.QueryInstrStatus, Constants.RangeCheck, Constants.RecordCoercions, Constants.Simulate })
                {
                    options += flag + "=" + ((TCInteger)parmBlock[flag].Data).Value + ", ";
                }
                options += Constants.DriverSetup + "=" + ((TCString)parmBlock[Constants.DriverSetup].Data).Value;
                // The two false arguments are IIviDriver.Initialize's IdQuery and Reset, so the
                // instrument is neither queried for identity nor reset.
                driver.Initialize(((TCString)parmBlock[Constants.ResourceName].Data).Value, false, false, options);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //
        // IHandlerEx.ExecuteDotNetMethod
        //
        public object ExecuteDotNetMethod(object pMethodInfo, ref object[] parameters)
        {
            // The thread id keys the connector map, so a connector is found only on the thread
            // where the connector method ran.
            int iThread = Thread.CurrentThread.ManagedThreadId;

            dynamic pDynamicObject = null;
            try
            {
                MethodInfo pMethod = (MethodInfo)pMethodInfo;
                string methodName = pMethod.Name;
                string methodTypeName = pMethod.DeclaringType.FullName;
                bool isInterface = pMethod.DeclaringType.IsInterface;
                bool isChildMethod = FindIsChildClassOrInterface(pMethod);

                string driverTypeName = driver.GetType().FullName;                
                // A COM runtime callable wrapper reports its type as System.__ComObject.
                // MethodInfo.Invoke rejects a target that is not an instance of the method's
                // declaring class, so a class method is first mapped to the matching interface
                // method.
                if (driverTypeName == "System.__ComObject" && !isInterface && !isChildMethod)
                {
                    MethodInfo interfaceMethod = GetTheInterfaceMethodInfo(pMethod);
                    if (interfaceMethod != null)
                    {
                        pDynamicObject = interfaceMethod.Invoke(driver, parameters); 
                    }
                    else
                    {
                        string message = string.Format("Unable to find the equivalent method for {0} in class {1}", methodName, methodTypeName);
                        throw new Exception(message);
                    }
                }
                else if (isChildMethod)
                {
                    // The connector is the object returned earlier on this thread by the driver's
                    // connector method.
                    dynamic iviConnector = GetConnectorPointer(iThread);
                    if (iviConnector != null)
                    {
                        // Class methods of the child are mapped to its interfaces just as in the
                        // COM branch. When no mapping is found, or the method already belongs to
                        // an interface, pMethod is invoked directly.
                        MethodInfo childMethod = isInterface ? null : GetTheInterfaceMethodInfo(pMethod);
                        pDynamicObject = (childMethod ?? pMethod).Invoke(iviConnector, parameters);
                    }
                    else
                    {
                        string message = string.Format("Connector Method {0} is not called yet", m_connectorMethod);
                        throw new Exception(message);
                    }
                }
                else
                {
                    pDynamicObject = pMethod.Invoke(driver, parameters);
                    // Only this branch records a connector. A later call on the same thread
                    // replaces the stored object, and an empty m_connectorMethod never matches a
                    // method name.
                    if (methodName == m_connectorMethod)
                    {
                        SetConnectorPointer(iThread, pDynamicObject);
                    } 
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return pDynamicObject; 
        }

        /// <summary>
        /// Finds the interface method that corresponds to a class method, or returns null. The
        /// first pass handles names of the form interface name, one separator character, then
        /// member name; the second pass looks the whole name up on each implemented interface.
        /// </summary>
        private MethodInfo GetTheInterfaceMethodInfo(MethodInfo pMethod)
        {
            MethodInfo interfaceMethodInfo = null;
            bool bFound = false;

            string methodName = pMethod.Name;
            int len = methodName.Length;

            Type[] interfaces = pMethod.DeclaringType.GetInterfaces();
            foreach (Type subInterface in interfaces)
            {
                string subInterfaceName = subInterface.Name;
                int subLen = subInterfaceName.Length;

                int iPos = methodName.IndexOf(subInterfaceName);
                if (iPos == 0)
                {
                    // For an interface "IDevice" (7 characters) and a method "IDevice_Reset" (13
                    // characters), subLen1 is 13 - 7 - 1 = 5, and Substring(8, 5) gives "Reset".
                    int subLen1 = len - subLen - 1;
                    if (subLen1 > 0)
                    {
                        string functionName = methodName.Substring(subLen + 1, subLen1);
                        MethodInfo subMethodInfo = subInterface.GetMethod(functionName);
                        if (subMethodInfo != null)
                        {
                            interfaceMethodInfo = subMethodInfo;
                            bFound = true;
                            break;
                        }
                    }
                }
            }

            // Used when no interface name prefixes the method name, or when the stripped member
            // name is not found on that interface.
            if (!bFound)
            {
                foreach (Type subInterface in interfaces)
                {
                    MethodInfo subMethodInfo = subInterface.GetMethod(methodName);
                    if (subMethodInfo != null)
                    {
                        interfaceMethodInfo = subMethodInfo;
                        bFound = true;
                        break;
                    }
                }                
            }            
            
            return interfaceMethodInfo;
        }
    

        /// <summary>
        /// Returns false when neither the Wow6432Node IVI key nor the native IVI key exists;
        /// otherwise it sets m_iviInteropPath and returns true.
        /// </summary>
        private bool GetRegistryValues()
        {
            RegistryKey lmKey = Registry.LocalMachine;
            RegistryKey iviKey = lmKey.OpenSubKey("SOFTWARE\\Wow6432Node\\IVI");
            if (iviKey == null)
            {
                iviKey = lmKey.OpenSubKey("SOFTWARE\\IVI");
            }
            if (iviKey != null)
            {
                // The root directory is joined without a separator, so its stored value has to end
                // with a backslash for the path to be valid.
                String iviStandardRootDir = iviKey.GetValue("IviStandardRootDir").ToString();
                m_iviInteropPath = iviStandardRootDir + "Bin\\Primary Interop Assemblies\\"; 
                return true;
            }
            return false;
        }

        /// <summary>
        /// Reads the MasterStore value from the Wow6432Node view first. If that key exists, its
        /// value is returned even when it is null, and the native key is not checked.
        /// </summary>
        private string GetIVIMasterStorePath()
        {
            
            //
            // For 32-bit
            //
            String path = "SOFTWARE\\Wow6432Node\\IVI\\ConfigurationServer";

            RegistryKey lmKey = Registry.LocalMachine;
            RegistryKey configServerKey = lmKey.OpenSubKey(path);
            if (configServerKey != null)
            {
                return (string)configServerKey.GetValue("MasterStore");
            }

            //
            // For 64-bit
            //
            path = "SOFTWARE\\IVI\\ConfigurationServer";

            configServerKey = lmKey.OpenSubKey(path);
            if (configServerKey != null)
            {
                return (string)configServerKey.GetValue("MasterStore");
            }            
            
            return null;
        }

        /// <summary>
        /// Resolves m_iviSoftwareModule to the path of its interop assembly. If no module matches,
        /// or the ProgID has no dot after its first character, m_iviInteropLibrary keeps its
        /// previous value.
        /// </summary>
        private bool GetIviInteropLibrary()
        {       
            try
            {
                if (configStore == null)
                {
                    configStore = new IviConfigStoreClass();
                }

                m_iviMasterLocation = configStore.MasterLocation;
                // Deserializing loads the current store contents before the software modules are
                // read.
                configStore.Deserialize(m_iviMasterLocation);

                IviSoftwareModuleCollection iviSfwModuleCollection = configStore.SoftwareModules;

                IviSoftwareModule iviModule = null;
                string iviModuleName = "";
                string progId = "";

                // The collection is indexed from 1 through Count.
                for (int i = 1; i <= iviSfwModuleCollection.Count; i++)
                {
                    iviModule = iviSfwModuleCollection[i];
                    iviModuleName = iviModule.Name.ToString();

                    if (iviModuleName == m_iviSoftwareModule)
                    {
                        progId = iviModule.ProgID;                    
                        break;
                    }
                }

                if (progId != "")
                {
                    int iPos = progId.IndexOf('.');
                    if ( iPos > 0)
                    {
                        // For a ProgID "Abc.Driver", libraryName is "Abc", and the path becomes
                        // m_iviInteropPath followed by the fixed prefix, "Abc" and ".Interop.dll".
                        string libraryName = progId.Substring(0, iPos);

                        m_iviInteropLibrary = m_iviInteropPath + "Agilent." + libraryName + ".Interop.dll";
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            
            return true;
        }

        /// <summary>
        /// Inspects the interop assembly and records the child class, its interfaces and the
        /// connector method. All three fields are cleared first, so an assembly without exactly two
        /// classes leaves child dispatch switched off.
        /// </summary>
        private void GetChildClass()
        {
            m_childClassType = "";
            m_childClassInterfaces = null;
            m_connectorMethod = "";

            string iviDriverInterface = "";

            try
            {
                Assembly assembly = Assembly.LoadFrom(m_iviInteropLibrary);
                Type[] ivi_class = assembly.GetTypes();
                List<Type> realClass = new List<Type>();
                for (int i = 0; i < ivi_class.Length; i++)
                {
                    Type ivi_subclass = ivi_class[i];
                    if (ivi_subclass.IsClass)
                    {
                        realClass.Add(ivi_subclass);
                    }
                }

                // The roles are only decided when the assembly defines exactly two classes: one
                // that implements IIviDriver and one that does not.
                if (realClass.Count == 2)
                {
                    for (int i = 0; i < 2; i++)
                    {
                        Type[] iviInterfaces = realClass[i].GetInterfaces();
                        int j = 0;
                        for ( j = 0; j < iviInterfaces.Length; j++)
                        {
                            if (string.Compare(iviInterfaces[j].Name, "IIviDriver") == 0)
                            {
                                iviDriverInterface = realClass[i].FullName;
                                break;
                            }
                        }

                        // When j reaches the end of the array, this class has no IIviDriver
                        // interface and becomes the child.
                        if (j == iviInterfaces.Length)
                        {
                            m_childClassType = realClass[i].FullName;
                            // The loop stops early only when the driver class has already been
                            // found; otherwise it goes on to the second class.
                            if (iviDriverInterface != "")
                            {
                                break;
                            }
                        }
                    }

                    Type childClass = assembly.GetType(m_childClassType);
                    Type[] childInterfaces = childClass.GetInterfaces();

                    int numberOfChildInterfaces = childInterfaces.Length;
                    if (numberOfChildInterfaces > 0)
                    {
                        m_childClassInterfaces = new string[numberOfChildInterfaces];
                        int iChild=0;
                        foreach (Type childInterface in childInterfaces)
                        {
                            string childInterfaceFullName = childInterface.FullName;
                            m_childClassInterfaces.SetValue(childInterfaceFullName, iChild);
                            iChild++;
                        }
                    }
               
                    // iviDriverInterface holds the full name of the class that implements
                    // IIviDriver, so these are that class's public methods.
                    Type iviDriver = assembly.GetType(iviDriverInterface);
                    MethodInfo[] methodInfo = iviDriver.GetMethods();
                    for (int iMethod = 0; iMethod < methodInfo.Length; iMethod++)
                    {
                        MethodInfo subMethodInfo = methodInfo[iMethod];
                        string returnTypeName = subMethodInfo.ReturnType.FullName;
                        // The first method in GetMethods order whose return type names the child
                        // class or one of its interfaces becomes the connector method.
                        if (string.Compare(returnTypeName, m_childClassType) == 0)
                        {
                            m_connectorMethod = subMethodInfo.Name;
                            break;
                        }
                        else
                        {
                            for (int iInterface = 0; iInterface < m_childClassInterfaces.Length; iInterface++)
                            {
                                if (string.Compare(returnTypeName, m_childClassInterfaces[iInterface]) == 0)
                                {
                                    m_connectorMethod = subMethodInfo.Name;
                                    // Setting iMethod to the array length ends the outer loop
                                    // after the inner break.
                                    iMethod = methodInfo.Length;
                                    break;
                                }
                            }
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Returns true when the method is declared on the child class or on one of its interfaces;
        /// returns false whenever no child class is known.
        /// </summary>
        private bool FindIsChildClassOrInterface(MethodInfo pMethod)
        {
            if (m_childClassType != "")
            {
                string methodType = pMethod.DeclaringType.FullName;
                if (methodType == m_childClassType)
                {
                    return true;
                }

                if (m_childClassInterfaces != null)
                {
                    foreach (string interfaceName in m_childClassInterfaces)
                    {
                        if (methodType == interfaceName)
                        {
                            return true;
                        }
                    }
                }
            }
             
            return false;
        }

        /// <summary>
        /// Stores the connector for a thread under the lock; an existing entry for that thread is
        /// overwritten.
        /// </summary>
        private void SetConnectorPointer(int ithread, dynamic dynamicobject)
        {
            lock (m_connectorLock)
            {
                if (m_iviConnectorDict == null)
                {
                    m_iviConnectorDict = new Dictionary<int, dynamic>();
                }
                if (m_iviConnectorDict.ContainsKey(ithread))
                {
                    m_iviConnectorDict[ithread] = dynamicobject;
                    return;
                }
                m_iviConnectorDict.Add(ithread, dynamicobject);
            }
 
        }

        /// <summary>
        /// Returns the thread's connector, or null when none has been stored for it.
        /// </summary>
        private dynamic GetConnectorPointer(int ithread)
        {
            dynamic dynamicObject = null;
            lock (m_connectorLock)
            {
                if ((m_iviConnectorDict != null)&&(m_iviConnectorDict.ContainsKey(ithread)))
                {
                    dynamicObject = m_iviConnectorDict[ithread];
                }
            }

            return dynamicObject;
        }

 
    }
}
