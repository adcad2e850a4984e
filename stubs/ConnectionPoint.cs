// Stand-in for the COM connection point that an ActiveX control offers for its event interface:
// it keeps the sinks advised to it, and the stand-in controls call each sink to raise an event.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;

namespace Stubs
{
    public sealed class ConnectionPoint : IConnectionPoint
    {
        private readonly IConnectionPointContainer container;
        private readonly Guid iid;
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int lastCookie;

        public ConnectionPoint(IConnectionPointContainer container, Type eventInterface)
        {
            this.container = container;
            iid = eventInterface.GUID;
        }

        /// <summary>The advised sinks that implement the event interface T.</summary>
        public T[] Sinks<T>() { return sinks.Values.OfType<T>().ToArray(); }

        /// <summary>Answers this point for its own event interface, for IConnectionPointContainer.</summary>
        public void Find(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != iid)
                throw new ArgumentException("No connection point for " + riid);
            ppCP = this;
        }

        public void GetConnectionInterface(out Guid pIID) { pIID = iid; }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = container; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie) { sinks.Remove(dwCookie); }

        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
    }
}
