/*
 * Bridges the COM connection-point protocol to a .NET event for the Modified notification of
 * AutoCAD objects. IAcadObjectEvents_EventProvider wraps a connection-point container, and the
 * first subscription looks up the connection point. Each added handler gets its own
 * IAcadObjectEvents_SinkHelper, which is advised on that point, and the returned cookie is kept
 * for unadvising. The server calls Modified on the sink, which forwards to the stored delegate.
 * Add and remove both lock the provider, and removing the last sink releases the connection point
 * so a later add looks it up again.
 */
namespace GalreNo;

using System;
using System.Runtime.InteropServices;
using AXDBLib;

[ComVisible(false)]
public delegate void IAcadObjectEvents_ModifiedEventHandler([In][MarshalAs(UnmanagedType.Interface)] AcadObject pObject);

[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FHidden)]
public sealed class IAcadObjectEvents_SinkHelper : IAcadObjectEvents
{

	public IAcadObjectEvents_ModifiedEventHandler m_ModifiedDelegate;

	public int m_dwCookie;

	/// <summary>
	/// Called by the COM source. It does nothing while no delegate is set, which covers the window
	/// after Advise and before the add accessor stores the handler.
	/// </summary>
	public void Modified(AcadObject acadObject)
	{
		if (m_ModifiedDelegate != null)
		{
			m_ModifiedDelegate(acadObject);
		}
	}

	internal IAcadObjectEvents_SinkHelper()
	{
		m_dwCookie = 0;
		m_ModifiedDelegate = null;
	}
}

internal sealed partial class IAcadObjectEvents_EventProvider : IAcadObjectEvents_Event, IDisposable
{

	private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
	private System.Collections.ArrayList m_aEventSinkHelpers;
	private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

	/// <summary>
	/// Looks up the connection point for the event interface given by the fixed GUID bytes and
	/// starts an empty sink list. It runs lazily on the first add, and again after the last remove
	/// has cleared both fields.
	/// </summary>
	private void Init()
	{
		byte[] guidBytes = [219, 28, 218, 147, 124, 235, 88, 66, 160, 110, 232, 188, 151, 162, 25, 173];
		var guid = new Guid(guidBytes);
		m_ConnectionPointContainer.FindConnectionPoint(ref guid, out m_ConnectionPoint);
		m_aEventSinkHelpers = [];
	}

	public event IAcadObjectEvents_ModifiedEventHandler Modified
	{
		add
		{
			bool lockTaken = false;
			try
			{
				System.Threading.Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				// One sink is created per handler, so subscribing the same delegate twice advises
				// two sinks and calls it twice per notification.
				var sinkHelper = new IAcadObjectEvents_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_ModifiedDelegate = value;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
		remove
		{
			bool lockTaken = false;
			try
			{
				System.Threading.Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							var sinkHelper = (IAcadObjectEvents_SinkHelper)m_aEventSinkHelpers[index];
							// Delegate equality compares target and method. Only the first
							// matching sink is removed, so a handler added twice needs two
							// removes.
							if (sinkHelper.m_ModifiedDelegate != null && sinkHelper.m_ModifiedDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
								// count is the size before RemoveAt, so a value of 1 means the
								// list is now empty. For example, with two sinks count is 2 and
								// the connection point is kept.
								if (count <= 1)
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						} while (index < count);
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					System.Threading.Monitor.Exit(this);
				}
			}
		}
	}

	/// <summary>
	/// The argument must implement the COM IConnectionPointContainer interface or the cast throws
	/// InvalidCastException. No connection point is looked up until the first handler is added.
	/// </summary>
	public IAcadObjectEvents_EventProvider(object connectionPointContainer)
	{
		m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)connectionPointContainer;
	}

	public void Dispose()
	{
		Finalize();
		GC.SuppressFinalize(this);
	}
}
