// Stand-in for the vendor's barcode device control (an ActiveX control, a COM server that is not
// part of this project) and for the readers it talks to; these machines have no COM. Not the
// vendor's code: written from what this project's code calls. Interaction.CreateObject finds it
// by its ProgId in the program's folder. The readers are played over TCP on 127.0.0.1, at the
// port in MVBARCODE_DEVICE_PORT (default 5100): each line a reader sends, "Name" or "Name text",
// raises the event Name of _DMVBarcodeDeviceControlEvents with text as its argument.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using System.Threading;
using MVBarcodeDeviceControlLib;

namespace MVBarcodeDeviceControlStub
{
    [ProgId("MVBarcodeDeviceControl.Control.1")]
    public class MVBarcodeDeviceControlStandIn : MVBarcodeDeviceControl, IConnectionPointContainer, IConnectionPoint, IDisposable
    {
        private static readonly string[] WlanModes = { "Infrastructure", "Ad hoc" };

        private static readonly string[] WlanEncryptions = { "None", "WEP", "WPA", "WPA2" };

        private static readonly string[] SecurityModes = { "Open", "Shared key", "WPA-PSK", "WPA2-PSK" };

        private static readonly string[] SocketStates = { "Closed", "Listening", "Connected" };

        /// <summary>The linked readers, one per accepted connection; also the lock of the device link.</summary>
        private static readonly List<TcpClient> devices = new List<TcpClient>();

        private static TcpListener listener;

        /// <summary>The instance that raises the readers' events.</summary>
        private static volatile MVBarcodeDeviceControlStandIn newest;

        /// <summary>Where the events are raised: the creator's context, or the reader's own thread when it has none.</summary>
        private readonly SynchronizationContext context = SynchronizationContext.Current;

        private readonly Dictionary<int, _DMVBarcodeDeviceControlEvents> sinks = new Dictionary<int, _DMVBarcodeDeviceControlEvents>();

        private int lastCookie;

        private _DMVBarcodeDeviceControlEvents_Event eventProvider;

        private volatile Dictionary<string, string> setup = new Dictionary<string, string>();

        private int lastError;

        public MVBarcodeDeviceControlStandIn()
        {
            lock (devices)
            {
                newest = this;
                if (listener == null)
                {
                    string port = Environment.GetEnvironmentVariable("MVBARCODE_DEVICE_PORT");
                    TcpListener opened = new TcpListener(IPAddress.Loopback, string.IsNullOrEmpty(port) ? 5100 : int.Parse(port));
                    opened.Start();
                    listener = opened;
                    StartThread(Accept);
                }
            }
        }

        private static void StartThread(ThreadStart work)
        {
            new Thread(work) { IsBackground = true }.Start();
        }

        private static void Accept()
        {
            while (true)
            {
                TcpClient device = listener.AcceptTcpClient();
                lock (devices)
                {
                    devices.Add(device);
                }
                StartThread(delegate { Read(device); });
            }
        }

        private static void Read(TcpClient device)
        {
            try
            {
                StreamReader reader = new StreamReader(device.GetStream());
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    newest.Raise(line);
                }
            }
            catch (IOException)
            {
            }
            finally
            {
                lock (devices)
                {
                    devices.Remove(device);
                }
                device.Close();
            }
        }

        private void Raise(string line)
        {
            int space = line.IndexOf(' ');
            string name = space < 0 ? line : line.Substring(0, space);
            string text = space < 0 ? "" : line.Substring(space + 1);
            MethodInfo method = typeof(_DMVBarcodeDeviceControlEvents).GetMethod(name);
            if (method == null)
            {
                return;
            }
            Dictionary<string, string> pairs = null;
            if (name == "COM_Received_Device_Info")
            {
                pairs = new Dictionary<string, string>();
                foreach (string pair in text.Split(';'))
                {
                    int equals = pair.IndexOf('=');
                    if (equals > 0)
                    {
                        pairs[pair.Substring(0, equals).Trim()] = pair.Substring(equals + 1).Trim();
                    }
                }
            }
            object[] arguments = method.GetParameters().Length == 0 ? null : new object[] { text };
            SendOrPostCallback raise = delegate
            {
                // The setup is stored as its event is raised, so each event's handlers read its own.
                if (pairs != null)
                {
                    this.setup = pairs;
                }
                List<_DMVBarcodeDeviceControlEvents> targets;
                lock (this.sinks)
                {
                    targets = new List<_DMVBarcodeDeviceControlEvents>(this.sinks.Values);
                }
                foreach (_DMVBarcodeDeviceControlEvents sink in targets)
                {
                    method.Invoke(sink, arguments);
                }
            };
            if (this.context == null)
            {
                raise(null);
            }
            else
            {
                this.context.Post(raise, null);
            }
        }

        /// <summary>Writes the command as a line to every linked reader; 1 when none is linked.</summary>
        private int Send(string command)
        {
            byte[] line = Encoding.ASCII.GetBytes(command + "\n");
            lock (devices)
            {
                foreach (TcpClient device in devices)
                {
                    device.GetStream().Write(line, 0, line.Length);
                }
                return this.lastError = devices.Count == 0 ? 1 : 0;
            }
        }

        private string Setup(string key)
        {
            this.lastError = 0;
            string value;
            return this.setup.TryGetValue(key, out value) ? value : "";
        }

        private int SetupNumber(string key)
        {
            int value;
            int.TryParse(this.Setup(key), out value);
            return value;
        }

        private string Describe(string[] table, int index)
        {
            bool known = index >= 0 && index < table.Length;
            this.lastError = known ? 0 : 1;
            return known ? table[index] : "";
        }

        public void WLAN_Restart()
        {
            this.Send("WLAN_Restart");
        }

        public int WLAN_GetNumberSecurityModes()
        {
            this.lastError = 0;
            return SecurityModes.Length;
        }

        public string WLAN_GetSecurityModeDescription(int Index)
        {
            return this.Describe(SecurityModes, Index);
        }

        public void Factory_Default()
        {
            this.Send("Factory_Default");
        }

        public int RequestWLANStats()
        {
            return this.Send("RequestWLANStats");
        }

        public int RequestIPStats()
        {
            return this.Send("RequestIPStats");
        }

        public int RequestMACAddress()
        {
            return this.Send("RequestMACAddress");
        }

        public int RequestDeviceStats()
        {
            return this.Send("RequestDeviceStats");
        }

        public int GetNumDevices()
        {
            lock (devices)
            {
                this.lastError = 0;
                return devices.Count;
            }
        }

        public int GetDeviceInfo(int Index, ref string Description)
        {
            lock (devices)
            {
                if (Index < 0 || Index >= devices.Count)
                {
                    return this.lastError = 1;
                }
                Description = devices[Index].Client.RemoteEndPoint.ToString();
                return this.lastError = 0;
            }
        }

        public string GetSetupIpAdress()
        {
            return this.Setup("IpAdress");
        }

        public string GetSetupSubnetMask()
        {
            return this.Setup("SubnetMask");
        }

        public string GetSetupGateway()
        {
            return this.Setup("Gateway");
        }

        public string GetSetupDnsServer()
        {
            return this.Setup("DnsServer");
        }

        public string GetSetupWlanSSID()
        {
            return this.Setup("WlanSSID");
        }

        public string GetSetupWlanWepKey()
        {
            return this.Setup("WlanWepKey");
        }

        public string GetSetupWlanWpaPassphrase()
        {
            return this.Setup("WlanWpaPassphrase");
        }

        public string GetSetupWlanWpaPrimaryMasterKey()
        {
            return this.Setup("WlanWpaPrimaryMasterKey");
        }

        public int GetSetupWlanMode()
        {
            return this.SetupNumber("WlanMode");
        }

        public int GetSetupWlanEncryption()
        {
            return this.SetupNumber("WlanEncryption");
        }

        public string GetSetupServerIp()
        {
            return this.Setup("ServerIp");
        }

        public int GetSetupServerPort()
        {
            return this.SetupNumber("ServerPort");
        }

        public bool GetSetupWlanDHCP()
        {
            bool value;
            bool.TryParse(this.Setup("WlanDHCP"), out value);
            return value;
        }

        public int GetSetupDeviceMode()
        {
            return this.SetupNumber("DeviceMode");
        }

        public string GetWlanModeDescription(int Mode)
        {
            return this.Describe(WlanModes, Mode);
        }

        public string GetWlanEncryptionDescription(int Encryption)
        {
            return this.Describe(WlanEncryptions, Encryption);
        }

        public string GetSocketStateDescription(int State)
        {
            return this.Describe(SocketStates, State);
        }

        public int GetLastError()
        {
            return this.lastError;
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_DMVBarcodeDeviceControlEvents).GUID)
            {
                throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
            }
            ppCP = this;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            // Throws in this stub. A COM connection point container returns an enumerator of its
            // connection points, here the single one for _DMVBarcodeDeviceControlEvents.
            throw new NotImplementedException();
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            lock (this.sinks)
            {
                pdwCookie = ++this.lastCookie;
                // A sink that does not implement _DMVBarcodeDeviceControlEvents makes this cast
                // throw InvalidCastException. A COM connection point instead fails Advise with
                // CONNECT_E_CANNOTCONNECT.
                this.sinks.Add(pdwCookie, (_DMVBarcodeDeviceControlEvents)pUnkSink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (this.sinks)
            {
                // An unknown cookie is silently ignored here, whereas a COM connection point
                // returns CONNECT_E_NOCONNECTION for it.
                this.sinks.Remove(dwCookie);
            }
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            // Throws in this stub. A COM connection point returns the IID of its outgoing
            // interface, which here would be the GUID of _DMVBarcodeDeviceControlEvents.
            throw new NotImplementedException();
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            // Throws in this stub. A COM connection point returns the container it belongs to,
            // which here is this same object.
            throw new NotImplementedException();
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The event provider that _DMVBarcodeDeviceControlEvents_Event names, created once with this
        /// object as its connection point container, as the runtime does for a COM object.
        /// </summary>
        private _DMVBarcodeDeviceControlEvents_Event Events
        {
            get
            {
                lock (this.sinks)
                {
                    if (this.eventProvider == null)
                    {
                        ComEventInterfaceAttribute events = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(_DMVBarcodeDeviceControlEvents_Event), typeof(ComEventInterfaceAttribute));
                        this.eventProvider = (_DMVBarcodeDeviceControlEvents_Event)Activator.CreateInstance(events.EventProvider, this);
                    }
                    return this.eventProvider;
                }
            }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_DM_Code
        {
            add { this.Events.TCP_Received_DM_Code += value; }
            remove { this.Events.TCP_Received_DM_Code -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Client_Connected
        {
            add { this.Events.TCP_Client_Connected += value; }
            remove { this.Events.TCP_Client_Connected -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Client_Disconnected
        {
            add { this.Events.TCP_Client_Disconnected += value; }
            remove { this.Events.TCP_Client_Disconnected -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_Linear_Code
        {
            add { this.Events.TCP_Received_Linear_Code += value; }
            remove { this.Events.TCP_Received_Linear_Code -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Client_Connected
        {
            add { this.Events.COM_Client_Connected += value; }
            remove { this.Events.COM_Client_Connected -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Client_Disconnected
        {
            add { this.Events.COM_Client_Disconnected += value; }
            remove { this.Events.COM_Client_Disconnected -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_DM_Code
        {
            add { this.Events.COM_Received_DM_Code += value; }
            remove { this.Events.COM_Received_DM_Code -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Linear_Code
        {
            add { this.Events.COM_Received_Linear_Code += value; }
            remove { this.Events.COM_Received_Linear_Code -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Device_Info
        {
            add { this.Events.COM_Received_Device_Info += value; }
            remove { this.Events.COM_Received_Device_Info -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Debug_Message
        {
            add { this.Events.COM_Received_Debug_Message += value; }
            remove { this.Events.COM_Received_Debug_Message -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_Result_Message
        {
            add { this.Events.COM_Received_Result_Message += value; }
            remove { this.Events.COM_Received_Result_Message -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler _DMVBarcodeDeviceControlEvents_Event.TCP_Received_Shutdown_Notification
        {
            add { this.Events.TCP_Received_Shutdown_Notification += value; }
            remove { this.Events.TCP_Received_Shutdown_Notification -= value; }
        }

        event _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler _DMVBarcodeDeviceControlEvents_Event.COM_Received_DeviceReady_Notification
        {
            add { this.Events.COM_Received_DeviceReady_Notification += value; }
            remove { this.Events.COM_Received_DeviceReady_Notification -= value; }
        }

        /// <summary>Releases the event provider, as releasing a COM object does.</summary>
        public void Dispose()
        {
            IDisposable provider = this.eventProvider as IDisposable;
            if (provider != null)
            {
                provider.Dispose();
            }
        }
    }
}
