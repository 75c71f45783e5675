/*
 * Keeps a weak link to a COM object that exposes connection points; Init asks it for the
 * connection point of one event interface, given by ID, and starts an empty sink-helper list.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class __InstEditor_EventProvider : __InstEditor_Event, IDisposable
    {
        private WeakReference m_wkConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        public __InstEditor_EventProvider(object connectionPointContainer)
        {
            // Throws InvalidCastException unless the argument implements
            // IConnectionPointContainer; the weak link does not keep that object alive.
            this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) connectionPointContainer, false);
        }

        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }

        private void Init()
        {
            IConnectionPoint point;
            // Init needs the container still alive, or Target is null and the lookup call fails.
            Guid guid = new Guid("0d629a49-db5d-11d4-91a3-0010b5481257");
            ((IConnectionPointContainer) this.m_wkConnectionPointContainer.Target).FindConnectionPoint(ref guid, out point);
            this.m_ConnectionPoint = point;
            this.m_aEventSinkHelpers = new ArrayList();
        }
    }
}
