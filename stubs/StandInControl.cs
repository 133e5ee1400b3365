// Part of the stand-ins for the ActiveX controls: the connection points through which a control
// stand-in raises events on the sinks that its wrapper advises.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace Stubs
{
    public class StandInControl : Control, IConnectionPointContainer
    {
        private readonly Dictionary<Guid, ConnectionPoint> points = new Dictionary<Guid, ConnectionPoint>();

        /// <summary>The sinks advised for the event interface T.</summary>
        protected IEnumerable<T> Sinks<T>()
        {
            ConnectionPoint point;
            if (!points.TryGetValue(typeof(T).GUID, out point)) return Enumerable.Empty<T>();
            return point.Sinks.Values.OfType<T>().ToList();
        }

        /// <summary>
        /// Any IID gets a connection point, made on first request, where a COM container fails with
        /// CONNECT_E_NOCONNECTION for an interface it raises no events on.
        /// </summary>
        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            ConnectionPoint point;
            if (!points.TryGetValue(riid, out point))
                points[riid] = point = new ConnectionPoint(this, riid);
            ppCP = point;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            // A COM container returns an enumerator of its connection points here; this stub
            // throws instead.
            throw new NotSupportedException("EnumConnectionPoints");
        }

        private sealed class ConnectionPoint : IConnectionPoint
        {
            public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
            private readonly IConnectionPointContainer container;
            private readonly Guid iid;
            private int next;

            public ConnectionPoint(IConnectionPointContainer container, Guid iid)
            {
                this.container = container;
                this.iid = iid;
            }

            public void Advise(object pUnkSink, out int pdwCookie)
            {
                pdwCookie = ++next;
                Sinks[pdwCookie] = pUnkSink;
            }

            public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); }

            public void GetConnectionInterface(out Guid pIID) { pIID = iid; }

            public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = container; }

            public void EnumConnections(out IEnumConnections ppEnum)
            {
                throw new NotSupportedException("EnumConnections");
            }
        }
    }
}
