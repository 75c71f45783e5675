/*
 * Routes six parameter-block events from a COM source to .NET delegates. Each add_ call resolves
 * the connection point through Init if needed, creates a new sink helper with one delegate set,
 * advises it and records its cookie in a list shared by all six events. Each remove_ call finds an
 * equal delegate for its event, unadvises that helper, and releases the connection point once the
 * list held a single helper. Every list and connection-point change happens under a lock on the
 * provider, so add and remove calls from different threads do not interleave.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __ParmBlockEditor_SinkHelper : __ParmBlockEditor
	{
		/// <summary>
		/// Only one of the six delegates is set per helper, by whichever add_ method created it, so
		/// the sink methods for the other five events find null and return without effect.
		/// </summary>
		public __ParmBlockEditor_ParameterSelectedEventHandler m_ParameterSelectedDelegate;
		public __ParmBlockEditor_ParameterChangedEventHandler m_ParameterChangedDelegate;
		public __ParmBlockEditor_ParameterRemovedEventHandler m_ParameterRemovedDelegate;
		public __ParmBlockEditor_ParameterCreatedEventHandler m_ParameterCreatedDelegate;
		public __ParmBlockEditor_ParameterRenamedEventHandler m_ParameterRenamedDelegate;
		public __ParmBlockEditor_EditingModeChangedEventHandler m_EditingModeChangedDelegate;
		/// <summary>
		/// Cookie returned by IConnectionPoint.Advise for this helper; remove_ methods pass it to
		/// Unadvise, so it must stay unchanged while the helper is connected.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// The null check also covers the short window in add_ between Advise and the delegate
		/// assignment, when an incoming event finds no delegate and is dropped.
		/// </summary>
		public void ParameterSelected(ref string A_1, ref string A_2)
		{
			if (m_ParameterSelectedDelegate != null)
			{
				m_ParameterSelectedDelegate(ref A_1, ref A_2);
				return;
			}
		}
		public void ParameterChanged(ref string A_1, ref string A_2)
		{
			if (m_ParameterChangedDelegate != null)
			{
				m_ParameterChangedDelegate(ref A_1, ref A_2);
				return;
			}
		}
		public void ParameterRemoved(ref string A_1, ref string A_2)
		{
			if (m_ParameterRemovedDelegate != null)
			{
				m_ParameterRemovedDelegate(ref A_1, ref A_2);
				return;
			}
		}
		public void ParameterCreated(ref string A_1, ref string A_2)
		{
			if (m_ParameterCreatedDelegate != null)
			{
				m_ParameterCreatedDelegate(ref A_1, ref A_2);
				return;
			}
		}
		/// <summary>
		/// Renamed events carry three strings where the other parameter events carry two; all are
		/// passed by ref, so a handler's assignments reach the caller of this method.
		/// </summary>
		public void ParameterRenamed(ref string A_1, ref string A_2, ref string A_3)
		{
			if (m_ParameterRenamedDelegate != null)
			{
				m_ParameterRenamedDelegate(ref A_1, ref A_2, ref A_3);
				return;
			}
		}
		/// <summary>
		/// The four flags go to the handler by ref, so a handler can change them and the caller of
		/// this method sees the new values.
		/// </summary>
		public void EditingModeChanged(ref bool editingName, ref bool editingValue, ref bool editingType, ref bool editingDescription)
		{
			if (m_EditingModeChangedDelegate != null)
			{
				m_EditingModeChangedDelegate(ref editingName, ref editingValue, ref editingType, ref editingDescription);
				return;
			}
		}
		internal __ParmBlockEditor_SinkHelper()
		{
			m_dwCookie = 0;
			m_ParameterSelectedDelegate = null;
			m_ParameterChangedDelegate = null;
			m_ParameterRemovedDelegate = null;
			m_ParameterCreatedDelegate = null;
			m_ParameterRenamedDelegate = null;
			m_EditingModeChangedDelegate = null;
		}
	}
	internal sealed partial class __ParmBlockEditor_EventProvider : __ParmBlockEditor_Event, IDisposable
	{
		/// <summary>
		/// Created with trackResurrection false; once the source is collected, Target returns null
		/// and a later Init cannot reach the connection point.
		/// </summary>
		private WeakReference m_wkConnectionPointContainer;
		/// <summary>
		/// One entry per successful add_ call across all six events, not per event, which is why
		/// remove_ methods release the connection point only when the whole list held one helper.
		/// Null before the first add_ and again after the last remove_.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null until the first add_ and again after the last helper is removed; add_ methods test
		/// it to decide whether Init must run again.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// add_ methods call this under the lock whenever the connection point is null. It resolves
		/// the connection point from the container by a fixed interface GUID and starts a new empty
		/// helper list, so it must run before any helper is added.
		/// </summary>
		private void Init()
		{
			IConnectionPoint connectionPoint = null;
			System.Guid guid = new System.Guid(new byte[] { 113, 9, 132, 85, 21, 244, 177, 69, 191, 203, 11, 185, 226, 82, 167, 69 });
			IConnectionPointContainer connectionPointContainer = (IConnectionPointContainer)(m_wkConnectionPointContainer.Target);
			connectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		/// <summary>
		/// Adding the same handler twice advises two separate helpers, and each needs its own
		/// remove_ call. If Advise throws, the helper is not added to the list and the handler
		/// stays unsubscribed.
		/// </summary>
		public void add_ParameterSelected(__ParmBlockEditor_ParameterSelectedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ParameterSelectedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		/// <summary>
		/// Removes only the first helper whose delegate equals handler and Unadvises its cookie. A
		/// handler that was never added is ignored, as is any remove before the first add, when the
		/// list is null.
		/// </summary>
		public void remove_ParameterSelected(__ParmBlockEditor_ParameterSelectedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					// count is taken before RemoveAt and the loop breaks right after a removal, so
					// the shrinking list never throws off the index.
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							if ((helper.m_ParameterSelectedDelegate != null) && ((helper.m_ParameterSelectedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								// Example: with one helper for ParameterSelected and one for
								// ParameterChanged, count is 2, so removing either keeps the
								// connection point. Removing the remaining one sees count 1,
								// releases the connection point and nulls the list, and the next
								// add_ runs Init again.
								if (count <= 1)
								{
									// Releases the runtime callable wrapper for the connection
									// point after the last Unadvise, so the provider holds no
									// reference to it while no handlers are attached.
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
								continue;
							}
							break;
						}
					}
				}
			}
		}
		public void add_ParameterChanged(__ParmBlockEditor_ParameterChangedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ParameterChangedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		public void remove_ParameterChanged(__ParmBlockEditor_ParameterChangedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							// Delegate.Equals compares target and method, so a newly constructed
							// delegate for the same method on the same object still matches the
							// one that was added.
							if ((helper.m_ParameterChangedDelegate != null) && ((helper.m_ParameterChangedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
								continue;
							}
							break;
						}
					}
				}
			}
		}
		public void add_ParameterRemoved(__ParmBlockEditor_ParameterRemovedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ParameterRemovedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		public void remove_ParameterRemoved(__ParmBlockEditor_ParameterRemovedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							if ((helper.m_ParameterRemovedDelegate != null) && ((helper.m_ParameterRemovedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								// Unadvise runs after RemoveAt; if it throws, the helper is
								// already gone from the list, and the exception leaves the lock
								// released.
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
                                continue;
                            }
                            break;
                        }
                    }
                }
            }
        }
		public void add_ParameterCreated(__ParmBlockEditor_ParameterCreatedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ParameterCreatedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		public void remove_ParameterCreated(__ParmBlockEditor_ParameterCreatedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							if ((helper.m_ParameterCreatedDelegate != null) && ((helper.m_ParameterCreatedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
								continue;
							}
							break;
						}
					}
				}
			}
		}
		public void add_ParameterRenamed(__ParmBlockEditor_ParameterRenamedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_ParameterRenamedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		public void remove_ParameterRenamed(__ParmBlockEditor_ParameterRenamedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							if ((helper.m_ParameterRenamedDelegate != null) && ((helper.m_ParameterRenamedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
								continue;
							}
							break;
						}
					}
				}
			}
		}
		/// <summary>
		/// EditingModeChanged subscribers share the connection point and helper list with the
		/// parameter events, so a subscription here also raises count and keeps the connection
		/// point alive when parameter handlers are removed.
		/// </summary>
		public void add_EditingModeChanged(__ParmBlockEditor_EditingModeChangedEventHandler handler)
		{
			__ParmBlockEditor_SinkHelper helper;
			int cookie;
			lock (this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				helper = new __ParmBlockEditor_SinkHelper();
				cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_EditingModeChangedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}
		public void remove_EditingModeChanged(__ParmBlockEditor_EditingModeChangedEventHandler handler)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (index < count)
					{
						while (true)
						{
							__ParmBlockEditor_SinkHelper helper = (__ParmBlockEditor_SinkHelper)(m_aEventSinkHelpers[index]);
							if ((helper.m_EditingModeChangedDelegate != null) && ((helper.m_EditingModeChangedDelegate).Equals(handler)))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
							if (index < count)
							{
								continue;
							}
							break;
						}
					}
				}
			}
		}
		/// <summary>
		/// connectionPointContainer must implement IConnectionPointContainer or the cast throws InvalidCastException
		/// here.
		/// </summary>
		public __ParmBlockEditor_EventProvider(object connectionPointContainer)
		{
			// Only the weak reference is stored; the connection point is not looked up until the
			// first add_ call.
			m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)(connectionPointContainer), false);
		}
		public void Dispose()
		{
			// Finalize is invoked through reflection on this instance, then SuppressFinalize stops
			// the garbage collector from running it again later.
			typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
}
