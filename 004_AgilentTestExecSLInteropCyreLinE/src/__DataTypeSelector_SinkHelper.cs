/*
 * Event sink that forwards Change, KeyDown and KeyPress calls to optional delegates, passing every
 * argument by reference; a delegate left null turns that event into a no-op.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class __DataTypeSelector_SinkHelper : __DataTypeSelector
    {
        public __DataTypeSelector_ChangeEventHandler m_ChangeDelegate;
        public __DataTypeSelector_KeyDownEventHandler m_KeyDownDelegate;
        public __DataTypeSelector_KeyPressEventHandler m_KeyPressDelegate;
        public int m_dwCookie;

        /// <summary>
        /// The handler receives newClass by reference, so a value it assigns is what the caller
        /// sees after the call returns.
        /// </summary>
        public void Change(ref string newClass)
        {
            if (this.m_ChangeDelegate != null)
            {
                this.m_ChangeDelegate(ref newClass);
            }
        }

        /// <summary>
        /// All delegates start null and the cookie at zero, so each event does nothing until a
        /// delegate field is set.
        /// </summary>
        internal __DataTypeSelector_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_KeyDownDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_ChangeDelegate = null;
        }

        public void KeyDown(ref short keyCode, ref short shift)
        {
            if (this.m_KeyDownDelegate != null)
            {
                this.m_KeyDownDelegate(ref keyCode, ref shift);
            }
        }

        public void KeyPress(ref short keyAscii)
        {
            if (this.m_KeyPressDelegate != null)
            {
                this.m_KeyPressDelegate(ref keyAscii);
            }
        }
    }
}
