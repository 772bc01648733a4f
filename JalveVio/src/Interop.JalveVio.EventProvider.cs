/*
 * Connects .NET delegates to a COM object's connection point for three event kinds: KeyVote,
 * KeyEvent and BaseEvent. The constructor only stores the container. The first add runs Init to
 * look up the connection point. Each add then advises a new sink helper, keeps its cookie and
 * delegate, and appends it to a shared list. Each remove unadvises the first helper holding an
 * equal delegate, and when that empties the list it releases the connection point so a later add
 * reconnects. All add and remove calls lock on the instance.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;
using System.Collections;

namespace JalveVio
{
	[ComVisible(false)]
    internal sealed partial class __TallaRia_EventProvider : __TallaRia_Event, IDisposable
    {
        /// <summary>
        /// Set by the constructor; Init asks it for the connection point, so it must be valid
        /// before the first add.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per registered handler of any event kind, in registration order.
        /// It is null until the first add and is set back to null when the last helper is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected; every add tests it to decide whether Init must run first.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the interface id below and starts an empty helper
        /// list. It is only called from the add methods while they hold the lock.
        /// </summary>
        private void Init()
        {
            Guid iid = new Guid(new byte[] { 0xB8, 0x97, 0x04, 0x5B, 0x5E, 0x73, 0xF9, 0x42, 0xAE, 0x7E, 0xE2, 0x0C, 0xE9, 0x9A, 0x4D, 0x8D });
            m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// The cast throws InvalidCastException at once if container does not implement
        /// UCOMIConnectionPointContainer. No connection point is looked up here.
        /// </summary>
        public __TallaRia_EventProvider(object container)
        {
            m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
        }

        public void add_KeyVote(__TallaRia_KeyVoteEventHandler handler)
        {
            // Locking on this serializes every add and remove, so Init runs once per connected
            // period and the list never changes during a scan.
            Monitor.Enter(this);
            try
            {
                int cookie;
                __TallaRia_SinkHelper helper;
                if (m_ConnectionPoint == null)
                    this.Init();
                helper = new __TallaRia_SinkHelper();
                // Each handler gets its own sink and cookie. The cookie is stored so the matching
                // remove can Unadvise exactly this sink. If Advise throws, the helper is never
                // added to the list.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyVoteDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void remove_KeyVote(__TallaRia_KeyVoteEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // Count is read once before the loop, and the break right after RemoveAt means
                    // no shifted index is read afterwards. Only the first equal delegate is
                    // removed: a handler added twice needs two removes, and a handler that was
                    // never added leaves everything unchanged.
                    var count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __TallaRia_SinkHelper helper = (__TallaRia_SinkHelper)m_aEventSinkHelpers[i];
                        // Helpers created for other event kinds have this slot null and are
                        // skipped. Delegate Equals compares target and method, so a freshly built
                        // delegate for the same method and instance still matches.
                        if (helper.m_KeyVoteDelegate != null && helper.m_KeyVoteDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                // count is taken before RemoveAt, so 1 means the list is now
                                // empty. Releasing and nulling here sends the next add back
                                // through Init.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows add_KeyVote step for step, filling the KeyEvent slot of the helper instead.
        /// </summary>
        public void add_KeyEvent(__TallaRia_KeyEventEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                int cookie;
                __TallaRia_SinkHelper helper;
                if (m_ConnectionPoint == null)
                    this.Init();
                helper = new __TallaRia_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyEventDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void remove_KeyEvent(__TallaRia_KeyEventEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // All three event kinds share one list. Because of that, count is 1 only when this
                // is the last handler of any kind, so the connection point stays alive while other
                // kinds are still registered.
                if (m_aEventSinkHelpers != null)
                {
                    var count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __TallaRia_SinkHelper helper = (__TallaRia_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_KeyEventDelegate != null && helper.m_KeyEventDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows add_KeyVote step for step, filling the BaseEvent slot of the helper.
        /// </summary>
        public void add_BaseEvent(__TallaRia_BaseEventEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                int cookie;
                __TallaRia_SinkHelper helper;
                if (m_ConnectionPoint == null)
                    this.Init();
                helper = new __TallaRia_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BaseEventDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Mirrors remove_KeyVote but matches on the BaseEvent slot.
        /// </summary>
        public void remove_BaseEvent(__TallaRia_BaseEventEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    var count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __TallaRia_SinkHelper helper = (__TallaRia_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_BaseEventDelegate != null && helper.m_BaseEventDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Runs Finalize directly. GC.SuppressFinalize then keeps the runtime from calling the
        /// finalizer a second time later.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
