/*
 * Hosts the barcode device control inside a Windows Forms control: the constructor creates the COM
 * object by ProgId, then advises an event multicaster on that object's event connection point.
 * Calls travel outward through the public methods. Each one fetches the COM object through Ocx,
 * which throws when creation failed, and forwards its arguments and result unchanged. Device
 * callbacks travel inward through the multicaster, which calls the matching internal RaiseOn
 * method here, and that method invokes the public event with this control as sender. Dispose
 * unadvises the multicaster with the cookie that CreateSink saved.
 */
using System;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace AxMVBarcodeDeviceControlLib
{
    /// <summary>
    /// Handlers for events that carry data take an event object holding one string; events without
    /// data use plain EventHandler instead.
    /// </summary>
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler(object sender, _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent e);

    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler(object sender, _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent e);

    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent e);

    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent e);

    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent e);

    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent e);

    /// <summary>
    /// Windows Forms wrapper of the barcode device control. Mono's AxHost cannot be shown, so
    /// this is a plain Control that creates the device control by ProgId and connects the
    /// multicaster to its events, as a generated ActiveX wrapper does.
    /// </summary>
    public class AxMVBarcodeDeviceControl : Control
    {
        /// <summary>
        /// The COM object behind every public method. It stays null when creation in
        /// AttachInterfaces failed, and Ocx then turns each call into an exception.
        /// </summary>
        private MVBarcodeDeviceControlLib._DMVBarcodeDeviceControl ocx;

        /// <summary>
        /// The sink advised on the connection point; it turns each device callback into a call to
        /// this control's RaiseOn method for the same event.
        /// </summary>
        private AxMVBarcodeDeviceControlEventMulticaster eventMulticaster;

        /// <summary>
        /// Set by CreateSink; DetachSink uses it to end the connection and then clears it.
        /// </summary>
        private IConnectionPoint connectionPoint;

        /// <summary>
        /// The token returned by Advise; Unadvise needs this same value to remove this control's
        /// sink.
        /// </summary>
        private int cookie;

        public event _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler TCP_Received_DM_Code;

        public event EventHandler TCP_Client_Connected;

        public event EventHandler TCP_Client_Disconnected;

        public event _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler TCP_Received_Linear_Code;

        public event EventHandler COM_Client_Connected;

        public event EventHandler COM_Client_Disconnected;

        public event _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler COM_Received_DM_Code;

        public event _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler COM_Received_Linear_Code;

        public event EventHandler COM_Received_Device_Info;

        public event _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler COM_Received_Debug_Message;

        public event _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler COM_Received_Result_Message;

        public event EventHandler TCP_Received_Shutdown_Notification;

        public event EventHandler COM_Received_DeviceReady_Notification;

        /// <summary>
        /// The order is required: CreateSink casts ocx to a connection point container, so
        /// AttachInterfaces must set it first. Both methods are virtual and run from this
        /// constructor, so an override in a derived class runs before that class's own constructor
        /// body.
        /// </summary>
        public AxMVBarcodeDeviceControl()
        {
            this.AttachInterfaces();
            this.CreateSink();
        }

        protected virtual void AttachInterfaces()
        {
            try
            {
                // Any failure, such as an unregistered ProgId, is swallowed, so construction still
                // succeeds with ocx left null. The failure shows up later as an exception from the
                // first method called.
                this.ocx = (MVBarcodeDeviceControlLib._DMVBarcodeDeviceControl)Interaction.CreateObject("MVBarcodeDeviceControl.Control.1");
            }
            catch (Exception)
            {
            }
        }

        protected virtual void CreateSink()
        {
            try
            {
                // If ocx is null or lacks IConnectionPointContainer, the following lines throw and
                // the catch swallows it, so the control simply receives no events.
                this.eventMulticaster = new AxMVBarcodeDeviceControlEventMulticaster(this);
                // The connection point is looked up by the GUID of the events interface that the
                // multicaster implements, so the device calls back through that interface.
                Guid riid = typeof(MVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents).GUID;
                ((IConnectionPointContainer)this.ocx).FindConnectionPoint(ref riid, out this.connectionPoint);
                // From here on, each event the device raises reaches the multicaster, until
                // Unadvise is called with this cookie.
                this.connectionPoint.Advise(this.eventMulticaster, out this.cookie);
            }
            catch (Exception)
            {
            }
        }

        protected virtual void DetachSink()
        {
            try
            {
                // When CreateSink never set the connection point, this call fails and the catch
                // lets Dispose carry on.
                this.connectionPoint.Unadvise(this.cookie);
            }
            catch (Exception)
            {
            }
            // Cleared whether or not Unadvise succeeded.
            this.connectionPoint = null;
        }

        protected override void Dispose(bool disposing)
        {
            // Only an explicit Dispose detaches the sink; a call with disposing false leaves the
            // connection alone.
            if (disposing)
            {
                this.DetachSink();
            }
            base.Dispose(disposing);
        }

        /// <summary>The device control, for the method named; without one, that method cannot run.</summary>
        private MVBarcodeDeviceControlLib._DMVBarcodeDeviceControl Ocx(string name)
        {
            if (this.ocx == null)
            {
                // The exception carries the method name and the MethodInvoke kind, so the caller
                // can tell which call found no device control.
                throw new AxHost.InvalidActiveXStateException(name, AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx;
        }

        /// <summary>
        /// Each public method from here on forwards its arguments to the device control's method of
        /// the same name and returns that method's result as is; no value is checked or converted
        /// here.
        /// </summary>
        public virtual void WLAN_Restart()
        {
            this.Ocx("WLAN_Restart").WLAN_Restart();
        }

        public virtual int WLAN_GetNumberSecurityModes()
        {
            return this.Ocx("WLAN_GetNumberSecurityModes").WLAN_GetNumberSecurityModes();
        }

        public virtual string WLAN_GetSecurityModeDescription(int Index)
        {
            return this.Ocx("WLAN_GetSecurityModeDescription").WLAN_GetSecurityModeDescription(Index);
        }

        public virtual void Factory_Default()
        {
            this.Ocx("Factory_Default").Factory_Default();
        }

        public virtual int RequestWLANStats()
        {
            return this.Ocx("RequestWLANStats").RequestWLANStats();
        }

        public virtual int RequestIPStats()
        {
            return this.Ocx("RequestIPStats").RequestIPStats();
        }

        public virtual int RequestMACAddress()
        {
            return this.Ocx("RequestMACAddress").RequestMACAddress();
        }

        public virtual int GetNumDevices()
        {
            return this.Ocx("GetNumDevices").GetNumDevices();
        }

        /// <summary>
        /// Description is passed by ref, so a string the device control writes reaches the caller;
        /// the int result is the control's own status.
        /// </summary>
        public virtual int GetDeviceInfo(int Index, ref string Description)
        {
            return this.Ocx("GetDeviceInfo").GetDeviceInfo(Index, ref Description);
        }

        public virtual string GetSetupIpAdress()
        {
            return this.Ocx("GetSetupIpAdress").GetSetupIpAdress();
        }

        public virtual string GetSetupSubnetMask()
        {
            return this.Ocx("GetSetupSubnetMask").GetSetupSubnetMask();
        }

        public virtual string GetSetupGateway()
        {
            return this.Ocx("GetSetupGateway").GetSetupGateway();
        }

        public virtual string GetSetupDnsServer()
        {
            return this.Ocx("GetSetupDnsServer").GetSetupDnsServer();
        }

        public virtual string GetSetupWlanSSID()
        {
            return this.Ocx("GetSetupWlanSSID").GetSetupWlanSSID();
        }

        public virtual string GetSetupWlanWepKey()
        {
            return this.Ocx("GetSetupWlanWepKey").GetSetupWlanWepKey();
        }

        public virtual string GetSetupWlanWpaPassphrase()
        {
            return this.Ocx("GetSetupWlanWpaPassphrase").GetSetupWlanWpaPassphrase();
        }

        public virtual string GetSetupWlanWpaPrimaryMasterKey()
        {
            return this.Ocx("GetSetupWlanWpaPrimaryMasterKey").GetSetupWlanWpaPrimaryMasterKey();
        }

        public virtual int GetSetupWlanMode()
        {
            return this.Ocx("GetSetupWlanMode").GetSetupWlanMode();
        }

        public virtual int GetSetupWlanEncryption()
        {
            return this.Ocx("GetSetupWlanEncryption").GetSetupWlanEncryption();
        }

        public virtual string GetSetupServerIp()
        {
            return this.Ocx("GetSetupServerIp").GetSetupServerIp();
        }

        public virtual int GetSetupServerPort()
        {
            return this.Ocx("GetSetupServerPort").GetSetupServerPort();
        }

        public virtual bool GetSetupWlanDHCP()
        {
            return this.Ocx("GetSetupWlanDHCP").GetSetupWlanDHCP();
        }

        public virtual int GetSetupDeviceMode()
        {
            return this.Ocx("GetSetupDeviceMode").GetSetupDeviceMode();
        }

        public virtual string GetWlanModeDescription(int Mode)
        {
            return this.Ocx("GetWlanModeDescription").GetWlanModeDescription(Mode);
        }

        public virtual string GetWlanEncryptionDescription(int Encryption)
        {
            return this.Ocx("GetWlanEncryptionDescription").GetWlanEncryptionDescription(Encryption);
        }

        public virtual string GetSocketStateDescription(int State)
        {
            return this.Ocx("GetSocketStateDescription").GetSocketStateDescription(State);
        }

        public virtual int RequestDeviceStats()
        {
            return this.Ocx("RequestDeviceStats").RequestDeviceStats();
        }

        /// <summary>
        /// Reports the device control's last error code; this wrapper keeps no error state of its
        /// own.
        /// </summary>
        public virtual int GetLastError()
        {
            return this.Ocx("GetLastError").GetLastError();
        }

        /// <summary>
        /// The multicaster calls this with this control as sender. An event without subscribers is
        /// dropped, and handlers run on whichever thread delivered the device callback.
        /// </summary>
        internal void RaiseOnTCP_Received_DM_Code(object sender, _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent e)
        {
            if (this.TCP_Received_DM_Code != null)
            {
                this.TCP_Received_DM_Code(sender, e);
            }
        }

        /// <summary>
        /// Events without data follow the same pattern and pass on the EventArgs instance the
        /// multicaster created.
        /// </summary>
        internal void RaiseOnTCP_Client_Connected(object sender, EventArgs e)
        {
            if (this.TCP_Client_Connected != null)
            {
                this.TCP_Client_Connected(sender, e);
            }
        }

        internal void RaiseOnTCP_Client_Disconnected(object sender, EventArgs e)
        {
            if (this.TCP_Client_Disconnected != null)
            {
                this.TCP_Client_Disconnected(sender, e);
            }
        }

        internal void RaiseOnTCP_Received_Linear_Code(object sender, _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent e)
        {
            if (this.TCP_Received_Linear_Code != null)
            {
                this.TCP_Received_Linear_Code(sender, e);
            }
        }

        internal void RaiseOnCOM_Client_Connected(object sender, EventArgs e)
        {
            if (this.COM_Client_Connected != null)
            {
                this.COM_Client_Connected(sender, e);
            }
        }

        internal void RaiseOnCOM_Client_Disconnected(object sender, EventArgs e)
        {
            if (this.COM_Client_Disconnected != null)
            {
                this.COM_Client_Disconnected(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_DM_Code(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent e)
        {
            if (this.COM_Received_DM_Code != null)
            {
                this.COM_Received_DM_Code(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_Linear_Code(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent e)
        {
            if (this.COM_Received_Linear_Code != null)
            {
                this.COM_Received_Linear_Code(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_Device_Info(object sender, EventArgs e)
        {
            if (this.COM_Received_Device_Info != null)
            {
                this.COM_Received_Device_Info(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_Debug_Message(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent e)
        {
            if (this.COM_Received_Debug_Message != null)
            {
                this.COM_Received_Debug_Message(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_Result_Message(object sender, _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent e)
        {
            if (this.COM_Received_Result_Message != null)
            {
                this.COM_Received_Result_Message(sender, e);
            }
        }

        internal void RaiseOnTCP_Received_Shutdown_Notification(object sender, EventArgs e)
        {
            if (this.TCP_Received_Shutdown_Notification != null)
            {
                this.TCP_Received_Shutdown_Notification(sender, e);
            }
        }

        internal void RaiseOnCOM_Received_DeviceReady_Notification(object sender, EventArgs e)
        {
            if (this.COM_Received_DeviceReady_Notification != null)
            {
                this.COM_Received_DeviceReady_Notification(sender, e);
            }
        }
    }
}
