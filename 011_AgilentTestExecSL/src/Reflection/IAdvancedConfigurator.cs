/*
 * Declares a dual COM interface whose single Show method takes an integer handle and returns a
 * bool.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Agilent.TestExecSL.Reflection
{
    [GuidAttribute("767A53CE-1E00-4b57-8FA6-C255485B5095")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface IAdvancedConfigurator
    {
        bool Show(int hParmBlock);
    }
}
