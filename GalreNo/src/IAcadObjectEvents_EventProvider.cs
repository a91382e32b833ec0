namespace GalreNo;

using System.Runtime.InteropServices;

internal sealed partial class IAcadObjectEvents_EventProvider
{
	/// <summary>
	/// Called by Dispose: unadvises every sink still in the list and releases the connection
	/// point, as removing the last handler does.
	/// </summary>
#pragma warning disable CS0465, CS0114
	private void Finalize()
#pragma warning restore CS0465, CS0114
	{
		lock (this)
		{
			if (m_ConnectionPoint == null)
			{
				return;
			}
			foreach (IAcadObjectEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
			{
				m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
			}
			Marshal.ReleaseComObject(m_ConnectionPoint);
			m_ConnectionPoint = null;
			m_aEventSinkHelpers = null;
		}
	}
}
