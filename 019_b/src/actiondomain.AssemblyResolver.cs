using System;
using System.Reflection;

partial class UtaActionDomainManager
{
    /// <summary>
    /// Loads an assembly the action domain cannot find from the path the module finder gives.
    /// </summary>
    private Assembly AssemblyResolver(object sender, ResolveEventArgs args)
    {
        if (m_moduleFinder == null)
        {
            return null;
        }
        string path = m_moduleFinder.FindAssembly(args.Name);
        if (path == null)
        {
            return null;
        }
        return Assembly.LoadFrom(path);
    }
}
