/*
 * Receives five COM events for a data editor and forwards each to a delegate field. Each sink
 * method checks its delegate and does nothing when it is null, so a helper with only one delegate
 * set ignores the other four events. The public cookie field starts at zero and is left for the
 * caller to set.
 */
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __DataEditor_SinkHelper : __DataEditor
	{
		public __DataEditor_HideEditEventHandler m_HideEditDelegate;
		public __DataEditor_ShowEditEventHandler m_ShowEditDelegate;
		public __DataEditor_AcceptEditEventHandler m_AcceptEditDelegate;
		public __DataEditor_CancelEditEventHandler m_CancelEditDelegate;
		public __DataEditor_BeginEditEventHandler m_BeginEditDelegate;
		public int m_dwCookie;
		public void HideEdit(int dataHandle)
		{
			if (m_HideEditDelegate != null)
			{
				m_HideEditDelegate(dataHandle);
				return;
			}
		}
		public void ShowEdit(int dataHandle)
		{
			if (m_ShowEditDelegate != null)
			{
				m_ShowEditDelegate(dataHandle);
				return;
			}
		}
		public void AcceptEdit(int dataHandle)
		{
			if (m_AcceptEditDelegate != null)
			{
				m_AcceptEditDelegate(dataHandle);
				return;
			}
		}
		/// <summary>
		/// Unlike the other four events, CancelEdit carries no data handle, so its delegate takes
		/// no arguments.
		/// </summary>
		public void CancelEdit()
		{
			if (m_CancelEditDelegate != null)
			{
				m_CancelEditDelegate();
				return;
			}
		}
		public void BeginEdit(int dataHandle)
		{
			if (m_BeginEditDelegate != null)
			{
				m_BeginEditDelegate(dataHandle);
				return;
			}
		}
		internal __DataEditor_SinkHelper()
		{
			m_dwCookie = 0;
			m_HideEditDelegate = null;
			m_ShowEditDelegate = null;
			m_AcceptEditDelegate = null;
			m_CancelEditDelegate = null;
			m_BeginEditDelegate = null;
		}
	}
}
