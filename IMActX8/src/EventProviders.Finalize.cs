/*
 * Tears down the connections of both image-control event providers. Each method unadvises every
 * recorded sink by its cookie, releases the connection point and clears both fields. Dispose calls
 * it before suppressing finalization.
 */
using System.Runtime.InteropServices;

namespace IMActX8
{
	internal sealed partial class _IImageControlEvents_EventProvider
	{
		/// <summary>
		/// Unadvises every sink still in the list and releases the connection point.
		/// </summary>
		void Finalize()
		{
			lock (this)
			{
				// Returning early makes a repeat call, or a call before any add, do nothing.
				if (m_ConnectionPoint == null)
					return;
				foreach (_IImageControlEvents_SinkHelper sink in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);
				if (Marshal.IsComObject(m_ConnectionPoint))
					Marshal.ReleaseComObject(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
		}
	}

	internal sealed partial class _IImageControlImgChanged_EventProvider
	{
		/// <summary>
		/// Same teardown for the image-changed provider, using its own lock, connection point and
		/// sink list.
		/// </summary>
		void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_IImageControlImgChanged_SinkHelper sink in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);
				if (Marshal.IsComObject(m_ConnectionPoint))
					Marshal.ReleaseComObject(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
		}
	}
}
