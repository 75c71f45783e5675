/*
 * Sink with a cookie zeroed at construction; COM reaches it only through its interfaces, and the
 * type library hides it.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class __ComplexEditor_SinkHelper : __ComplexEditor
    {
        public int m_dwCookie;

        internal __ComplexEditor_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
}
