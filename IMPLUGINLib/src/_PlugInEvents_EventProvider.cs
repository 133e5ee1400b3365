using System;
using System.Runtime.InteropServices;
using System.Collections;

namespace IMPLUGINLib
{
	/// <summary>
	/// Connects Status event handlers to the COM source's connection point.
	/// </summary>
	internal sealed partial class _PlugInEvents_EventProvider : _PlugInEvents_Event, IDisposable		
	{
		private UCOMIConnectionPointContainer m_ConnectionPointContainer = null;
		private ArrayList m_aEventSinkHelpers = null;
		private UCOMIConnectionPoint m_ConnectionPoint;

		void Init()
		{
			UCOMIConnectionPoint tmp = null;
			Guid tmp_guid = new Guid( new byte[] { 
			 0xAC, 0x6C, 0x42, 0xbd, 0x7f, 0x5f, 0xD5, 
			 0x4f, 0xBF, 0x5f, 0x7c, 0xAB, 0xE9, 0xEA, 0x3A, 0xDE } );

			m_ConnectionPointContainer.FindConnectionPoint( ref tmp_guid, out tmp );
			m_ConnectionPoint = tmp;
			m_aEventSinkHelpers = new ArrayList();
		}

		public void add_Status( _PlugInEvents_StatusEventHandler value )
		{
			lock ( this )
			{
				// If this is the first sink...
				if ( m_ConnectionPoint == null )
				{
					Init();
				}

				_PlugInEvents_SinkHelper tmp_EventSinkHelper = new _PlugInEvents_SinkHelper();

				int cookie;
				// Advise hands the helper to the COM source. The returned cookie is the only
				// handle Unadvise accepts, so it is kept on the helper.
				m_ConnectionPoint.Advise( tmp_EventSinkHelper, out cookie );
				tmp_EventSinkHelper.m_dwCookie = cookie;
				tmp_EventSinkHelper.m_StatusDelegate = value;

				m_aEventSinkHelpers.Add( tmp_EventSinkHelper );
			}
		}

		public void remove_Status( _PlugInEvents_StatusEventHandler value )
		{
			lock ( this )
			{
				// The count is read before removal, so a helperCount of 1 means the list has just
				// become empty.
				int helperCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;

				// Loop on each helper in the list.
				for ( int i = 0; i < helperCount; i++ )
				{
					_PlugInEvents_SinkHelper tmp_adviseSink = ( _PlugInEvents_SinkHelper )m_aEventSinkHelpers[ i ];

					// Remove the helper and stop listening if the passed in delegate
					// matches the one stored in the helper.
					if ( tmp_adviseSink.m_StatusDelegate != null && tmp_adviseSink.m_StatusDelegate.Equals( value ) )
					{
						// Removing inside the loop works only because the loop breaks straight
						// after. Only the first match is removed, so a handler added twice needs
						// two removals.
						m_aEventSinkHelpers.RemoveAt( i );
						m_ConnectionPoint.Unadvise( tmp_adviseSink.m_dwCookie );

						// If there are no more helpers then release the connection point.
						if ( helperCount == 1 )
						{
							// The connection point and the list are dropped together, so the next
							// add_Status runs Init again.
							Marshal.ReleaseComObject( m_ConnectionPoint );
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}

						break;
					}
				}
			}
		}

		#region constructor

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="container"> source object that implements IConnectionPointContainer (such as PlugInClass )</param>
		public _PlugInEvents_EventProvider( Object container )
		{			
			m_ConnectionPointContainer = ( UCOMIConnectionPointContainer ) container;
		}

		#endregion

		#region IDisposable Members

		public void Dispose()
		{			
			this.Finalize();
			GC.SuppressFinalize( this );
		}

		#endregion

	}

}
