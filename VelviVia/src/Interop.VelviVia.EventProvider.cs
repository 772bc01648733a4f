using System;
using System.Runtime.InteropServices;

namespace VelviVia{
    internal sealed partial class __ObrezoSMSControl_EventProvider : __ObrezoSMSControl_Event, System.IDisposable
    {

        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private UCOMIConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            Guid tmpIID = new Guid(new byte[] { 0x47, 0xEA, 120, 0xA1, 220, 0x6F, 144, 0x42, 0x92, 0x89, 0x12, 220, 9, 2, 0xA2, 0x74 });
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out m_ConnectionPoint);
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        public void add_ReceiveMsg(__ObrezoSMSControl_ReceiveMsgEventHandler handler)
        {
            // Adds and removes lock the same object, so the list and the connection point change
            // together.
            lock (this)
            {
                // The connection point is null before the first add and after the last removal, so
                // the next add looks it up again and starts a fresh list.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __ObrezoSMSControl_SinkHelper tmpSinkHelper = new __ObrezoSMSControl_SinkHelper();
                int tmpCookie = 0;
                m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);

                // The cookie from Advise is kept so that Unadvise cancels exactly this
                // registration.
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ReceiveMsgDelegate = handler;
                m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
        }
        public void remove_ReceiveMsg(__ObrezoSMSControl_ReceiveMsgEventHandler handler)
        {
            lock (this)
            {
                // The list is null before the first add and after the last removal: nothing to remove.
                if (m_aEventSinkHelpers == null) return;
                int count = m_aEventSinkHelpers.Count;
                // count is read before RemoveAt, so count == 1 below means the list held only this
                // sink and is now empty.
                for (int i = 0; i < count; i++)
                {
                    __ObrezoSMSControl_SinkHelper tmpSinkHelper = (__ObrezoSMSControl_SinkHelper)(m_aEventSinkHelpers[i]);
                    if (tmpSinkHelper.m_ReceiveMsgDelegate != null)
                    {
                        if (tmpSinkHelper.m_ReceiveMsgDelegate.Equals(handler))
                        {

                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
                            if (count == 1)
                            {
                                // this was the last sink, so we need to release our connection point.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                // When we release our connection point, we release our reference to the sink manager
                                // this will cause even the last clients reference to the sink to be released.
                                // At this point, the object is unreachable and will be garbage collected.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;

                            }
                        // Stop at the first match: the list has shrunk, so going on would index
                        // past its end, and a handler added twice needs one removal per add.
                        break;
                        }
                    }
                }
            }

        }

            public __ObrezoSMSControl_EventProvider(System.Object container) 
        {
            // The cast throws InvalidCastException if the container is not a connection point
            // container.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.UCOMIConnectionPointContainer)container;
        }
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }



    }  // class __ObrezoSMSControl_EventProvider


}  // namespace VelviVia
