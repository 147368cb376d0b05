/*
 * Routes subscriptions made through the _DMVBarcodeDeviceControlEvents_Event interface to the
 * provider's add_ and remove_ methods, and tears down the COM side when the provider goes away.
 * Teardown works on two fields shared with those methods: the connection point, and the list of
 * sink helpers, each of which holds the cookie its Advise returned. Under the lock on this object,
 * teardown empties both fields before unadvising anything, so the work is done once however many
 * times it runs.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace MVBarcodeDeviceControlLib
{
    /// <summary>
    /// The events of _DMVBarcodeDeviceControlEvents_Event, each handed to the add_ and remove_
    /// method of the same name, and the release of every sink still advised.
    /// </summary>
    internal sealed partial class _DMVBarcodeDeviceControlEvents_EventProvider
    {
        /// <summary>
        /// An explicit implementation, so these events are reachable only through a
        /// _DMVBarcodeDeviceControlEvents_Event reference; the remaining declarations follow the
        /// same one-line forwarding.
        /// </summary>
        event _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_DM_Code
        {
            add { this.add_TCP_Received_DM_Code(value); }
            remove { this.remove_TCP_Received_DM_Code(value); }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Client_Connected
        {
            add { this.add_TCP_Client_Connected(value); }
            remove { this.remove_TCP_Client_Connected(value); }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Client_Disconnected
        {
            add { this.add_TCP_Client_Disconnected(value); }
            remove { this.remove_TCP_Client_Disconnected(value); }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_Linear_Code
        {
            add { this.add_TCP_Received_Linear_Code(value); }
            remove { this.remove_TCP_Received_Linear_Code(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Client_Connected
        {
            add { this.add_COM_Client_Connected(value); }
            remove { this.remove_COM_Client_Connected(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Client_Disconnected
        {
            add { this.add_COM_Client_Disconnected(value); }
            remove { this.remove_COM_Client_Disconnected(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_DM_Code
        {
            add { this.add_COM_Received_DM_Code(value); }
            remove { this.remove_COM_Received_DM_Code(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Linear_Code
        {
            add { this.add_COM_Received_Linear_Code(value); }
            remove { this.remove_COM_Received_Linear_Code(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Device_Info
        {
            add { this.add_COM_Received_Device_Info(value); }
            remove { this.remove_COM_Received_Device_Info(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Debug_Message
        {
            add { this.add_COM_Received_Debug_Message(value); }
            remove { this.remove_COM_Received_Debug_Message(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Result_Message
        {
            add { this.add_COM_Received_Result_Message(value); }
            remove { this.remove_COM_Received_Result_Message(value); }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_Shutdown_Notification
        {
            add { this.add_TCP_Received_Shutdown_Notification(value); }
            remove { this.remove_TCP_Received_Shutdown_Notification(value); }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_DeviceReady_Notification
        {
            add { this.add_COM_Received_DeviceReady_Notification(value); }
            remove { this.remove_COM_Received_DeviceReady_Notification(value); }
        }

        /// <summary>
        /// Ends every connection still open and releases the connection point. Dispose and the
        /// finalizer call it, so it never throws.
        /// </summary>
        private void ReleaseEventSinks()
        {
            // The lock is taken before the try, so the finally releases it only when it was
            // actually acquired.
            Monitor.Enter(this);
            try
            {
                // The fields are copied into locals and nulled before any COM call. A repeated
                // call, for example from Dispose and then the finalizer, finds no connection point
                // and does nothing.
                IConnectionPoint point = this.m_ConnectionPoint;
                ArrayList sinkHelpers = this.m_aEventSinkHelpers;
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
                // Without a connection point there is nothing to unadvise or release, so the
                // helper list is left alone.
                if (point != null)
                {
                    foreach (_DMVBarcodeDeviceControlEvents_SinkHelper sinkHelper in sinkHelpers)
                    {
                        try
                        {
                            // Each helper is detached with its own cookie; a failure for one is
                            // swallowed so the rest are still detached.
                            point.Unadvise(sinkHelper.m_dwCookie);
                        }
                        catch (Exception)
                        {
                        }
                    }
                    // The connection point is released only after every Unadvise, since those
                    // calls go through it.
                    Marshal.ReleaseComObject(point);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // Runs on every path, including after an exception caught above, so the lock is
                // never left held.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Runs on the finalizer thread and detaches the sinks if nothing did so earlier; a
        /// provider that was already released finds empty fields.
        /// </summary>
        ~_DMVBarcodeDeviceControlEvents_EventProvider()
        {
            this.ReleaseEventSinks();
        }
    }
}
