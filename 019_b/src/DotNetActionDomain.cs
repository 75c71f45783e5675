/*
 * Creates helper objects inside a separate application domain and returns them to the caller as
 * MarshalByRefObject references. CreateAndSponserNewInstance turns a Type into its assembly and
 * type names and asks the domain returned by GetActionAppDomain to create and unwrap an instance
 * of it. CreateActionCalloutHelper uses this path for UtaActionCall.
 */
using System;
using System.Reflection;
using System.Security;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;

using System.Runtime.Remoting.Lifetime;
using System.Security.Policy;
using Agilent.TestExecSL.Interop.tcobjects;
using System.Security.Cryptography.X509Certificates;

internal partial class DotNetActionDomain : MarshalByRefObject, ISponsor, IUtaHardwareModuleFinder
{
    private static DotNetActionDomain s_instance = null;
    private static object s_singletonLock = new object();

    private System.Random m_renewalRand;

    protected AppDomain m_actionAppDomain;
    protected object m_lock;

    protected UtaActionDomainManager m_domainManager;

    protected DotNetActionDomain() : base()
    {
        m_renewalRand = new System.Random();
        m_actionAppDomain = null;
        m_lock = new Object();
        m_domainManager = null;
    }

    protected MarshalByRefObject CreateAndSponserNewInstance(Type instanceType)
    {
        string assemblyName;
        string typeName;

        // Names are used rather than the Type itself, because CreateInstance takes names and loads
        // the type in the target domain.
        assemblyName = instanceType.Assembly.FullName;
        typeName = instanceType.FullName;

        // The "as" cast yields null rather than throwing when the unwrapped object is not a
        // MarshalByRefObject.
        return GetActionAppDomain().CreateInstance(assemblyName, typeName).Unwrap() as MarshalByRefObject;
    }

    protected void ReleaseSponsorship(MarshalByRefObject pRemoteObject)
    {
    }

    public UtaActionCall CreateActionCalloutHelper()
    {
        Type objType = typeof(UtaActionCall);
        return CreateAndSponserNewInstance(objType) as UtaActionCall;
    }
    public void ReleaseActionCalloutHelper(UtaActionCall pActionCallHelper)
    {
    }

}
