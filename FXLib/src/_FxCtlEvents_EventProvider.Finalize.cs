namespace FXLib
{
	using System.Runtime.InteropServices;

	internal sealed partial class _FxCtlEvents_EventProvider
	{
		/// <summary>
		/// Unadvises every sink still in the list and releases the connection point.
		/// </summary>
		void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_FxCtlEvents_SinkHelper sink in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sink.m_dwCookie);
				if (Marshal.IsComObject(m_ConnectionPoint))
					Marshal.ReleaseComObject(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
		}
	}
}
