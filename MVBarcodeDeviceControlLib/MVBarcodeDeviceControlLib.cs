/*
 * Exposes an ActiveX barcode device control to .NET through COM interop, with no managed logic of
 * its own: every member is extern, so each value comes from the COM object. Calls on
 * _DMVBarcodeDeviceControl, or on MVBarcodeDeviceControlClass, go out through IDispatch by DispId,
 * and the runtime marshals strings as BSTRs in both directions. Notifications come back as calls
 * on the _DMVBarcodeDeviceControlEvents source interface, which the event interface maps to .NET
 * events whose delegates mirror each source method. MVBarcodeDeviceControl joins both sides, and
 * its CoClass attribute makes new MVBarcodeDeviceControl() create MVBarcodeDeviceControlClass by
 * that class's GUID.
 */
namespace MVBarcodeDeviceControlLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// dispinterface _DMVBarcodeDeviceControl
    /// </summary>
    [ComImport]
    [Guid("2C9067C2-0377-4307-8DE4-7FA5D6B4636E")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DMVBarcodeDeviceControl
    {
        
        /// <summary>
        /// Calls on this dispatch interface go through IDispatch::Invoke with the member's DispId,
        /// here 24. The DispId picks the method on the COM object; the member's name and position
        /// in the interface do not. Changing a DispId silently targets a different COM method,
        /// while reordering members changes nothing. InternalCall with MethodCodeType.Runtime means
        /// there is no managed body: the runtime supplies the call stub.
        /// </summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void WLAN_Restart();
        
        /// <summary>
        /// The runtime converts the dispatch result to int and hands it back unchanged. This
        /// wrapper attaches no meaning or range to the value.
        /// </summary>
        [DispId(25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WLAN_GetNumberSecurityModes();
        
        /// <summary>
        /// The return is marshalled as a BSTR and copied into a new managed string. Index is passed
        /// as a plain int with no managed bounds check, so the only link to the count from
        /// WLAN_GetNumberSecurityModes is whatever the caller and the COM object enforce.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(26)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string WLAN_GetSecurityModeDescription(int Index);
        
        /// <summary>
        /// Takes and returns nothing, so the caller gets no status value from this call itself.
        /// </summary>
        [DispId(28)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Factory_Default();
        
        /// <summary>
        /// Like RequestIPStats and RequestMACAddress, this returns an int that the wrapper passes
        /// through untouched. What each value means is decided by the COM object, not by managed
        /// code.
        /// </summary>
        [DispId(32)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int RequestWLANStats();
        
        [DispId(33)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int RequestIPStats();
        
        /// <summary>
        /// Returns the control's int directly; nothing here interprets it.
        /// </summary>
        [DispId(34)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int RequestMACAddress();
        
        /// <summary>
        /// Returns an int straight from the control. Nothing in this interface ties that value to
        /// the Index accepted by GetDeviceInfo.
        /// </summary>
        [DispId(41)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetNumDevices();
        
        /// <summary>
        /// Description is a ref BSTR. The caller's current string is sent in, and after the call
        /// returns the variable holds whatever string the COM object left there, so any old value
        /// may be replaced. The int result is returned separately from that string.
        /// </summary>
        [DispId(42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetDeviceInfo(int Index, [MarshalAs(UnmanagedType.BStr)] ref string Description);
        
        /// <summary>
        /// C# callers bind to this misspelled name, but dispatch uses DispId 43. Renaming the
        /// method here therefore breaks managed callers without changing which COM method runs.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupIpAdress();
        
        /// <summary>
        /// Like the other parameterless string getters (DispIds 43 to 50 and 53), it returns the
        /// control's BSTR result as a new managed string.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupSubnetMask();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupGateway();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupDnsServer();
        
        /// <summary>
        /// The SSID arrives as whatever BSTR the control returns; managed code makes no length or
        /// format checks.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupWlanSSID();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupWlanWepKey();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupWlanWpaPassphrase();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupWlanWpaPrimaryMasterKey();
        
        /// <summary>
        /// Returns a raw int from the control; no managed enumeration is defined for it.
        /// </summary>
        [DispId(51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetSetupWlanMode();
        
        [DispId(52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetSetupWlanEncryption();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSetupServerIp();
        
        /// <summary>
        /// The int comes back from dispatch as-is; the wrapper does not limit it to any port range.
        /// </summary>
        [DispId(54)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetSetupServerPort();
        
        /// <summary>
        /// The runtime converts the COM boolean result to a managed bool.
        /// </summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        bool GetSetupWlanDHCP();
        
        /// <summary>
        /// Returns the control's int value directly; as with the other int getters, the wrapper
        /// defines no named values for it.
        /// </summary>
        [DispId(56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetSetupDeviceMode();
        
        /// <summary>
        /// Mode, Encryption and State in the three description methods are plain ints sent through
        /// dispatch. No managed code checks them against GetSetupWlanMode, GetSetupWlanEncryption
        /// or any other source, so the COM object alone handles an unexpected value.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetWlanModeDescription(int Mode);
        
        /// <summary>
        /// The BSTR result is copied into a managed string, the same way as for
        /// GetWlanModeDescription.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetWlanEncryptionDescription(int Encryption);
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(59)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetSocketStateDescription(int State);
        
        /// <summary>
        /// Like the other Request methods, it returns an int that the wrapper does not interpret.
        /// </summary>
        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int RequestDeviceStats();
        
        /// <summary>
        /// This is a dispatch call into the control with DispId 61. It is unrelated to
        /// Marshal.GetLastWin32Error and the Win32 last-error value, and reports only what the COM
        /// object returns.
        /// </summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetLastError();
    }

    /// <summary>
    /// dispinterface _DMVBarcodeDeviceControlEvents
    /// </summary>
    [ComImport]
    [Guid("8F5EB7AC-5462-4C49-880E-11716F894DE1")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DMVBarcodeDeviceControlEvents
    {
        
        /// <summary>
        /// The control calls these methods on its event sink through IDispatch, and each call is
        /// routed by DispId (1 to 13 here). These DispIds must match what the control fires, or a
        /// notification reaches the wrong handler or none. Code is a BSTR, converted to a managed
        /// string before handlers see it.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void TCP_Received_DM_Code([MarshalAs(UnmanagedType.BStr)] string Code);
        
        /// <summary>
        /// No arguments are passed, so a handler learns only that the notification happened.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void TCP_Client_Connected();
        
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void TCP_Client_Disconnected();
        
        /// <summary>
        /// Same shape as TCP_Received_DM_Code but with a separate DispId, so the two kinds of code
        /// reach different handlers.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void TCP_Received_Linear_Code([MarshalAs(UnmanagedType.BStr)] string Code);
        
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Client_Connected();
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Client_Disconnected();
        
        /// <summary>
        /// COM-side counterpart of TCP_Received_DM_Code, with its own DispId 7, so handlers can
        /// tell which path a code arrived on.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_DM_Code([MarshalAs(UnmanagedType.BStr)] string Code);
        
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_Linear_Code([MarshalAs(UnmanagedType.BStr)] string Code);
        
        /// <summary>
        /// The notification itself carries no data.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_Device_Info();
        
        /// <summary>
        /// Message is delivered as a BSTR converted to a managed string.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_Debug_Message([MarshalAs(UnmanagedType.BStr)] string Message);
        
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_Result_Message([MarshalAs(UnmanagedType.BStr)] string Result);
        
        /// <summary>
        /// Parameterless, like the connect and disconnect notifications.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void TCP_Received_Shutdown_Notification();
        
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void COM_Received_DeviceReady_Notification();
    }

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler([MarshalAs(UnmanagedType.BStr)] string Code);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler([MarshalAs(UnmanagedType.BStr)] string Message);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler([MarshalAs(UnmanagedType.BStr)] string Code);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler([MarshalAs(UnmanagedType.BStr)] string Result);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler();

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler([MarshalAs(UnmanagedType.BStr)] string Code);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler([MarshalAs(UnmanagedType.BStr)] string Code);

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler 
    /// </summary>
    [ComVisible(false)]
    public delegate void _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler();
    
    /// <summary>
    /// MVBarcodeDeviceControl: the coclass interface
    /// </summary>
    [ComImport]
    [Guid("2C9067C2-0377-4307-8DE4-7FA5D6B4636E")]
    [CoClass(typeof(MVBarcodeDeviceControlClass))]
    public interface MVBarcodeDeviceControl : _DMVBarcodeDeviceControl, _DMVBarcodeDeviceControlEvents_Event
    {
    }

    /// <summary>
    /// _DMVBarcodeDeviceControlEvents_Event
    /// </summary>
    [ComEventInterface(typeof(_DMVBarcodeDeviceControlEvents), typeof(_DMVBarcodeDeviceControlEvents_EventProvider))]
    [ComVisible(false)]
    public interface _DMVBarcodeDeviceControlEvents_Event
    {
        /// <summary>
        /// Each event pairs with the source method of the same name and uses a delegate with the
        /// same parameters. ComEventInterface hands event add and remove to the provider type it
        /// names, which connects handlers to the control's connection point for
        /// _DMVBarcodeDeviceControlEvents.
        /// </summary>
        event _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler TCP_Received_DM_Code;

        /// <summary>
        /// Handlers take no parameters because the source method TCP_Client_Connected takes none.
        /// </summary>
        event _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler TCP_Client_Connected;

        event _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler TCP_Client_Disconnected;

        event _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler TCP_Received_Linear_Code;

        event _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler COM_Client_Connected;

        event _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler COM_Client_Disconnected;

        /// <summary>
        /// The delegate signature mirrors COM_Received_DM_Code in the source interface, including
        /// the BStr marshalling on Code.
        /// </summary>
        event _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler COM_Received_DM_Code;

        event _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler COM_Received_Linear_Code;

        event _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler COM_Received_Device_Info;

        event _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler COM_Received_Debug_Message;

        event _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler COM_Received_Result_Message;

        /// <summary>
        /// Like the other parameterless events, it only signals that the control fired this
        /// notification.
        /// </summary>
        event _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler TCP_Received_Shutdown_Notification;

        event _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler COM_Received_DeviceReady_Notification;
    }

    /// <summary>
    /// MVBarcodeDeviceControlClass
    /// </summary>
    [Guid("4F6A152B-5943-4C50-97FC-1D31A27C5540")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("MVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [ComImport()]
    public class MVBarcodeDeviceControlClass : _DMVBarcodeDeviceControl, MVBarcodeDeviceControl, _DMVBarcodeDeviceControlEvents_Event
    {
        /// <summary>
        /// Class members are extern and virtual with no managed body. The runtime routes each call
        /// to the COM object through the interface member it implements, so its DispId and
        /// signature must stay the same as in _DMVBarcodeDeviceControl.
        /// </summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void WLAN_Restart();
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int WLAN_GetNumberSecurityModes();
        
        /// <summary>
        /// The attribute order differs from the interface declaration, but order carries no
        /// meaning; only the DispId value and the BStr return marshalling must match.
        /// </summary>
        [DispId(26)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string WLAN_GetSecurityModeDescription(int Index);
        
        [DispId(28)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Factory_Default();
        
        [DispId(32)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int RequestWLANStats();
        
        [DispId(33)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int RequestIPStats();
        
        [DispId(34)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int RequestMACAddress();
        
        [DispId(41)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetNumDevices();
        
        /// <summary>
        /// Keeps the ref BSTR Description exactly as in the interface, so a call through the class
        /// updates the caller's variable in the same way.
        /// </summary>
        [DispId(42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetDeviceInfo(int Index, [MarshalAs(UnmanagedType.BStr)] ref string Description);
        
        /// <summary>
        /// Keeps the interface's spelling; under any other name this method would no longer
        /// implement the interface member.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupIpAdress();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupSubnetMask();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupGateway();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupDnsServer();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupWlanSSID();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupWlanWepKey();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupWlanWpaPassphrase();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupWlanWpaPrimaryMasterKey();
        
        [DispId(51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetSetupWlanMode();
        
        [DispId(52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetSetupWlanEncryption();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSetupServerIp();
        
        [DispId(54)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetSetupServerPort();
        
        /// <summary>
        /// Returns bool like the interface member, with the COM boolean converted by the runtime.
        /// </summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool GetSetupWlanDHCP();
        
        [DispId(56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetSetupDeviceMode();
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetWlanModeDescription(int Mode);
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetWlanEncryptionDescription(int Encryption);
        
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(59)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern string GetSocketStateDescription(int State);
        
        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int RequestDeviceStats();
        
        /// <summary>
        /// The last method. After it the class declares its events, which are also extern.
        /// </summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetLastError();
        
        /// <summary>
        /// Extern events have no managed accessors. Subscribing through the class uses the event
        /// declared on _DMVBarcodeDeviceControlEvents_Event, whose provider connects the handler to
        /// the control.
        /// </summary>
        public virtual extern event _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler TCP_Received_DM_Code;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler TCP_Client_Connected;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler TCP_Client_Disconnected;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler TCP_Received_Linear_Code;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler COM_Client_Connected;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler COM_Client_Disconnected;
        
        /// <summary>
        /// The delegate type must stay the one used by _DMVBarcodeDeviceControlEvents_Event, or
        /// this event stops implementing that interface's event.
        /// </summary>
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler COM_Received_DM_Code;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler COM_Received_Linear_Code;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler COM_Received_Device_Info;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler COM_Received_Debug_Message;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler COM_Received_Result_Message;
        
        public virtual extern event _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler TCP_Received_Shutdown_Notification;
        
        /// <summary>
        /// The last event. Like every other event here, its handler type must match the event
        /// interface's declaration exactly.
        /// </summary>
        public virtual extern event _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler COM_Received_DeviceReady_Notification;
    }
}
