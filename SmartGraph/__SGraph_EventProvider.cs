/*
 * Connects managed handlers to the SmartGraph control's __SGraph events through a COM connection
 * point. For each handler added, __SGraph_EventProvider creates a __SGraph_SinkHelper, advises it
 * on the connection point, stores the returned cookie and the handler on it, and keeps it in a
 * list. Removing a handler finds the first helper holding an equal delegate, unadvises its cookie
 * and drops it from the list. The connection point and the list are set up on the first add and
 * released together when the last helper goes, so they are either both set or both null. Every add
 * and remove path locks on the provider.
 */
namespace SmartGraph
{
        using System;
        using System.Collections;
        using System.Runtime.InteropServices;
        using System.Threading;

        /// <summary>
        /// The sink object the control calls back on; ClassInterface None makes it visible to COM
        /// only as __SGraph. Each helper is advised for the whole interface, so it receives all six
        /// callbacks, but it carries just one delegate: the one for the event it was created for.
        /// </summary>
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __SGraph_SinkHelper : __SGraph
        {
                /// <summary>
                /// The control calls this on every advised helper. The null check is what lets
                /// helpers created for other events ignore the call, and it also covers the moment
                /// after Advise and before the provider stores the delegate.
                /// </summary>
                public void DblClick()
                {
                        if(m_DblClickDelegate != null)
                                m_DblClickDelegate();
                        return;
                }

                /// <summary>
                /// Same pattern as DblClick. If the same handler was added twice, two helpers hold
                /// it, so one click runs it twice.
                /// </summary>
                public void Click()
                {
                        if(m_ClickDelegate != null)
                                m_ClickDelegate();
                        return;
                }

                /// <summary>
                /// PropBag arrives by reference and the handler gets that same reference, so a bag
                /// the handler assigns is what the caller sees once this method returns.
                /// </summary>
                public void WriteProperties(ref VBRUN.PropertyBag PropBag)
                {
                        if(m_WritePropertiesDelegate != null)
                                m_WritePropertiesDelegate(ref PropBag);
                        return;
                }

                /// <summary>
                /// Returns normally whether or not a handler ran. An exception thrown by the
                /// handler is not caught here and leaves this method.
                /// </summary>
                public void Resize()
                {
                        if(m_ResizeDelegate != null)
                                m_ResizeDelegate();
                        return;
                }

                /// <summary>
                /// Mirrors WriteProperties. When this helper holds no ReadProperties handler, the
                /// bag is left untouched.
                /// </summary>
                public void ReadProperties(ref VBRUN.PropertyBag PropBag)
                {
                        if(m_ReadPropertiesDelegate != null)
                                m_ReadPropertiesDelegate(ref PropBag);
                        return;
                }

                /// <summary>
                /// Invokes the single stored delegate; if the provider was given a combined
                /// multicast delegate, every method in it runs.
                /// </summary>
                public void InitProperties()
                {
                        if(m_InitPropertiesDelegate != null)
                                m_InitPropertiesDelegate();
                        return;
                }

                /// <summary>
                /// Internal, so only this assembly creates helpers. Every field starts cleared, and
                /// each add path fills in the cookie and then exactly one delegate after Advise
                /// succeeds.
                /// </summary>
                internal __SGraph_SinkHelper()
                {
                        // Zero stands only until Advise returns the real cookie. Remove paths pass
                        // the stored value to Unadvise, so a helper must not be listed before its
                        // cookie is set; the add paths ensure this by adding it to the list last.
                        m_dwCookie = 0;
                        m_DblClickDelegate = null;
                        m_ClickDelegate = null;
                        m_WritePropertiesDelegate = null;
                        m_ResizeDelegate = null;
                        m_ReadPropertiesDelegate = null;
                        m_InitPropertiesDelegate = null;
                }

                /// <summary>
                /// The delegate fields are public so the provider can set and compare them. Each
                /// add path sets only one of them per helper.
                /// </summary>
                public __SGraph_DblClickEventHandler m_DblClickDelegate;
                public __SGraph_ClickEventHandler m_ClickDelegate;
                public __SGraph_WritePropertiesEventHandler m_WritePropertiesDelegate;
                public __SGraph_ResizeEventHandler m_ResizeDelegate;
                public __SGraph_ReadPropertiesEventHandler m_ReadPropertiesDelegate;
                public __SGraph_InitPropertiesEventHandler m_InitPropertiesDelegate;

                /// <summary>
                /// The connection cookie from Advise; Unadvise needs it to end this helper's link
                /// to the control.
                /// </summary>
                public int m_dwCookie;
        }

        internal sealed partial class __SGraph_EventProvider
                : __SGraph_Event, IDisposable
        {
                /// <summary>
                /// The control itself, viewed as a connection point container. It is set by the
                /// constructor and kept for the provider's lifetime, so Init can look the
                /// connection point up again after the last handler was removed.
                /// </summary>
                private UCOMIConnectionPointContainer m_ConnectionPointContainer;
                /// <summary>
                /// Every currently advised helper, for all six events together, in the order they
                /// were added. Null before the first add and again after the last remove.
                /// </summary>
                private ArrayList m_aEventSinkHelpers;
                /// <summary>
                /// The connection point for __SGraph. It is null before Init and after release, and
                /// that null is how add decides whether to call Init.
                /// </summary>
                private UCOMIConnectionPoint m_ConnectionPoint;

                /// <summary>
                /// Looks up the connection point by the GUID of __SGraph and starts a new empty
                /// helper list. Callers run it only under the lock and only when m_ConnectionPoint
                /// is null.
                /// </summary>
                private void Init()
                {
                        UCOMIConnectionPoint lConnectionPoint = null;
                        Guid lGuid = typeof(__SGraph).GUID;

                        // If the control has no connection point for that GUID this call throws.
                        // The fields stay unchanged, and the add that called Init fails before any
                        // helper exists, with its finally still releasing the lock.
                        m_ConnectionPointContainer.FindConnectionPoint(ref lGuid, out lConnectionPoint);
                        m_ConnectionPoint = lConnectionPoint;
                        m_aEventSinkHelpers = new ArrayList();
                }

                /// <summary>
                /// Each add makes a separate connection. Adding two handlers to DblClick means two
                /// Advise calls, two cookies and two helpers, and the control calls both.
                /// </summary>
                public event __SGraph_DblClickEventHandler DblClick
                {
                        add
                        {
                                // Locks the provider itself, the same lock every add and remove of
                                // all six events takes, so two threads never change the list or
                                // connection point at once.
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        // Runs Init on the very first add, or when an earlier
                                        // remove released the connection point and list.
                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        // Advise runs before the helper is listed. If it throws,
                                        // the helper is simply dropped, nothing is listed, and the
                                        // finally still releases the lock.
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        lSinkHelper.m_DblClickDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        // lTotal is the count before any removal. It is used again
                                        // after RemoveAt to decide whether the removed helper was
                                        // the last one.
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        // With no list or an empty list the loop body never runs, and
                                        // removing an unknown handler leaves everything unchanged.
                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                // The cast holds because the add paths put only sink
                                                // helpers into the list.
                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                // Uses delegate equality, so a different delegate
                                                // instance for the same method and target still
                                                // matches. Only helpers holding a DblClick delegate
                                                // are checked, and the first match ends the search,
                                                // so a handler added twice needs two removes.
                                                if(lSinkHelper.m_DblClickDelegate != null &&
                                                   lSinkHelper.m_DblClickDelegate.Equals(value))
                                                {
                                                        // Example with three helpers and the match at index
                                                        // 1: the loop skips index 0, removes index 1,
                                                        // unadvises its cookie, finds 1 >= 3 false, and
                                                        // keeps the connection point for the other two.
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        // Unadvise with the helper's own cookie ends the
                                                        // control's calls to that helper.
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        // Tests the count taken before RemoveAt, so it is
                                                        // true exactly when the removed helper was the only
                                                        // one. Both fields are then cleared, so the next add
                                                        // runs Init again.
                                                        if(1 >= lTotal)
                                                        {
                                                                // Releases the runtime's reference to the connection
                                                                // point before the field is dropped.
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        // The break also keeps the loop from indexing past
                                                        // the shortened list, because lTotal still holds the
                                                        // old count.
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// Same add and remove logic as DblClick, keyed on m_ClickDelegate. A Click handler
                /// and a DblClick handler live in separate helpers even when they are the same
                /// method.
                /// </summary>
                public event __SGraph_ClickEventHandler Click
                {
                        add
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        lSinkHelper.m_ClickDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        // Example with one helper holding a different Click
                                        // handler: lTotal is 1, the test fails at index 0,
                                        // ++lIndex makes 1 and the loop stops, so nothing is
                                        // removed or released.
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                // A helper made for another event has null here and
                                                // is skipped, so removing a Click handler never
                                                // unadvises a DblClick helper, even one holding the
                                                // same method.
                                                if(lSinkHelper.m_ClickDelegate != null &&
                                                   lSinkHelper.m_ClickDelegate.Equals(value))
                                                {
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        if(1 >= lTotal)
                                                        {
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// Handlers here get the property bag by reference through the helper's
                /// WriteProperties method; subscribing and unsubscribing work exactly as for
                /// DblClick.
                /// </summary>
                public event __SGraph_WritePropertiesEventHandler WriteProperties
                {
                        add
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        // Only the WriteProperties field is set, so the helper's
                                        // other five callbacks do nothing for this subscription.
                                        lSinkHelper.m_WritePropertiesDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                if(lSinkHelper.m_WritePropertiesDelegate != null &&
                                                   lSinkHelper.m_WritePropertiesDelegate.Equals(value))
                                                {
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        // Example with one Click helper and one
                                                        // WriteProperties helper, removing the
                                                        // WriteProperties handler: lTotal is 2, the match is
                                                        // at index 1, 1 >= 2 is false, so the connection
                                                        // point stays for the Click helper.
                                                        if(1 >= lTotal)
                                                        {
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// Resize follows the same pattern. Each resize callback from the control reaches
                /// every helper, and only those holding a Resize delegate react.
                /// </summary>
                public event __SGraph_ResizeEventHandler Resize
                {
                        add
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        lSinkHelper.m_ResizeDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        // lIndex starts at 0 and is incremented before each loop
                                        // test, so it runs from 0 to lTotal - 1.
                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                if(lSinkHelper.m_ResizeDelegate != null &&
                                                   lSinkHelper.m_ResizeDelegate.Equals(value))
                                                {
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        if(1 >= lTotal)
                                                        {
                                                                // ReleaseComObject lowers the runtime wrapper's
                                                                // reference count. The container in
                                                                // m_ConnectionPointContainer is still held, which is
                                                                // what lets a later add look the point up again.
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// Handlers added here are reached through the helper's ReadProperties, which
                /// passes them the bag by reference.
                /// </summary>
                public event __SGraph_ReadPropertiesEventHandler ReadProperties
                {
                        add
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        // The delegate is stored after the cookie, so both are in
                                        // place before the helper joins the list that remove
                                        // searches.
                                        lSinkHelper.m_ReadPropertiesDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                // Removing a null handler never matches: the null
                                                // check fails first for unset fields, and
                                                // Equals(null) is false for set ones.
                                                if(lSinkHelper.m_ReadPropertiesDelegate != null &&
                                                   lSinkHelper.m_ReadPropertiesDelegate.Equals(value))
                                                {
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        if(1 >= lTotal)
                                                        {
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// The last of the six events, with no arguments. Like the rest, it holds one
                /// connection per handler, not one per event.
                /// </summary>
                public event __SGraph_InitPropertiesEventHandler InitProperties
                {
                        add
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        __SGraph_SinkHelper lSinkHelper;
                                        int lCookie = 0;

                                        // After all handlers of all events have been removed, this
                                        // restores the connection point from the stored container.
                                        if(m_ConnectionPoint == null)
                                                Init();
                                        lSinkHelper = new __SGraph_SinkHelper();
                                        m_ConnectionPoint.Advise(lSinkHelper, out lCookie);
                                        lSinkHelper.m_dwCookie = lCookie;
                                        lSinkHelper.m_InitPropertiesDelegate = value;
                                        m_aEventSinkHelpers.Add(lSinkHelper);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                        remove
                        {
                                Monitor.Enter(this);
                                try
                                {
                                        int lTotal = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count, lIndex = 0;

                                        if(0 < lTotal) do
                                        {
                                                __SGraph_SinkHelper lSinkHelper;

                                                lSinkHelper = (__SGraph_SinkHelper)m_aEventSinkHelpers[lIndex];
                                                if(lSinkHelper.m_InitPropertiesDelegate != null &&
                                                   lSinkHelper.m_InitPropertiesDelegate.Equals(value))
                                                {
                                                        m_aEventSinkHelpers.RemoveAt(lIndex);
                                                        m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                                        if(1 >= lTotal)
                                                        {
                                                                // This release happens on the removal of the last
                                                                // helper, whichever event it belonged to, because
                                                                // all six events share one list.
                                                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                                                m_ConnectionPoint = null;
                                                                m_aEventSinkHelpers = null;
                                                        }
                                                        break;
                                                }
                                        }
                                        while(lTotal > ++lIndex);
                                }
                                finally
                                {
                                        Monitor.Exit(this);
                                }
                        }
                }

                /// <summary>
                /// Takes the control object and views it as a connection point container; the cast
                /// throws if the object does not offer that interface. No connection point is
                /// looked up here; that waits for the first add.
                /// </summary>
                public __SGraph_EventProvider(object pObj)
                {
                        m_ConnectionPointContainer = (UCOMIConnectionPointContainer)pObj;
                }

                /// <summary>
                /// Runs Cleanup, then GC.SuppressFinalize stops the runtime from calling a
                /// finalizer on this instance afterwards.
                /// </summary>
                public void Dispose()
                {
                        Cleanup();
                        GC.SuppressFinalize(this);
                }
        }
}
