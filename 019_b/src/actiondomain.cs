/*
 * Declares a lookup for assembly locations and a remotable domain manager. The constructor hooks
 * assembly resolution for the current domain, and the finder is supplied through a write-only
 * property.
 */
using Agilent.TestExecSL.Interop.tcobjects;
using System;

using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Lifetime;

using System.Security;
using System.Security.Policy;


interface IUtaHardwareModuleFinder
{
    string FindAssembly(string assemblyName);
}

partial class UtaActionDomainManager : MarshalByRefObject
{
    private IUtaHardwareModuleFinder m_moduleFinder;

    public UtaActionDomainManager()
        : base()
    {
        AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(this.AssemblyResolver);
    }
    public override Object InitializeLifetimeService()
    {
        ILease lease = base.InitializeLifetimeService() as ILease;
        // Lease settings can only be changed while the lease is still in its initial state.
        if (lease.CurrentState == LeaseState.Initial)
            lease.InitialLeaseTime = TimeSpan.Zero;

        return lease;
    }
    public void CleanupDomain()
    {
        GC.Collect();
    }
    public IUtaHardwareModuleFinder HardwareModuleFinder
    {
        set
        {
            m_moduleFinder = value;
        }
    }

}
