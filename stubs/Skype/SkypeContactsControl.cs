// Stand-in for the Skype contacts controls (the contact list and the combo), ActiveX controls that
// need COM and Skype and can't run here. It serves the connection point of its events interface,
// keeps each advised sink under the cookie it returns, drops it on Unadvise, and lets its user raise
// an event: the sink method with that DispId is called, as the control would call it through IDispatch.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace SkypeContactsStandIn
{
    public class SkypeContactsControl : IConnectionPointContainer, IConnectionPoint
    {
        private const int CONNECT_E_NOCONNECTION = unchecked((int)0x80040200);

        private readonly Guid eventsInterface;

        private readonly SortedDictionary<int, object> sinks = new SortedDictionary<int, object>();

        private int lastCookie;

        /// <summary>
        /// eventsInterface is the IID of the events interface whose connection point the control serves.
        /// </summary>
        public SkypeContactsControl(Guid eventsInterface)
        {
            this.eventsInterface = eventsInterface;
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != eventsInterface)
            {
                throw new COMException("The control has no connection point for " + riid, CONNECT_E_NOCONNECTION);
            }
            ppCP = this;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = eventsInterface;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            if (!sinks.Remove(dwCookie))
            {
                throw new COMException("No sink is advised under cookie " + dwCookie, CONNECT_E_NOCONNECTION);
            }
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Raises the event with this DispId on every advised sink, in the order they were advised.
        /// </summary>
        public void Raise(int dispId, params object[] args)
        {
            foreach (object sink in sinks.Values.ToList())
            {
                Type events = sink.GetType().GetInterfaces().First(type => type.GUID == eventsInterface);
                MethodInfo method = events.GetMethods().First(m => m.GetCustomAttribute<DispIdAttribute>().Value == dispId);
                method.Invoke(sink, args);
            }
        }
    }
}
