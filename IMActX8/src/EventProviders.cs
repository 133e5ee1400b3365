/*
 * Connects a COM object's event connection points to .NET delegates. Each provider wraps an object
 * that must be a connection-point container. On the first subscription it looks up one connection
 * point and then registers a separate sink helper for every added delegate. Each add_ method locks
 * the provider and runs Init if no connection point is held. It then calls Advise with a new
 * helper, stores the returned cookie on that helper and appends it to a list that every event of
 * the provider shares. Each remove_ method drops the first helper holding an equal delegate for
 * that event and calls Unadvise with that helper's cookie. If that helper was the only entry, it
 * also releases the connection point so the next add starts again from Init.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace IMActX8
{
	#region IImageControl C++ RCW Definition - generated code.

	internal sealed partial class _IImageControlEvents_EventProvider : _IImageControlEvents_Event, IDisposable 
	{
		/// <summary>
		/// Source of the connection point; set once by the constructor and only read by Init.
		/// </summary>
		UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One entry per successful add for any event of this provider, so its Count mixes all
		/// event kinds; null before the first add and again after the last helper is removed.
		/// </summary>
		System.Collections.ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// Null means "not initialised" to every add_ method; it is reset to null when the last
		/// helper is removed, so its state follows the list above.
		/// </summary>
		UCOMIConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Looks up the connection point for the outgoing interface identified by the byte-array
		/// GUID and starts a fresh, empty helper list; it runs only while m_ConnectionPoint is null
		/// and inside the caller's lock.
		/// </summary>
		private void Init() 
		{
			UCOMIConnectionPoint pCP = null;
			Guid IID_TGT = new Guid(new byte[] {
				0x27, 0x64, 0x8b, 0xeb, 
				0xe6, 0x5,  0xed, 0x41, 
				0xa4, 0x80, 0x74, 0x44, 
				0x5a, 0xd4, 0x88, 0x6});
			// The found connection point is stored before the list is created, so both fields
			// become non-null together when this returns normally.
			m_ConnectionPointContainer.FindConnectionPoint(ref IID_TGT, out pCP);
			m_ConnectionPoint = pCP;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
	
		/// <summary>
		/// Subscribes one delegate by giving the COM object its own sink helper; adding the same
		/// delegate twice advises twice and creates two list entries, which then need two removes.
		/// </summary>
		public void add_ReadyStateChange(_IImageControlEvents_ReadyStateChangeEventHandler eventDelegate)
		{
			// Locks on the provider instance itself, which serialises every add and remove on this
			// provider, including those of other events, because they all share the same two
			// fields.
			Monitor.Enter(this);
			try 
			{
				// Lazy set-up: the connection point is looked up on the first add, and again on
				// the first add after a remove has released it.
				if (m_ConnectionPoint == null)
					Init();
				// A new helper per subscription means each helper has exactly one non-null
				// delegate field and one cookie, which is what the remove loop relies on when it
				// matches on a single field.
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				// If Advise throws, the helper never reaches the list and the finally block still
				// releases the lock, but a connection point created by Init just before stays
				// held.
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				// The cookie must be kept on the helper, because remove_ReadyStateChange passes it
				// back to Unadvise to detach exactly this sink.
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_ReadyStateChangeDelegate = eventDelegate;
				
				// The helper is listed only after Advise succeeds, so every entry in the list has
				// a valid cookie.
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Detaches at most one subscription: the first helper, in insertion order, whose
		/// ReadyStateChange delegate equals the argument.
		/// </summary>
		public void remove_ReadyStateChange(_IImageControlEvents_ReadyStateChangeEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				// A null list, meaning no add yet or everything already removed, gives n = 0, so
				// the call does nothing. n is taken before any removal and later tells whether
				// this was the last helper.
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Helpers created for other events have a null field here and are skipped;
					// Equals compares target and method, so an equivalent delegate instance also
					// matches.
					if (eventSinkHelper.m_ReadyStateChangeDelegate != null && eventSinkHelper.m_ReadyStateChangeDelegate.Equals(eventDelegate)) 
					{
						// The helper is taken out of the list before Unadvise, so if Unadvise
						// throws, the entry is already gone while the exception passes out through
						// the finally block.
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						// n is the count before RemoveAt, so n <= 1 means the list has just become
						// empty. For example, with one Click and one Paint helper, n is 2 and the
						// connection point stays. Removing the remaining helper later sees n = 1
						// and releases it.
						if (n <= 1) 
						{
							// Releasing and nulling both fields returns the provider to its
							// initial state, so the next add calls Init again and gets a fresh
							// list.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}

						// Leaving right after the first match means the indices shifted by
						// RemoveAt are never revisited and duplicates stay subscribed.
						break;
					}
				}
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same subscribe sequence as add_ReadyStateChange, but the delegate goes into the helper's
		/// KeyUp field.
		/// </summary>
		public void add_KeyUp(_IImageControlEvents_KeyUpEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_KeyUpDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Matches only helpers whose KeyUp field equals the argument; a count of one before
		/// removal releases the shared connection point.
		/// </summary>
		public void remove_KeyUp(_IImageControlEvents_KeyUpEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_KeyUpDelegate != null && eventSinkHelper.m_KeyUpDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Subscribes a KeyPress handler through its own helper and cookie on the shared connection
		/// point.
		/// </summary>
		public void add_KeyPress(_IImageControlEvents_KeyPressEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_KeyPressDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Removes the first KeyPress helper found; as in every remove_ method, the last remaining
		/// helper of any event triggers the release.
		/// </summary>
		public void remove_KeyPress(_IImageControlEvents_KeyPressEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_KeyPressDelegate != null && eventSinkHelper.m_KeyPressDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Adds a KeyDown subscription, running Init first if no connection point is held.
		/// </summary>
		public void add_KeyDown(_IImageControlEvents_KeyDownEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_KeyDownDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// KeyDown removal; a delegate that was never added leaves both the list and the connection
		/// point unchanged.
		/// </summary>
		public void remove_KeyDown(_IImageControlEvents_KeyDownEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_KeyDownDelegate != null && eventSinkHelper.m_KeyDownDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Select subscription: one Advise call and one list entry per call.
		/// </summary>
		public void add_Select(_IImageControlEvents_SelectEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_SelectDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Select removal, which unadvises by the cookie stored on the matched helper.
		/// </summary>
		public void remove_Select(_IImageControlEvents_SelectEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_SelectDelegate != null && eventSinkHelper.m_SelectDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Scroll subscription following the same lock, Init, Advise and store order.
		/// </summary>
		public void add_Scroll(_IImageControlEvents_ScrollEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_ScrollDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Scroll removal; helpers for other events keep the connection point alive after this one
		/// is removed.
		/// </summary>
		public void remove_Scroll(_IImageControlEvents_ScrollEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_ScrollDelegate != null && eventSinkHelper.m_ScrollDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Paint subscription, adding a helper to the list that every event here shares.
		/// </summary>
		public void add_Paint(_IImageControlEvents_PaintEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_PaintDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Paint removal; the n &lt;= 1 test counts helpers of all events, not only Paint ones.
		/// </summary>
		public void remove_Paint(_IImageControlEvents_PaintEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_PaintDelegate != null && eventSinkHelper.m_PaintDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseUp subscription with its own cookie.
		/// </summary>
		public void add_MouseUp(_IImageControlEvents_MouseUpEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_MouseUpDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseUp removal of the first equal delegate only.
		/// </summary>
		public void remove_MouseUp(_IImageControlEvents_MouseUpEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_MouseUpDelegate != null && eventSinkHelper.m_MouseUpDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseDown subscription; Init runs here if this is the first add or the first after a
		/// full release.
		/// </summary>
		public void add_MouseDown(_IImageControlEvents_MouseDownEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_MouseDownDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseDown removal, which detaches the sink before a possible release of the connection
		/// point.
		/// </summary>
		public void remove_MouseDown(_IImageControlEvents_MouseDownEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_MouseDownDelegate != null && eventSinkHelper.m_MouseDownDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseMove subscription, serialised with all other adds and removes by the lock on the
		/// provider.
		/// </summary>
		public void add_MouseMove(_IImageControlEvents_MouseMoveEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_MouseMoveDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// MouseMove removal; when nothing matches, the loop runs out and nothing changes.
		/// </summary>
		public void remove_MouseMove(_IImageControlEvents_MouseMoveEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_MouseMoveDelegate != null && eventSinkHelper.m_MouseMoveDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// DblClick subscription through a dedicated helper.
		/// </summary>
		public void add_DblClick(_IImageControlEvents_DblClickEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_DblClickDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// DblClick removal, with the same last-entry release rule.
		/// </summary>
		public void remove_DblClick(_IImageControlEvents_DblClickEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_DblClickDelegate != null && eventSinkHelper.m_DblClickDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Click subscription; the helper's Click field is the only delegate it carries.
		/// </summary>
		public void add_Click(_IImageControlEvents_ClickEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_ClickDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Click removal of one matching subscription.
		/// </summary>
		public void remove_Click(_IImageControlEvents_ClickEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_ClickDelegate != null && eventSinkHelper.m_ClickDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Status subscription, the last event of this provider, with the same sequence as the
		/// others.
		/// </summary>
		public void add_Status(_IImageControlEvents_StatusEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlEvents_SinkHelper eventSinkHelper = new _IImageControlEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_StatusDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Status removal; n is read before RemoveAt so it reflects the list as it was on entry.
		/// </summary>
		public void remove_Status(_IImageControlEvents_StatusEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlEvents_SinkHelper eventSinkHelper = (_IImageControlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_StatusDelegate != null && eventSinkHelper.m_StatusDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Only stores the container; no connection point is looked up until the first add. The
		/// cast throws InvalidCastException if the object does not implement the container
		/// interface.
		/// </summary>
		public _IImageControlEvents_EventProvider(object c) 
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)c;
		}
	
		/// <summary>
		/// Runs Finalize directly and then tells the garbage collector not to finalize this object
		/// again, so that cleanup runs once on this path.
		/// </summary>
		public void Dispose() 
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}

	internal sealed partial class _IImageControlImgChanged_EventProvider : _IImageControlImgChanged_Event, IDisposable 
	{
		/// <summary>
		/// Same state as in the first provider: the container, the shared helper list and the
		/// lazily found connection point, here for a separate outgoing interface with a single
		/// ImgChanged event.
		/// </summary>
		UCOMIConnectionPointContainer m_ConnectionPointContainer;
		System.Collections.ArrayList m_aEventSinkHelpers;

		UCOMIConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Same lazy lookup as in the first provider but with a different interface GUID, so
		/// ImgChanged has its own connection point and helper list.
		/// </summary>
		private void Init() 
		{
			UCOMIConnectionPoint pCP = null;
			Guid IID_TGT = new Guid(new byte[] {
				0xfe, 0x6b, 0x12, 0xaf, 
				0x1e, 0x27, 0x25, 0x4c, 
				0xb7, 0x6e, 0xcd, 0xe,  
				0x1b, 0x1d, 0x13, 0x63});
			m_ConnectionPointContainer.FindConnectionPoint(ref IID_TGT, out pCP);
			m_ConnectionPoint = pCP;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
	
		/// <summary>
		/// Subscribes an ImgChanged handler: lock, Init if needed, then Advise with a new helper
		/// whose cookie is kept for removal.
		/// </summary>
		public void add_ImgChanged(_IImageControlImgChanged_ImgChangedEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				if (m_ConnectionPoint == null)
					Init();
				_IImageControlImgChanged_SinkHelper eventSinkHelper = new _IImageControlImgChanged_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_ImgChangedDelegate = eventDelegate;
				
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
			finally 
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Removes the first helper whose ImgChanged delegate equals the argument. Since this
		/// provider has one event, n &lt;= 1 means the last ImgChanged subscription is gone and the
		/// connection point is released.
		/// </summary>
		public void remove_ImgChanged(_IImageControlImgChanged_ImgChangedEventHandler eventDelegate)
		{
			Monitor.Enter(this);
			try 
			{
				int n = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i = 0; i < n; i++) 
				{
					_IImageControlImgChanged_SinkHelper eventSinkHelper = (_IImageControlImgChanged_SinkHelper)m_aEventSinkHelpers[i];
					if (eventSinkHelper.m_ImgChangedDelegate != null && eventSinkHelper.m_ImgChangedDelegate.Equals(eventDelegate)) 
					{
						m_aEventSinkHelpers.RemoveAt 
							(i);
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
						if (n <= 1) 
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
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Stores the container for Init; the object must implement the container interface or the
		/// cast throws.
		/// </summary>
		public _IImageControlImgChanged_EventProvider(object c) 
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)c;
		}
	
		/// <summary>
		/// Calls Finalize directly and suppresses the later finalizer call, as the first provider's
		/// Dispose does.
		/// </summary>
		public void Dispose() 
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
	#endregion
}
