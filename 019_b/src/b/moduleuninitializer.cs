/*
 * Keeps one process-wide stack of event handlers and runs all of them when the current application
 * domain unloads or the process exits. The static constructor creates the lock and then the single
 * instance, whose constructor subscribes to both events. AddHandler prepares each delegate and
 * pushes it under the same lock that the unload handler holds while it runs.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Security;

namespace b
{
    internal class ModuleUninitializer : Stack
    {
        [SecuritySafeCritical]
        internal void AddHandler(EventHandler handler)
        {
            lock (@lock)
            {
                // Prepares the delegate ahead of time so that it can run during unload without
                // further preparation.
                RuntimeHelpers.PrepareDelegate(handler);
                Push(handler);
            }
        }

        [SecurityCritical]
        static ModuleUninitializer()
        {
            @lock = new object();
            _ModuleUninitializer = new ModuleUninitializer();
        }

        private static object @lock;

        [SecuritySafeCritical]
        private ModuleUninitializer()
            : base()
        {
            EventHandler handler = new EventHandler(this.SingletonDomainUnload);
            AppDomain.CurrentDomain.DomainUnload += handler;
            AppDomain.CurrentDomain.ProcessExit += handler;
        }

        [PrePrepareMethod]
        [SecurityCritical]
        private void SingletonDomainUnload(object source, EventArgs arguments)
        {
            lock (@lock)
            {
                // Stack enumeration starts at the top, so handlers run in reverse order of
                // registration.
                foreach (EventHandler handler in this)
                {
                    handler(source, arguments);
                }
            }
        }

        internal static ModuleUninitializer _ModuleUninitializer;
    }
}
