/*
 * Receives thirteen event callbacks through the _DMVBarcodeDeviceControlEvents interface and
 * forwards each one to the delegate field of the same name, passing any string argument through
 * unchanged. Every delegate field starts as null in the constructor and is public, so outside code
 * assigns the handlers. A method whose field is still null just returns, which means an event with
 * no handler is dropped without error. Apart from the delegates, the class holds only an integer
 * field that it never reads.
 */
namespace MVBarcodeDeviceControlLib {
    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface, so COM clients
    /// reach this object only through the interfaces it implements. FHidden marks the type as
    /// hidden in the type library.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _DMVBarcodeDeviceControlEvents_SinkHelper : _DMVBarcodeDeviceControlEvents {
        
        /// <summary>
        /// The constructor sets this to 0 and nothing in this class reads it. Any other value is
        /// assigned and used by outside code.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Each delegate field is null until outside code assigns it, and the method with the
        /// matching event name invokes it. A plain assignment replaces the earlier handler. Keeping
        /// several handlers needs += or Delegate.Combine.
        /// </summary>
        public _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEventHandler m_TCP_Received_DM_CodeDelegate;
        
        public _DMVBarcodeDeviceControlEvents_TCP_Client_ConnectedEventHandler m_TCP_Client_ConnectedDelegate;
        
        public _DMVBarcodeDeviceControlEvents_TCP_Client_DisconnectedEventHandler m_TCP_Client_DisconnectedDelegate;
        
        public _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler m_TCP_Received_Linear_CodeDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Client_ConnectedEventHandler m_COM_Client_ConnectedDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Client_DisconnectedEventHandler m_COM_Client_DisconnectedDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEventHandler m_COM_Received_DM_CodeDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler m_COM_Received_Linear_CodeDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_Device_InfoEventHandler m_COM_Received_Device_InfoDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEventHandler m_COM_Received_Debug_MessageDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEventHandler m_COM_Received_Result_MessageDelegate;
        
        public _DMVBarcodeDeviceControlEvents_TCP_Received_Shutdown_NotificationEventHandler m_TCP_Received_Shutdown_NotificationDelegate;
        
        public _DMVBarcodeDeviceControlEvents_COM_Received_DeviceReady_NotificationEventHandler m_COM_Received_DeviceReady_NotificationDelegate;
        
        /// <summary>
        /// The null check turns an unsubscribed event into a silent no-op instead of a
        /// NullReferenceException. Code goes to the delegate as received, with no validation, so
        /// null or empty strings pass through too.
        /// </summary>
        public void TCP_Received_DM_Code(string Code) {
            if (this.m_TCP_Received_DM_CodeDelegate != null) {
                this.m_TCP_Received_DM_CodeDelegate(Code);
            }
        }
        
        /// <summary>
        /// Parameterless events follow the same pattern: the delegate is called with no arguments,
        /// and nothing happens when no handler is assigned.
        /// </summary>
        public void TCP_Client_Connected() {
            if (this.m_TCP_Client_ConnectedDelegate != null) {
                this.m_TCP_Client_ConnectedDelegate();
            }
        }
        
        public void TCP_Client_Disconnected() {
            if (this.m_TCP_Client_DisconnectedDelegate != null) {
                this.m_TCP_Client_DisconnectedDelegate();
            }
        }
        
        public void TCP_Received_Linear_Code(string Code) {
            if (this.m_TCP_Received_Linear_CodeDelegate != null) {
                this.m_TCP_Received_Linear_CodeDelegate(Code);
            }
        }
        
        public void COM_Client_Connected() {
            if (this.m_COM_Client_ConnectedDelegate != null) {
                this.m_COM_Client_ConnectedDelegate();
            }
        }
        
        public void COM_Client_Disconnected() {
            if (this.m_COM_Client_DisconnectedDelegate != null) {
                this.m_COM_Client_DisconnectedDelegate();
            }
        }
        
        public void COM_Received_DM_Code(string Code) {
            if (this.m_COM_Received_DM_CodeDelegate != null) {
                this.m_COM_Received_DM_CodeDelegate(Code);
            }
        }
        
        public void COM_Received_Linear_Code(string Code) {
            if (this.m_COM_Received_Linear_CodeDelegate != null) {
                this.m_COM_Received_Linear_CodeDelegate(Code);
            }
        }
        
        /// <summary>
        /// Unlike the other Received events, this one takes no argument, so its handler gets no
        /// data from this call.
        /// </summary>
        public void COM_Received_Device_Info() {
            if (this.m_COM_Received_Device_InfoDelegate != null) {
                this.m_COM_Received_Device_InfoDelegate();
            }
        }
        
        /// <summary>
        /// Message here, and Result below, are forwarded exactly as given, the same way the
        /// code-bearing events pass Code.
        /// </summary>
        public void COM_Received_Debug_Message(string Message) {
            if (this.m_COM_Received_Debug_MessageDelegate != null) {
                this.m_COM_Received_Debug_MessageDelegate(Message);
            }
        }
        
        public void COM_Received_Result_Message(string Result) {
            if (this.m_COM_Received_Result_MessageDelegate != null) {
                this.m_COM_Received_Result_MessageDelegate(Result);
            }
        }
        
        /// <summary>
        /// An exception thrown by an assigned handler is not caught here. It propagates back to
        /// whoever invoked this method.
        /// </summary>
        public void TCP_Received_Shutdown_Notification() {
            if (this.m_TCP_Received_Shutdown_NotificationDelegate != null) {
                this.m_TCP_Received_Shutdown_NotificationDelegate();
            }
        }
        
        public void COM_Received_DeviceReady_Notification() {
            if (this.m_COM_Received_DeviceReady_NotificationDelegate != null) {
                this.m_COM_Received_DeviceReady_NotificationDelegate();
            }
        }
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink. Each field
        /// is set explicitly, although 0 and null are already the defaults for int and reference
        /// fields.
        /// </summary>
        internal _DMVBarcodeDeviceControlEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_TCP_Received_DM_CodeDelegate = null;
            this.m_TCP_Client_ConnectedDelegate = null;
            this.m_TCP_Client_DisconnectedDelegate = null;
            this.m_TCP_Received_Linear_CodeDelegate = null;
            this.m_COM_Client_ConnectedDelegate = null;
            this.m_COM_Client_DisconnectedDelegate = null;
            this.m_COM_Received_DM_CodeDelegate = null;
            this.m_COM_Received_Linear_CodeDelegate = null;
            this.m_COM_Received_Device_InfoDelegate = null;
            this.m_COM_Received_Debug_MessageDelegate = null;
            this.m_COM_Received_Result_MessageDelegate = null;
            this.m_TCP_Received_Shutdown_NotificationDelegate = null;
            this.m_COM_Received_DeviceReady_NotificationDelegate = null;
        }
    }
}
