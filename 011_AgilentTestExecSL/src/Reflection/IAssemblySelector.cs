/*
 * Declares a dual COM contract whose Show takes an assembly name and a flag and returns bool. Its
 * three properties expose an assembly name and two added directory paths.
 */
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("1F51CA7E-FD17-47cc-9CC1-EB6E6FC95D66")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface IAssemblySelector
    {
        bool Show(string assemblyName, bool showDriverPaths);
        string AssemblyName { get; }
        string AddedSysDirPath { get; }
        string AddedTpDirPath { get; }
    }
}
