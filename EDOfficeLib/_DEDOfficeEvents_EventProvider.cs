/*
 * Bridges COM connection-point events to .NET delegates. Each add_ method subscribes one handler:
 * it creates a fresh sink helper, advises it on the source's connection point for the
 * _DEDOfficeEvents interface, and keeps the helper, with its cookie, in a list shared by all
 * events. Each remove_ method finds the first helper whose field for that event equals the
 * handler, unadvises its cookie and drops it from the list. Init looks up the connection point
 * lazily on the first add. The point is released when the last helper of any event is removed, and
 * the next add looks it up again. All add and remove calls lock on the provider instance, so they
 * run one at a time.
 */
namespace EDOfficeLib
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    [TypeLibType(TypeLibTypeFlags.FHidden)]
    internal sealed partial class _DEDOfficeEvents_EventProvider : _DEDOfficeEvents_Event, IDisposable
    {
        /// <summary>
        /// Subscribes a NotifyCtrlReady handler by giving it its own sink helper with its own
        /// Advise connection, so the source calls back once per subscription. Duplicates are not
        /// checked: adding the same handler twice gives two helpers, two cookies and two calls per
        /// event, and it needs two removes. A null handler is advised and stored like any other;
        /// this method does not test it.
        /// </summary>
        public void add_NotifyCtrlReady(_DEDOfficeEvents_NotifyCtrlReadyEventHandler handler)
        {
            // Locks on the provider instance itself. Every add_ and remove_ method takes this same
            // lock, so list and connection-point updates from different threads never interleave.
            // Any code elsewhere that locks this instance also waits here.
            Monitor.Enter(this);
            try
            {
                // A null connection point means either nothing has subscribed yet or the last
                // helper was removed and the point was released. Init then looks the point up
                // again and starts an empty helper list.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // Each subscription gets its own helper. Only the cookie and the NotifyCtrlReady
                // field are assigned on it here, so this helper carries this one handler for this
                // one event.
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper with the COM source and returns a cookie that
                // identifies this single connection. If Advise throws, the helper is never stored,
                // and the finally block still releases the lock.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // The cookie is kept on the helper because remove_NotifyCtrlReady passes it to
                // Unadvise; it is the only handle to this connection.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_NotifyCtrlReadyDelegate = handler;
                // The helper is appended only after Advise succeeded, so every entry in the list
                // holds a live cookie. The list is shared by all events, which is how the remove
                // methods tell when the last subscription of any kind is gone.
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                // Monitor.Exit sits in finally so that an exception from Init or Advise still
                // frees the lock.
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes one NotifyCtrlReady handler. It scans the shared helper list in insertion
        /// order, unadvises the first helper whose NotifyCtrlReady delegate equals the handler, and
        /// stops. A handler that was never added, or was already removed, matches nothing, and the
        /// call changes nothing.
        /// </summary>
        public void remove_NotifyCtrlReady(_DEDOfficeEvents_NotifyCtrlReadyEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // A null list means no subscription exists, either because no add_ method has run
                // or because the last helper was removed. In that case the method returns without
                // touching the connection point.
                if (m_aEventSinkHelpers != null)
                {
                    // Count is read before any removal and covers helpers of every event, not only
                    // NotifyCtrlReady. The loop breaks right after RemoveAt, so this stale bound
                    // is never used to index the shortened list.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Helpers added for other events leave this field unassigned, and the null
                        // check skips them. Delegate Equals compares target and method, so a
                        // delegate newly built from the same method on the same object matches the
                        // one that was added.
                        if ((sinkHelper.m_NotifyCtrlReadyDelegate != null) && (sinkHelper.m_NotifyCtrlReadyDelegate.Equals(handler)))
                        {
                            // The entry leaves the list before Unadvise runs. If Unadvise throws,
                            // the helper is already gone from the list, and the release block
                            // below is skipped.
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise with the stored cookie tells the source to stop calling
                            // this helper; only this one subscription ends.
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // count is the size before RemoveAt, so a value of 1 means the list is
                            // now empty. Example: one NotifyCtrlReady helper and one NewDocument
                            // helper give count 2 here, so the connection point is kept for the
                            // other helper. Removing that helper later sees count 1 and releases
                            // the point.
                            if (count <= 1)
                            {
                                // Releases the runtime callable wrapper's hold on the connection
                                // point. The field is nulled right after, so no later call touches
                                // the released object.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Nulling both fields returns the provider to its starting state.
                                // The next add_ call for any event runs Init again and gets a
                                // fresh connection point and list.
                                m_aEventSinkHelpers = null;
                            }
                            // Only the first match is removed. A handler added twice keeps its
                            // second helper and still receives events until it is removed again.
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
        /// Subscribes a NewDocument handler the same way as the other add_ methods: lazy Init under
        /// the instance lock, a new helper per call, Advise, then the cookie and
        /// m_NewDocumentDelegate are set and the helper is appended to the shared list.
        /// </summary>
        public void add_NewDocument(_DEDOfficeEvents_NewDocumentEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                // The cookie returned here identifies only this helper's connection. Two
                // NewDocument subscriptions of the same handler get two separate cookies and are
                // torn down one at a time.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_NewDocumentDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first helper whose m_NewDocumentDelegate equals the handler and unadvises
        /// it. The last-helper test counts subscriptions of all events, so removing every
        /// NewDocument handler keeps the connection point open while any other event still has one.
        /// </summary>
        public void remove_NewDocument(_DEDOfficeEvents_NewDocumentEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_NewDocumentDelegate != null) && (sinkHelper.m_NewDocumentDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: with three helpers of mixed events, count is 3 here, so
                            // only this cookie is unadvised. The connection point is released only
                            // by the removal that finds count 1.
                            if (count <= 1)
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
        /// Adds a BeforeDocumentOpened subscription. Init runs inside the lock, so two threads
        /// adding their first handlers at once cannot both look up the connection point; the second
        /// thread sees the non-null field and reuses the point.
        /// </summary>
        public void add_BeforeDocumentOpened(_DEDOfficeEvents_BeforeDocumentOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_BeforeDocumentOpenedDelegate = handler;
                // Helpers are appended in order, so remove_BeforeDocumentOpened matches the
                // earliest still-present subscription of an equal handler first.
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a BeforeDocumentOpened handler. If nothing was ever added, the list is null
        /// and the method returns. If only other events are subscribed, the walk finds no non-null
        /// m_BeforeDocumentOpenedDelegate and everything stays as it was.
        /// </summary>
        public void remove_BeforeDocumentOpened(_DEDOfficeEvents_BeforeDocumentOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_BeforeDocumentOpenedDelegate != null) && (sinkHelper.m_BeforeDocumentOpenedDelegate.Equals(handler)))
                        {
                            // Removing by index shifts later helpers down one slot. This is
                            // harmless because the loop ends at the break below.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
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
        /// Adds a DocumentOpened subscription. Every call, even with a handler already present,
        /// costs one new Advise on the shared connection point and one new list entry.
        /// </summary>
        public void add_DocumentOpened(_DEDOfficeEvents_DocumentOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only m_DocumentOpenedDelegate is set on this helper, so the helper cannot be
                // matched by any other event's remove method.
                sinkHelper.m_DocumentOpenedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a DocumentOpened handler by unadvising the first helper whose
        /// DocumentOpened delegate equals it. Other helpers keep their cookies and stay connected.
        /// </summary>
        public void remove_DocumentOpened(_DEDOfficeEvents_DocumentOpenedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_DocumentOpenedDelegate != null) && (sinkHelper.m_DocumentOpenedDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            // The cookie came from the same connection point that is still stored,
                            // because the point is only replaced after the list has emptied and
                            // been nulled.
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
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
        /// Adds a BeforeDocumentClosed subscription. If the list was emptied by an earlier remove,
        /// the null connection point sends this call through Init again before Advise.
        /// </summary>
        public void add_BeforeDocumentClosed(_DEDOfficeEvents_BeforeDocumentClosedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The handler is stored after the cookie, both while the lock is held, so a
                // concurrent remove cannot see this helper until both fields are set.
                sinkHelper.m_BeforeDocumentClosedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a BeforeDocumentClosed handler. Equality rather than reference identity is
        /// used, so a separately created delegate with the same target and method removes the
        /// subscription.
        /// </summary>
        public void remove_BeforeDocumentClosed(_DEDOfficeEvents_BeforeDocumentClosedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_BeforeDocumentClosedDelegate != null) && (sinkHelper.m_BeforeDocumentClosedDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: a lone BeforeDocumentClosed helper gives count 1, so after
                            // its Unadvise the connection point is released and both fields become
                            // null.
                            if (count <= 1)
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
        /// Adds a BeforeDocumentSaved subscription with its own helper and cookie. No handler is
        /// ever shared between helpers.
        /// </summary>
        public void add_BeforeDocumentSaved(_DEDOfficeEvents_BeforeDocumentSavedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                // If the source refuses the connection and Advise throws, the list is unchanged,
                // but a connection point created by Init just above stays stored with an empty
                // list.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_BeforeDocumentSavedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a BeforeDocumentSaved handler. With an empty but non-null list, which is
        /// possible after a failed Advise, the loop runs zero times and nothing is released.
        /// </summary>
        public void remove_BeforeDocumentSaved(_DEDOfficeEvents_BeforeDocumentSavedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_BeforeDocumentSavedDelegate != null) && (sinkHelper.m_BeforeDocumentSavedDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // After this, m_aEventSinkHelpers is null, which is the condition
                                // every remove_ method tests first.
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
        /// Adds a WindowBeforeRightClick subscription. The lock is held through Init, Advise and
        /// the list append, so these three steps happen as one unit relative to other add and
        /// remove calls.
        /// </summary>
        public void add_WindowBeforeRightClick(_DEDOfficeEvents_WindowBeforeRightClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper now carries only the WindowBeforeRightClick handler and its cookie.
                sinkHelper.m_WindowBeforeRightClickDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WindowBeforeRightClick handler, unadvising only the first equal one. An
        /// equal handler subscribed twice needs a second call.
        /// </summary>
        public void remove_WindowBeforeRightClick(_DEDOfficeEvents_WindowBeforeRightClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WindowBeforeRightClickDelegate != null) && (sinkHelper.m_WindowBeforeRightClickDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Clearing the list along with the point keeps the two fields set
                                // and cleared together.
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
        /// Adds a WindowBeforeDoubleClick subscription. The returned cookie is stored on the
        /// helper, not returned to the caller, so unsubscribing is possible only through
        /// remove_WindowBeforeDoubleClick with an equal delegate.
        /// </summary>
        public void add_WindowBeforeDoubleClick(_DEDOfficeEvents_WindowBeforeDoubleClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_WindowBeforeDoubleClickDelegate = handler;
                // Appending after Advise keeps the list and the set of advised connections the
                // same size.
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WindowBeforeDoubleClick handler. A call made before any subscription, or
        /// after everything was removed, returns at the null-list test.
        /// </summary>
        public void remove_WindowBeforeDoubleClick(_DEDOfficeEvents_WindowBeforeDoubleClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WindowBeforeDoubleClickDelegate != null) && (sinkHelper.m_WindowBeforeDoubleClickDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The released state is the same as the state before the first
                                // add, so add and remove can cycle any number of times.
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
        /// Adds a WindowSelectionChange subscription. The lazy Init means merely constructing the
        /// provider never contacts the source; the first add is where a lookup failure would
        /// surface.
        /// </summary>
        public void add_WindowSelectionChange(_DEDOfficeEvents_WindowSelectionChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Other delegate fields on this helper are not assigned by this method.
                sinkHelper.m_WindowSelectionChangeDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WindowSelectionChange handler by delegate equality and unadvises that
        /// helper's own cookie.
        /// </summary>
        public void remove_WindowSelectionChange(_DEDOfficeEvents_WindowSelectionChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WindowSelectionChangeDelegate != null) && (sinkHelper.m_WindowSelectionChangeDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Releasing and nulling happen while the lock is held, so no add
                                // can Advise on the point between its release and the null
                                // assignment.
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
        /// Adds a DocumentBeforePrint subscription, creating the connection point first if none is
        /// stored.
        /// </summary>
        public void add_DocumentBeforePrint(_DEDOfficeEvents_DocumentBeforePrintEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The delegate is kept so that remove_DocumentBeforePrint can find this helper by
                // comparing it to the handler it is given.
                sinkHelper.m_DocumentBeforePrintDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a DocumentBeforePrint handler. The scan is linear in the number of helpers
        /// of all events, since every event shares one list.
        /// </summary>
        public void remove_DocumentBeforePrint(_DEDOfficeEvents_DocumentBeforePrintEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_DocumentBeforePrintDelegate != null) && (sinkHelper.m_DocumentBeforePrintDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // From here on, the next subscription of any event starts from a
                                // new FindConnectionPoint lookup.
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
        /// Adds a WindowActivate subscription. Each call adds exactly one list entry and one Advise
        /// connection, or neither if Advise throws.
        /// </summary>
        public void add_WindowActivate(_DEDOfficeEvents_WindowActivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper's WindowActivate field is what the matching remove method compares
                // against.
                sinkHelper.m_WindowActivateDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WindowActivate handler. Only a helper created by add_WindowActivate has a
        /// non-null WindowActivate field, so helpers from other events are never removed here.
        /// </summary>
        public void remove_WindowActivate(_DEDOfficeEvents_WindowActivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WindowActivateDelegate != null) && (sinkHelper.m_WindowActivateDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // With the list nulled, a later remove of any event returns
                                // immediately until a new add runs.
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
        /// Adds a WindowDeactivate subscription with a dedicated helper and cookie on the shared
        /// connection point.
        /// </summary>
        public void add_WindowDeactivate(_DEDOfficeEvents_WindowDeactivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // This assignment is the only link between the handler and the connection the
                // cookie identifies.
                sinkHelper.m_WindowDeactivateDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WindowDeactivate handler by finding its helper, dropping it from the list
        /// and unadvising its cookie.
        /// </summary>
        public void remove_WindowDeactivate(_DEDOfficeEvents_WindowDeactivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WindowDeactivateDelegate != null) && (sinkHelper.m_WindowDeactivateDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The released state again matches a newly constructed provider.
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
        /// Adds a BeforeDownloadFile subscription; the pattern is identical to the other add_
        /// methods apart from the field that receives the handler.
        /// </summary>
        public void add_BeforeDownloadFile(_DEDOfficeEvents_BeforeDownloadFileEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Assigning m_BeforeDownloadFileDelegate here is what ties this helper to the
                // BeforeDownloadFile event.
                sinkHelper.m_BeforeDownloadFileDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a BeforeDownloadFile handler. Passing a handler that was added for another
        /// event type does not match, because only m_BeforeDownloadFileDelegate is compared.
        /// </summary>
        public void remove_BeforeDownloadFile(_DEDOfficeEvents_BeforeDownloadFileEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_BeforeDownloadFileDelegate != null) && (sinkHelper.m_BeforeDownloadFileDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // After the last helper goes, both fields are null and Init is
                                // needed again.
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
        /// Adds a DownloadFileComplete subscription. Adding before any other event still creates
        /// the shared list, which later events then append to.
        /// </summary>
        public void add_DownloadFileComplete(_DEDOfficeEvents_DownloadFileCompleteEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper stores the DownloadFileComplete handler next to its cookie.
                sinkHelper.m_DownloadFileCompleteDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a DownloadFileComplete handler and ends only its connection. The shared
        /// connection point stays while other helpers remain.
        /// </summary>
        public void remove_DownloadFileComplete(_DEDOfficeEvents_DownloadFileCompleteEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_DownloadFileCompleteDelegate != null) && (sinkHelper.m_DownloadFileCompleteDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // After this, remove calls for any event see a null list.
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
        /// Adds an UploadComplete subscription with its own helper and Advise cookie.
        /// </summary>
        public void add_UploadComplete(_DEDOfficeEvents_UploadCompleteEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only the UploadComplete delegate field is set by this method.
                sinkHelper.m_UploadCompleteDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes an UploadComplete handler. Example: after adding handler H twice, the list
        /// holds two UploadComplete helpers; one call removes the first, and H keeps receiving
        /// events through the second until it is removed too.
        /// </summary>
        public void remove_UploadComplete(_DEDOfficeEvents_UploadCompleteEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_UploadCompleteDelegate != null) && (sinkHelper.m_UploadCompleteDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The connection point has already been released by this point,
                                // and nulling the list completes the reset.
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
        /// Adds an IESecurityReminder subscription on the shared connection point, initialising it
        /// first if needed.
        /// </summary>
        public void add_IESecurityReminder(_DEDOfficeEvents_IESecurityReminderEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The IESecurityReminder handler is stored on the helper so the remove method can
                // match it.
                sinkHelper.m_IESecurityReminderDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes an IESecurityReminder handler by equality of the stored delegate.
        /// </summary>
        public void remove_IESecurityReminder(_DEDOfficeEvents_IESecurityReminderEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_IESecurityReminderDelegate != null) && (sinkHelper.m_IESecurityReminderDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Both fields return to null here, as in every remove_ method.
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
        /// Adds a SheetActivate subscription. Like every add_, it holds the instance lock until the
        /// helper is in the list.
        /// </summary>
        public void add_SheetActivate(_DEDOfficeEvents_SheetActivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only m_SheetActivateDelegate is assigned on this new helper.
                sinkHelper.m_SheetActivateDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SheetActivate handler. A null argument compares unequal to every non-null
        /// stored delegate, and the null check skips unassigned fields, so
        /// remove_SheetActivate(null) removes nothing.
        /// </summary>
        public void remove_SheetActivate(_DEDOfficeEvents_SheetActivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SheetActivateDelegate != null) && (sinkHelper.m_SheetActivateDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The shared list is discarded together with the released
                                // connection point.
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
        /// Adds a SheetDeactivate subscription with its own helper, Advise connection and list
        /// entry.
        /// </summary>
        public void add_SheetDeactivate(_DEDOfficeEvents_SheetDeactivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper carries the SheetDeactivate handler and its cookie.
                sinkHelper.m_SheetDeactivateDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SheetDeactivate handler by unadvising the first helper that holds an
        /// equal delegate.
        /// </summary>
        public void remove_SheetDeactivate(_DEDOfficeEvents_SheetDeactivateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SheetDeactivateDelegate != null) && (sinkHelper.m_SheetDeactivateDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Reset to the initial state; the next add calls Init.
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
        /// Adds a SheetCalculate subscription on the lazily found connection point.
        /// </summary>
        public void add_SheetCalculate(_DEDOfficeEvents_SheetCalculateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // This helper's SheetCalculate field is set; its cookie was stored just above.
                sinkHelper.m_SheetCalculateDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SheetCalculate handler. Its helper is removed from the list before the
        /// source is told to stop calling it.
        /// </summary>
        public void remove_SheetCalculate(_DEDOfficeEvents_SheetCalculateEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SheetCalculateDelegate != null) && (sinkHelper.m_SheetCalculateDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The list is null again until the next add_ call of any event.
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
        /// Adds a SheetChange subscription. Each registration is independent, so handlers added
        /// from different places can be removed separately.
        /// </summary>
        public void add_SheetChange(_DEDOfficeEvents_SheetChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The SheetChange handler is attached to this helper only.
                sinkHelper.m_SheetChangeDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SheetChange handler and releases the connection point only if this was
        /// the last helper of any event.
        /// </summary>
        public void remove_SheetChange(_DEDOfficeEvents_SheetChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SheetChangeDelegate != null) && (sinkHelper.m_SheetChangeDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Nulling the list is what the null test at the top of every
                                // remove_ method detects.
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
        /// Adds a WorkbookNewSheet subscription, calling Init first when no connection point is
        /// stored.
        /// </summary>
        public void add_WorkbookNewSheet(_DEDOfficeEvents_WorkbookNewSheetEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // m_WorkbookNewSheetDelegate now holds the handler that this helper serves.
                sinkHelper.m_WorkbookNewSheetDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a WorkbookNewSheet handler; a handler that is not found leaves the list and
        /// connection point untouched.
        /// </summary>
        public void remove_WorkbookNewSheet(_DEDOfficeEvents_WorkbookNewSheetEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_WorkbookNewSheetDelegate != null) && (sinkHelper.m_WorkbookNewSheetDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The provider is back to having no list and no connection point.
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
        /// Adds a PresentationNewSlide subscription with a new helper advised on the shared
        /// connection point.
        /// </summary>
        public void add_PresentationNewSlide(_DEDOfficeEvents_PresentationNewSlideEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The handler is stored after Advise succeeded, so a failed Advise leaves no entry
                // holding it.
                sinkHelper.m_PresentationNewSlideDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a PresentationNewSlide handler by delegate equality, unadvising its cookie.
        /// </summary>
        public void remove_PresentationNewSlide(_DEDOfficeEvents_PresentationNewSlideEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_PresentationNewSlideDelegate != null) && (sinkHelper.m_PresentationNewSlideDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Clearing both fields here ends the current connection-point
                                // lifetime.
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
        /// Adds a SlideShowBegin subscription. Like all add_ methods, it does not return the
        /// cookie; it lives only on the helper in the list.
        /// </summary>
        public void add_SlideShowBegin(_DEDOfficeEvents_SlideShowBeginEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only the SlideShowBegin field of the helper is assigned.
                sinkHelper.m_SlideShowBeginDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideShowBegin handler; the remaining helpers keep their positions except
        /// for shifting down one slot.
        /// </summary>
        public void remove_SlideShowBegin(_DEDOfficeEvents_SlideShowBeginEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideShowBeginDelegate != null) && (sinkHelper.m_SlideShowBeginDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The empty state is represented by null, never by an empty list
                                // left behind after a remove.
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
        /// Adds a SlideShowEnd subscription, looking up the connection point first if none is held.
        /// </summary>
        public void add_SlideShowEnd(_DEDOfficeEvents_SlideShowEndEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper now holds the SlideShowEnd handler.
                sinkHelper.m_SlideShowEndDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideShowEnd handler. Count includes helpers for all events, so the
        /// connection point survives while any remain.
        /// </summary>
        public void remove_SlideShowEnd(_DEDOfficeEvents_SlideShowEndEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideShowEndDelegate != null) && (sinkHelper.m_SlideShowEndDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Both fields become null together, as Init sets them together.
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
        /// Adds a SlideShowNextBuild subscription with its own cookie on the shared connection
        /// point.
        /// </summary>
        public void add_SlideShowNextBuild(_DEDOfficeEvents_SlideShowNextBuildEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The SlideShowNextBuild field is what remove_SlideShowNextBuild compares against.
                sinkHelper.m_SlideShowNextBuildDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideShowNextBuild handler, stopping at the first equal one.
        /// </summary>
        public void remove_SlideShowNextBuild(_DEDOfficeEvents_SlideShowNextBuildEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideShowNextBuildDelegate != null) && (sinkHelper.m_SlideShowNextBuildDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // After this, the next add of any event starts over with Init.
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
        /// Adds a SlideShowNextSlide subscription under the instance lock.
        /// </summary>
        public void add_SlideShowNextSlide(_DEDOfficeEvents_SlideShowNextSlideEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper's SlideShowNextSlide field receives the handler; its other fields are
                // not set here.
                sinkHelper.m_SlideShowNextSlideDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideShowNextSlide handler by unadvising the matching helper's cookie.
        /// </summary>
        public void remove_SlideShowNextSlide(_DEDOfficeEvents_SlideShowNextSlideEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideShowNextSlideDelegate != null) && (sinkHelper.m_SlideShowNextSlideDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The list reference is dropped along with the released connection
                                // point.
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
        /// Adds a SlideSelectionChanged subscription, one helper and one Advise per call.
        /// </summary>
        public void add_SlideSelectionChanged(_DEDOfficeEvents_SlideSelectionChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The helper is bound to the SlideSelectionChanged handler here.
                sinkHelper.m_SlideSelectionChangedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideSelectionChanged handler; unmatched handlers are ignored silently.
        /// </summary>
        public void remove_SlideSelectionChanged(_DEDOfficeEvents_SlideSelectionChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideSelectionChangedDelegate != null) && (sinkHelper.m_SlideSelectionChangedDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Both fields are null again, matching the state before the first
                                // subscription.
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
        /// Adds a ColorSchemeChanged subscription, initialising the shared connection point if
        /// needed.
        /// </summary>
        public void add_ColorSchemeChanged(_DEDOfficeEvents_ColorSchemeChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only the ColorSchemeChanged delegate is stored on this helper.
                sinkHelper.m_ColorSchemeChangedDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a ColorSchemeChanged handler and releases the connection point if no helper
        /// of any event remains.
        /// </summary>
        public void remove_ColorSchemeChanged(_DEDOfficeEvents_ColorSchemeChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_ColorSchemeChangedDelegate != null) && (sinkHelper.m_ColorSchemeChangedDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The next add_ call will see a null connection point and run
                                // Init.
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
        /// Adds a SlideShowNextClick subscription with its own helper and cookie.
        /// </summary>
        public void add_SlideShowNextClick(_DEDOfficeEvents_SlideShowNextClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                _DEDOfficeEvents_SinkHelper sinkHelper = new _DEDOfficeEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The SlideShowNextClick field is set so that the matching remove can find this
                // helper.
                sinkHelper.m_SlideShowNextClickDelegate = handler;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes a SlideShowNextClick handler, removing only the first equal subscription.
        /// </summary>
        public void remove_SlideShowNextClick(_DEDOfficeEvents_SlideShowNextClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DEDOfficeEvents_SinkHelper sinkHelper = (_DEDOfficeEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if ((sinkHelper.m_SlideShowNextClickDelegate != null) && (sinkHelper.m_SlideShowNextClickDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The reset here is the same one every remove_ method performs
                                // when it removes the last helper.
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
        /// Stores the event source only as an IConnectionPointContainer. No connection point is
        /// looked up and nothing is advised until the first add_ call.
        /// </summary>
        public _DEDOfficeEvents_EventProvider(Object container)
        {
            // The cast throws InvalidCastException when the object does not expose
            // IConnectionPointContainer. A null container passes the cast and fails only when Init
            // first calls FindConnectionPoint.
            m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        /// <summary>
        /// Set once by the constructor and read only by Init, each time a connection point has to
        /// be looked up.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Helpers for every event in subscription order. It is set by Init and cleared together
        /// with m_ConnectionPoint, so it is null before the first add and after the last remove;
        /// the remove methods test only this field.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// The connection point found by Init. Every helper in the list is advised on this object,
        /// and it is released with Marshal.ReleaseComObject when the list empties.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Finds the source's connection point for the _DEDOfficeEvents interface and starts an
        /// empty helper list. It is called only from add_ methods, under the lock, when
        /// m_ConnectionPoint is null.
        /// </summary>
        private void Init()
        {
            IConnectionPoint tempConnectionPoint = null;
            // The interface ID is the GUID declared on the _DEDOfficeEvents type, so the lookup
            // always follows that type's declared GUID.
            Guid IID_Event = typeof(_DEDOfficeEvents).GUID;
            // FindConnectionPoint in the ComTypes interface reports failure by throwing. In that
            // case neither field is assigned, and the calling add_ method exits through its
            // finally block.
            m_ConnectionPointContainer.FindConnectionPoint(ref IID_Event, out tempConnectionPoint);
            // The field is assigned only after the lookup returns, so a failed lookup leaves it
            // null and the next add_ tries Init again.
            m_ConnectionPoint = tempConnectionPoint;
            // A new list on each Init keeps helpers from an earlier, released connection point
            // apart from the new one; the old list was nulled when its last helper was removed.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Runs finalization logic immediately instead of waiting for the collector. It takes no
        /// lock and keeps no disposed flag, so calling it again invokes Finalize again.
        /// </summary>
        public void Dispose()
        {
            // Reflection on the runtime type resolves the most derived non-public instance
            // Finalize and invokes it on this object with no arguments. An exception thrown inside
            // it reaches the caller wrapped in TargetInvocationException, and the next line is
            // then skipped.
            GetType().GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
            // Suppressing finalization after the direct call stops the collector from running
            // Finalize a second time for this object.
            GC.SuppressFinalize(this);
        }
    }
}
