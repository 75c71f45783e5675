/*
 * Sink with a cookie zeroed at construction; COM reaches it only through its interfaces, and the
 * type library hides it.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class __PointEditor_SinkHelper : __PointEditor
    {
        public int m_dwCookie;

        internal __PointEditor_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
}
