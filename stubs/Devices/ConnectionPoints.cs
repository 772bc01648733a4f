// Device stand-in part: the COM-style connection points through which the two device stand-ins (SmsModem,
// BaseStation) reach the sinks the ActiveX host advises; they replace the real controls' connection points.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using CONNECTDATA = System.Runtime.InteropServices.ComTypes.CONNECTDATA;

namespace Devices
{
    // A device with one source interface: its container and its single connection point.
    public abstract class ConnectableDevice : IConnectionPointContainer
    {
        /// <summary>
        /// Each device keeps a single connection point for its one source interface; advised sinks
        /// are stored under increasing cookies, and Raise calls a snapshot copied under the lock,
        /// so a sink may advise or unadvise while an event is being raised.
        /// </summary>
        private readonly ConnectionPoint events;

        protected ConnectableDevice(Type source) { events = new ConnectionPoint(this, source); }

        // Calls every advised sink.
        protected void Raise<T>(Action<T> call)
        {
            foreach (object sink in events.Sinks()) call((T)sink);
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            ppCP = riid == events.Iid ? events : null;
            if (ppCP == null) throw new COMException("No such connection point.", unchecked((int)0x80040200)); // CONNECT_E_NOCONNECTION
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new COMException("Not implemented.", unchecked((int)0x80004001)); // E_NOTIMPL
        }
    }

    internal sealed class ConnectionPoint : IConnectionPoint
    {
        private readonly IConnectionPointContainer container;
        private readonly Type source;
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int lastCookie;

        public ConnectionPoint(IConnectionPointContainer container, Type source)
        {
            this.container = container;
            this.source = source;
        }

        public Guid Iid { get { return source.GUID; } }

        public object[] Sinks() { lock (sinks) return sinks.Values.ToArray(); }

        public void GetConnectionInterface(out Guid pIID) { pIID = source.GUID; }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = container; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            if (!source.IsInstanceOfType(pUnkSink)) throw new COMException("The sink lacks " + source.Name + ".", unchecked((int)0x80040202)); // CONNECT_E_CANNOTCONNECT
            lock (sinks) { pdwCookie = ++lastCookie; sinks.Add(pdwCookie, pUnkSink); }
        }

        public void Unadvise(int dwCookie)
        {
            lock (sinks) if (!sinks.Remove(dwCookie)) throw new COMException("No such connection.", unchecked((int)0x80040200));
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            lock (sinks) ppEnum = new Connections(sinks.Select(s => new CONNECTDATA { dwCookie = s.Key, pUnk = s.Value }).ToArray());
        }
    }

    internal sealed class Connections : IEnumConnections
    {
        private readonly CONNECTDATA[] items;
        private int pos;

        public Connections(CONNECTDATA[] items) { this.items = items; }

        public int Next(int celt, CONNECTDATA[] rgelt, IntPtr pceltFetched)
        {
            int n = 0;
            while (n < celt && pos < items.Length) rgelt[n++] = items[pos++];
            if (pceltFetched != IntPtr.Zero) Marshal.WriteInt32(pceltFetched, n);
            return n == celt ? 0 : 1;
        }

        public int Skip(int celt)
        {
            int hr = pos + celt <= items.Length ? 0 : 1;
            pos = Math.Min(items.Length, pos + celt);
            return hr;
        }

        public void Reset() { pos = 0; }

        public void Clone(out IEnumConnections ppenum) { ppenum = new Connections(items) { pos = pos }; }
    }
}
