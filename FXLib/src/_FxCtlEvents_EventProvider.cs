/*
 * Bridges a COM connection point to the .NET NewImage event. The connection point is found lazily
 * on the first subscription. Each added handler gets its own advised sink helper, which keeps a
 * cookie so removal can unadvise it. All of this state is guarded by locking on the instance.
 */
namespace FXLib
{
	using System;
	using System.Runtime.InteropServices;
	using System.Collections;
	
	internal sealed partial class _FxCtlEvents_EventProvider : _FxCtlEvents_Event , IDisposable
	{
		private void Init()
		{
			UCOMIConnectionPoint pNativeConnectionPoint = null;
			// This interface id is passed to FindConnectionPoint to select the events' connection
			// point.
			Guid uuid = new Guid(new byte[] { 0x1a, 0x60, 0xf1, 0x3b, 0x37, 0x5d, 0x7b, 0x47, 0xbe, 0x2e, 0xb8, 0x59, 0x9a, 0x1d, 0x8f, 0x45 });
			m_ConnectionPointContainer.FindConnectionPoint(ref uuid, out pNativeConnectionPoint);
			m_ConnectionPoint = pNativeConnectionPoint;
			m_aEventSinkHelpers = new ArrayList();
		}
		
		public event _FxCtlEvents_NewImageEventHandler NewImage
		{
			add
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					// Init also runs again after the last handler has been removed, because
					// removal nulls the connection point.
					if (m_ConnectionPoint == null)
						Init();
					
					_FxCtlEvents_SinkHelper pSink = new _FxCtlEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(pSink, out pdwCookie);
					pSink.m_dwCookie = pdwCookie;
					pSink.m_NewImageDelegate = value;
					m_aEventSinkHelpers.Add(pSink);
				}
				finally
				{
					System.Threading.Monitor.Exit(this);
				}
			}
			remove
			{
				System.Threading.Monitor.Enter(this);
				try
				{
					int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					
					for (int i = 0; i < n; ++i)
					{
						_FxCtlEvents_SinkHelper pCurrent = (_FxCtlEvents_SinkHelper) m_aEventSinkHelpers[i];
						// Only the first sink whose delegate equals value is removed. If none
						// matches, nothing changes.
						if (pCurrent.m_NewImageDelegate != null && pCurrent.m_NewImageDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(pCurrent.m_dwCookie);
							
							// n is the count before removal, so 1 means the list is now empty.
							// Resetting both fields makes the next add re-initialize.
							if (n == 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
				finally
				{
				    System.Threading.Monitor.Exit(this);
				}
			}
		}
		public _FxCtlEvents_EventProvider(object pContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer) pContainer;
		}
		
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
