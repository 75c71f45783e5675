using System;
using System.IO;
using System.Reflection;
using System.Runtime.Remoting.Lifetime;

internal partial class DotNetActionDomain
{
    /// <summary>
    /// The one action domain of the process; it is made on first use.
    /// </summary>
    public static DotNetActionDomain GetInstance()
    {
        lock (s_singletonLock)
        {
            if (s_instance == null)
            {
                s_instance = new DotNetActionDomain();
            }
            return s_instance;
        }
    }

    /// <summary>
    /// Makes the AppDomain the actions run in on first use, with its manager, which asks this object
    /// for the assemblies the actions need and the domain cannot find itself.
    /// </summary>
    protected AppDomain GetActionAppDomain()
    {
        lock (m_lock)
        {
            if (m_actionAppDomain == null)
            {
                AppDomainSetup setup = new AppDomainSetup();
                setup.ApplicationBase = Path.GetDirectoryName(typeof(DotNetActionDomain).Assembly.Location);
                m_actionAppDomain = AppDomain.CreateDomain("DotNetActionDomain", null, setup);
                Type managerType = typeof(UtaActionDomainManager);
                m_domainManager = (UtaActionDomainManager)m_actionAppDomain.CreateInstanceAndUnwrap(managerType.Assembly.FullName, managerType.FullName);
                m_domainManager.HardwareModuleFinder = this;
            }
            return m_actionAppDomain;
        }
    }

    /// <summary>
    /// Renews a sponsored lease by two to three minutes; the random part keeps the leases from all
    /// running out at once.
    /// </summary>
    public TimeSpan Renewal(ILease lease)
    {
        lock (m_lock)
        {
            return TimeSpan.FromSeconds(120 + m_renewalRand.Next(60));
        }
    }

    /// <summary>
    /// Path of an assembly of that name already loaded in this domain, or null.
    /// </summary>
    public string FindAssembly(string assemblyName)
    {
        string name = new AssemblyName(assemblyName).Name;
        foreach (Assembly asm in AppDomain.CurrentDomain.GetAssemblies())
        {
            if (!asm.IsDynamic && String.Compare(asm.GetName().Name, name, StringComparison.OrdinalIgnoreCase) == 0 && asm.Location.Length > 0)
            {
                return asm.Location;
            }
        }
        return null;
    }
}
