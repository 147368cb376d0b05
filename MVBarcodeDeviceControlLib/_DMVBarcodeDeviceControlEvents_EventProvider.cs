/*
 * Bridges .NET event subscriptions to the COM connection-point mechanism of a barcode device
 * control. Each add_ accessor advises the control's connection point with a new sink helper that
 * carries one delegate and the cookie returned by Advise. Each remove_ accessor finds the first
 * helper whose matching delegate equals the argument and unadvises it by that cookie. The
 * connection point and the helper list are created lazily by Init on the first add, from the
 * container given to the constructor. All accessors share these two fields under a lock on this
 * instance, and removing the last helper resets both to null so a later add starts over.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;
#pragma warning disable 1591

namespace MVBarcodeDeviceControlLib
{
    internal sealed partial class _DMVBarcodeDeviceControlEvents_EventProvider : _DMVBarcodeDeviceControlEvents_Event, IDisposable
    {
        /// <summary>
        /// Assigned once by the constructor and not changed afterwards. Init queries it each time a
        /// connection has to be created, which can happen more than once if the list empties and a
        /// later add reconnects.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one sink helper per successful add, for every event kind, in subscription order.
        /// It is null before the first add and again after the last helper is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means not connected. Every add tests it to decide whether Init must run, and every
        /// remove sets it back to null after releasing the wrapper when the list empties.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Precondition: every caller here runs it under the lock and only while m_ConnectionPoint
        /// is null. It replaces the helper list with a new empty one, so any helpers still listed
        /// at that moment would be dropped from tracking.
        /// </summary>
        private void Init()
        {
            IConnectionPoint point = null;
            // This IID selects which outgoing interface of the control to connect to.
            Guid riid = typeof(_DMVBarcodeDeviceControlEvents).GUID;
            // FindConnectionPoint uses the ComTypes interop signature, so a failing HRESULT
            // surfaces as an exception. In that case neither field is assigned, and the next add
            // tries again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out point);
            this.m_ConnectionPoint = point;
            // Created only after the lookup succeeds, so a failed lookup leaves the list null as
            // well. Remove accessors then stay no-ops.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes a handler for the TCP DM-code event by giving it its own connection-point
        /// registration, independent of any other handler already listed.
        /// </summary>
        public void add_TCP_Received_DM_Code(_DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler TCP_Received_DM_CodeDelegate)
        {
            // Every accessor locks on the provider itself, so Init, Advise and list updates from
            // different threads cannot interleave. The finally block releases the lock even when
            // Init or Advise throws.
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // A new helper is made for every subscription, even when this event already has
                // handlers. The control therefore sees one Advise per handler, and each helper
                // gets its own cookie.
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper as a sink on the outgoing interface and returns a
                // cookie that names this registration. If Advise throws, the helper is never
                // listed and nothing needs undoing.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only this one delegate field is assigned. The remove accessors test each field
                // for null before comparing, so helpers registered for other events never match
                // here.
                sinkHelper.m_TCP_Received_DM_CodeDelegate = TCP_Received_DM_CodeDelegate;
                // Listed only after Advise succeeded, so every entry in the list carries a cookie
                // from a completed registration.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes by scanning the shared list in order and removing at most one helper: the
        /// first one whose DM-code delegate equals the argument.
        /// </summary>
        public void remove_TCP_Received_DM_Code(_DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler TCP_Received_DM_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                // The list is null when nothing was ever added or the last helper was already
                // removed. The call then does nothing, even for a delegate that was never added.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is read once and not refreshed after RemoveAt. That holds because the
                    // loop exits right after its single removal.
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Delegate.Equals compares target and method, so a new delegate built from
                        // the same method on the same object matches the stored one. A handler
                        // added twice has two helpers and needs two removes.
                        if (sinkHelper.m_TCP_Received_DM_CodeDelegate != null && sinkHelper.m_TCP_Received_DM_CodeDelegate.Equals(TCP_Received_DM_CodeDelegate))
                        {
                            // The entry leaves the list before Unadvise, and the cookie saved at
                            // add time detaches exactly this helper from the control.
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // count is the size before removal. Example: with helpers [Connected,
                            // DM] and DM removed at index 1, count is 2 > 1, so the loop breaks
                            // and the connection stays open for Connected.
                            if (count > 1)
                            {
                                break;
                            }
                            // Reached only when count was 1, so the list is now empty. Releasing
                            // the wrapper and nulling both fields returns the provider to its
                            // constructed state, and the next add of any event runs Init again.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            // The index advances only on a mismatch. If no helper matches, the
                            // loop ends at count and nothing changes.
                            num++;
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
        /// Follows the same sequence as the DM-code accessor: connect lazily, Advise a new helper,
        /// record the cookie and delegate, then list it. Only the delegate field assigned differs.
        /// </summary>
        public void add_TCP_Client_Connected(_DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler TCP_Client_ConnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                // The first subscription of any event triggers Init. After that, the single
                // connection point serves every event kind in this provider.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // The cookie is stored before the helper is listed, because the remove accessors
                // depend on it to call Unadvise.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_TCP_Client_ConnectedDelegate = TCP_Client_ConnectedDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans for the first helper whose client-connected delegate equals the argument, then
        /// unadvises and delists it.
        /// </summary>
        public void remove_TCP_Client_Connected(_DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler TCP_Client_ConnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // The null test comes first, so helpers added for other events are passed
                        // over. A null argument therefore never matches anything.
                        if (sinkHelper.m_TCP_Client_ConnectedDelegate != null && sinkHelper.m_TCP_Client_ConnectedDelegate.Equals(TCP_Client_ConnectedDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: the list holds one helper for this event and one for
                            // disconnect. Removing this handler finds it at index 0, count is 2,
                            // and the loop breaks with the connection still held for the
                            // disconnect helper.
                            if (count > 1)
                            {
                                break;
                            }
                            // The connection point is released only here, once the final helper is
                            // gone. Helpers removed earlier are just delisted after their
                            // Unadvise.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// If Init throws, the finally block releases the lock and no helper is created or advised.
        /// </summary>
        public void add_TCP_Client_Disconnected(_DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler TCP_Client_DisconnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Under the COM connection-point contract, the control keeps a reference to this
                // sink until the matching Unadvise with the same cookie.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_TCP_Client_DisconnectedDelegate = TCP_Client_DisconnectedDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes at most one helper for the client-disconnected event per call, matching by
        /// delegate equality.
        /// </summary>
        public void remove_TCP_Client_Disconnected(_DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler TCP_Client_DisconnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        if (sinkHelper.m_TCP_Client_DisconnectedDelegate != null && sinkHelper.m_TCP_Client_DisconnectedDelegate.Equals(TCP_Client_DisconnectedDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            // Unadvise runs after RemoveAt. If it throws, the helper is already
                            // off the list and the finally block still releases the lock.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // The previous Unadvise left the list empty, so the connection-point
                            // wrapper is released and both shared fields are cleared.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Registers a linear-code handler received over TCP through its own helper and cookie. It
        /// shares the connection point with every other event.
        /// </summary>
        public void add_TCP_Received_Linear_Code(_DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler TCP_Received_Linear_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Each call adds one more registration on the control. Adding the same delegate
                // twice yields two callbacks per event until both are removed.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_TCP_Received_Linear_CodeDelegate = TCP_Received_Linear_CodeDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example with no match: the list holds [Connected, Disconnected] and a linear-code
        /// delegate is removed. Both linear fields are null, num reaches count 2, and the list and
        /// connection are left untouched.
        /// </summary>
        public void remove_TCP_Received_Linear_Code(_DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler TCP_Received_Linear_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Matching reads only the linear-code field of each helper. A helper
                        // created by another add accessor is skipped even if it holds the same
                        // delegate object.
                        if (sinkHelper.m_TCP_Received_Linear_CodeDelegate != null && sinkHelper.m_TCP_Received_Linear_CodeDelegate.Equals(TCP_Received_Linear_CodeDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Reached only when the removed helper was the sole entry. A later add
                            // of any event type reconnects through Init.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Subscribes a COM-client-connected handler with a new helper. Per-event handlers are kept
        /// apart only by which helper field is set.
        /// </summary>
        public void add_COM_Client_Connected(_DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler COM_Client_ConnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                // The null test on the connection point, not the list, decides whether to connect.
                // The two fields are set and cleared together in this code.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // The cookie is copied onto the helper so that the remove accessor can later pass
                // it to Unadvise without searching the control.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Client_ConnectedDelegate = COM_Client_ConnectedDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches the first listed helper whose COM-client-connected delegate equals the
        /// argument.
        /// </summary>
        public void remove_COM_Client_Connected(_DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler COM_Client_ConnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // The comparison uses Equals rather than reference identity, so an equal
                        // delegate instance recreated from the same target and method is enough to
                        // find the helper.
                        if (sinkHelper.m_COM_Client_ConnectedDelegate != null && sinkHelper.m_COM_Client_ConnectedDelegate.Equals(COM_Client_ConnectedDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // When the list still holds other helpers, the break leaves the
                            // connection point live for them.
                            if (count > 1)
                            {
                                break;
                            }
                            // Every remove accessor ends in this block when it empties the list.
                            // The provider can then connect again later as if new.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Adds a COM-client-disconnected handler. Registration happens under the shared lock, so
        /// it cannot race with a concurrent remove emptying the list.
        /// </summary>
        public void add_COM_Client_Disconnected(_DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler COM_Client_DisconnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Advise is issued while holding the lock, so a failure here leaves the list and
                // the connection exactly as they were before the call.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Client_DisconnectedDelegate = COM_Client_DisconnectedDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one matching COM-client-disconnected helper and releases the connection if that
        /// helper was the last entry.
        /// </summary>
        public void remove_COM_Client_Disconnected(_DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler COM_Client_DisconnectedDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        if (sinkHelper.m_COM_Client_DisconnectedDelegate != null && sinkHelper.m_COM_Client_DisconnectedDelegate.Equals(COM_Client_DisconnectedDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            // The cookie from the matched helper identifies which of the control's
                            // registrations to drop. Other helpers for the same event stay
                            // advised.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Subscribes a COM DM-code handler. A lazily created connection point is reused if another
        /// event has already connected.
        /// </summary>
        public void add_COM_Received_DM_Code(_DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler COM_Received_DM_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // One Advise per handler means the control's sink count grows with every add,
                // across all event kinds.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_DM_CodeDelegate = COM_Received_DM_CodeDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds and removes the first helper whose COM DM-code delegate matches, scanning from
        /// index 0.
        /// </summary>
        public void remove_COM_Received_DM_Code(_DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler COM_Received_DM_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Earlier helpers for other events are skipped by the null test, so only
                        // this field's delegate decides a match.
                        if (sinkHelper.m_COM_Received_DM_CodeDelegate != null && sinkHelper.m_COM_Received_DM_CodeDelegate.Equals(COM_Received_DM_CodeDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Example: the list held a single COM DM-code helper, so count was 1.
                            // It is removed, the wrapper is released and both fields become null.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Adds a COM linear-code handler through its own helper. Init runs only if no connection
        /// is currently held.
        /// </summary>
        public void add_COM_Received_Linear_Code(_DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler COM_Received_Linear_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // The returned cookie is unique per Advise, which is what lets two equal delegates
                // be detached one at a time.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_Linear_CodeDelegate = COM_Received_Linear_CodeDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one COM linear-code helper per call, leaving later duplicates of the same
        /// delegate advised.
        /// </summary>
        public void remove_COM_Received_Linear_Code(_DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler COM_Received_Linear_CodeDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // A delegate equal to one stored under a different event field does not
                        // match here, because only the linear-code field is read.
                        if (sinkHelper.m_COM_Received_Linear_CodeDelegate != null && sinkHelper.m_COM_Received_Linear_CodeDelegate.Equals(COM_Received_Linear_CodeDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Clearing m_ConnectionPoint is what makes the next add take the Init
                            // path again.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Subscribes a device-info handler. Each add is independent, so the order of adds fixes
        /// the order of entries in the list.
        /// </summary>
        public void add_COM_Received_Device_Info(_DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler COM_Received_Device_InfoDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // As with every add, the helper is passed as the sink object, and the control
                // calls back into it until it is unadvised.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_Device_InfoDelegate = COM_Received_Device_InfoDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest listed device-info helper with an equal delegate.
        /// </summary>
        public void remove_COM_Received_Device_Info(_DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler COM_Received_Device_InfoDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // The first helper in list order wins. With two equal delegates listed,
                        // the one added first is removed first.
                        if (sinkHelper.m_COM_Received_Device_InfoDelegate != null && sinkHelper.m_COM_Received_Device_InfoDelegate.Equals(COM_Received_Device_InfoDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Releasing the wrapper here drops the provider's hold on the
                            // connection point. A new one is obtained by the next Init.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Adds a debug-message handler with a new helper and cookie, under the same lock as all
        /// other accessors.
        /// </summary>
        public void add_COM_Received_Debug_Message(_DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler COM_Received_Debug_MessageDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // If Advise throws, the exception propagates to the caller after the finally block
                // unlocks. The list gains no entry.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_Debug_MessageDelegate = COM_Received_Debug_MessageDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches one debug-message helper whose delegate equals the argument. It does nothing
        /// when the list is null or has no match.
        /// </summary>
        public void remove_COM_Received_Debug_Message(_DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler COM_Received_Debug_MessageDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Only the debug-message field is read. Helpers registered for other
                        // events fail the null test.
                        if (sinkHelper.m_COM_Received_Debug_MessageDelegate != null && sinkHelper.m_COM_Received_Debug_MessageDelegate.Equals(COM_Received_Debug_MessageDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Reached when count was 1, so after removal no sinks remain and the
                            // connection is dropped.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Subscribes a result-message handler. The connection point is created on demand if no
        /// other event is currently subscribed.
        /// </summary>
        public void add_COM_Received_Result_Message(_DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler COM_Received_Result_MessageDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Each helper is bound to exactly one registration, identified by the cookie
                // recorded next.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_Result_MessageDelegate = COM_Received_Result_MessageDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes at most one result-message helper per call, in list order.
        /// </summary>
        public void remove_COM_Received_Result_Message(_DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler COM_Received_Result_MessageDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Because only the first match is removed, a delegate added three times
                        // must be removed three times before its callbacks stop.
                        if (sinkHelper.m_COM_Received_Result_MessageDelegate != null && sinkHelper.m_COM_Received_Result_MessageDelegate.Equals(COM_Received_Result_MessageDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // The final removal for any event releases the shared connection,
                            // whichever event the last helper belonged to.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Adds a handler for the TCP shutdown notification through a new helper, sharing the
        /// connection point with all other events.
        /// </summary>
        public void add_TCP_Received_Shutdown_Notification(_DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler TCP_Received_Shutdown_NotificationDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // Registration order on the control follows the order of add calls, since each add
                // advises under the lock before returning.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_TCP_Received_Shutdown_NotificationDelegate = TCP_Received_Shutdown_NotificationDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds and unadvises the first TCP shutdown helper whose delegate equals the argument.
        /// </summary>
        public void remove_TCP_Received_Shutdown_Notification(_DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler TCP_Received_Shutdown_NotificationDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // Null-field helpers are skipped, so this scan ignores helpers created by
                        // every other add accessor.
                        if (sinkHelper.m_TCP_Received_Shutdown_NotificationDelegate != null && sinkHelper.m_TCP_Received_Shutdown_NotificationDelegate.Equals(TCP_Received_Shutdown_NotificationDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // The list became empty with this removal, so the wrapper is released
                            // and the provider returns to its unconnected state.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Subscribes a device-ready handler. It follows the same connect, Advise, record and list
        /// sequence as every other add accessor.
        /// </summary>
        public void add_COM_Received_DeviceReady_Notification(_DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler COM_Received_DeviceReady_NotificationDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = new _DMVBarcodeDeviceControlEvents_SinkHelper();
                int cookie = 0;
                // The cookie returned here is the only handle this code keeps for undoing the
                // registration later.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_COM_Received_DeviceReady_NotificationDelegate = COM_Received_DeviceReady_NotificationDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one device-ready helper per call and releases the connection if it was the last
        /// listed helper.
        /// </summary>
        public void remove_COM_Received_DeviceReady_Notification(_DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler COM_Received_DeviceReady_NotificationDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int num = 0;
                    while (num < count)
                    {
                        _DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper = (_DMVBarcodeDeviceControlEvents_SinkHelper)this.m_aEventSinkHelpers[num];
                        // A match needs a non-null device-ready field equal to the argument. A
                        // null argument therefore removes nothing.
                        if (sinkHelper.m_COM_Received_DeviceReady_NotificationDelegate != null && sinkHelper.m_COM_Received_DeviceReady_NotificationDelegate.Equals(COM_Received_DeviceReady_NotificationDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(num);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count > 1)
                            {
                                break;
                            }
                            // Nulling the list as well as the connection point keeps the two
                            // fields in step for the null tests in the add and remove accessors.
                            Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        else
                        {
                            num++;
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
        /// Stores the control as a connection-point container without connecting; no Advise happens
        /// until the first add. The cast throws InvalidCastException when the object does not
        /// expose IConnectionPointContainer.
        /// </summary>
        public _DMVBarcodeDeviceControlEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        public void Dispose()
        {
            // The release step runs first, so finalization is suppressed only after it returns. If
            // it throws, SuppressFinalize is not reached.
            this.ReleaseEventSinks();
            // Asks the runtime not to call a finalizer for this instance, since Dispose has
            // already performed the release step.
            GC.SuppressFinalize(this);
        }
    }
}
