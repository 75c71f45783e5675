/*
 * Supplies the sink class and the provider for one COM event source. The provider keeps the source
 * object only through a weak reference. On Init it asks the source for the connection point that
 * matches a fixed interface GUID, then starts an empty list for sink helpers. The sink helper
 * holds no handlers here, only a cookie that starts at zero.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __Int32Editor_SinkHelper : __Int32Editor
	{
		public int m_dwCookie;
		internal __Int32Editor_SinkHelper()
		{
			m_dwCookie = 0;
		}
	}
	internal sealed partial class __Int32Editor_EventProvider : __Int32Editor_Event, IDisposable
	{
		/// <summary>
		/// Weak, so the provider does not keep the source object alive; if the source has been
		/// collected, Target is null in Init and the FindConnectionPoint call throws.
		/// </summary>
		private WeakReference m_wkConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
		private IConnectionPoint m_ConnectionPoint;
		private void Init()
		{
			IConnectionPoint connectionPoint = null;
			System.Guid guid = new System.Guid(new byte[] { 55, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });
			IConnectionPointContainer connectionPointContainer = (IConnectionPointContainer)(m_wkConnectionPointContainer.Target);
			connectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		public __Int32Editor_EventProvider(object connectionPointContainer)
		{
			m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer)(connectionPointContainer), false);
		}
		public void Dispose()
		{
			typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
}
