/*
 * Sink with a cookie zeroed at construction; COM reaches it only through its interfaces, and the
 * type library hides it.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __RangeArrayEditor_SinkHelper : __RangeArrayEditor
    {
        public int m_dwCookie;

        internal __RangeArrayEditor_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
}
