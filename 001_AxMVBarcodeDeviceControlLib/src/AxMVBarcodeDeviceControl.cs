using System;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace AxMVBarcodeDeviceControlLib
{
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
        private MVBarcodeDeviceControlLib._DMVBarcodeDeviceControl ocx;

        private AxMVBarcodeDeviceControlEventMulticaster eventMulticaster;

        private IConnectionPoint connectionPoint;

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

        public AxMVBarcodeDeviceControl()
        {
            this.AttachInterfaces();
            this.CreateSink();
        }

        protected virtual void AttachInterfaces()
        {
            try
            {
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
                this.eventMulticaster = new AxMVBarcodeDeviceControlEventMulticaster(this);
                Guid riid = typeof(MVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents).GUID;
                ((IConnectionPointContainer)this.ocx).FindConnectionPoint(ref riid, out this.connectionPoint);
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
                this.connectionPoint.Unadvise(this.cookie);
            }
            catch (Exception)
            {
            }
            this.connectionPoint = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                this.DetachSink();
            }
            base.Dispose(disposing);
        }

        public virtual void WLAN_Restart()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("WLAN_Restart", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.WLAN_Restart();
        }

        public virtual int WLAN_GetNumberSecurityModes()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("WLAN_GetNumberSecurityModes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.WLAN_GetNumberSecurityModes();
        }

        public virtual string WLAN_GetSecurityModeDescription(int Index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("WLAN_GetSecurityModeDescription", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.WLAN_GetSecurityModeDescription(Index);
        }

        public virtual void Factory_Default()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Factory_Default", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Factory_Default();
        }

        public virtual int RequestWLANStats()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RequestWLANStats", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RequestWLANStats();
        }

        public virtual int RequestIPStats()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RequestIPStats", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RequestIPStats();
        }

        public virtual int RequestMACAddress()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RequestMACAddress", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RequestMACAddress();
        }

        public virtual int GetNumDevices()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetNumDevices", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetNumDevices();
        }

        public virtual int GetDeviceInfo(int Index, ref string Description)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetDeviceInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetDeviceInfo(Index, ref Description);
        }

        public virtual string GetSetupIpAdress()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupIpAdress", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupIpAdress();
        }

        public virtual string GetSetupSubnetMask()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupSubnetMask", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupSubnetMask();
        }

        public virtual string GetSetupGateway()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupGateway", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupGateway();
        }

        public virtual string GetSetupDnsServer()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupDnsServer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupDnsServer();
        }

        public virtual string GetSetupWlanSSID()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanSSID", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanSSID();
        }

        public virtual string GetSetupWlanWepKey()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanWepKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanWepKey();
        }

        public virtual string GetSetupWlanWpaPassphrase()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanWpaPassphrase", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanWpaPassphrase();
        }

        public virtual string GetSetupWlanWpaPrimaryMasterKey()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanWpaPrimaryMasterKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanWpaPrimaryMasterKey();
        }

        public virtual int GetSetupWlanMode()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanMode();
        }

        public virtual int GetSetupWlanEncryption()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanEncryption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanEncryption();
        }

        public virtual string GetSetupServerIp()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupServerIp", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupServerIp();
        }

        public virtual int GetSetupServerPort()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupServerPort", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupServerPort();
        }

        public virtual bool GetSetupWlanDHCP()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupWlanDHCP", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupWlanDHCP();
        }

        public virtual int GetSetupDeviceMode()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSetupDeviceMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSetupDeviceMode();
        }

        public virtual string GetWlanModeDescription(int Mode)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetWlanModeDescription", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetWlanModeDescription(Mode);
        }

        public virtual string GetWlanEncryptionDescription(int Encryption)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetWlanEncryptionDescription", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetWlanEncryptionDescription(Encryption);
        }

        public virtual string GetSocketStateDescription(int State)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSocketStateDescription", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSocketStateDescription(State);
        }

        public virtual int RequestDeviceStats()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RequestDeviceStats", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RequestDeviceStats();
        }

        public virtual int GetLastError()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetLastError", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetLastError();
        }

        internal void RaiseOnTCP_Received_DM_Code(object sender, _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent e)
        {
            if (this.TCP_Received_DM_Code != null)
            {
                this.TCP_Received_DM_Code(sender, e);
            }
        }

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
