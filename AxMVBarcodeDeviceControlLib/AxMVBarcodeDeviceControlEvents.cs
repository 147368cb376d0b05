/*
 * Carries device callbacks into the control's .NET events. The multicaster is the COM sink that
 * AxMVBarcodeDeviceControl advises. For each callback it wraps any string argument in the matching
 * event class, or creates an EventArgs when there is none, and calls the parent's RaiseOn method
 * for that event. Each event class holds its single string in a public field that the constructor
 * sets once.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxMVBarcodeDeviceControlLib
{
    /// <summary>
    /// None of these event classes derives from EventArgs. Handlers read the field directly, and
    /// null or empty strings pass through exactly as the device sent them.
    /// </summary>
    public class _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent
    {
        public string code;

        public _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent(string code)
        {
            this.code = code;
        }
    }

    public class _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent
    {
        public string code;

        public _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent(string code)
        {
            this.code = code;
        }
    }

    public class _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent
    {
        public string code;

        public _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent(string code)
        {
            this.code = code;
        }
    }

    public class _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent
    {
        public string code;

        public _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent(string code)
        {
            this.code = code;
        }
    }

    public class _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent
    {
        public string message;

        public _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent(string message)
        {
            this.message = message;
        }
    }

    public class _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent
    {
        public string result;

        public _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent(string result)
        {
            this.result = result;
        }
    }

    
	/// <summary>
	/// No class interface is generated, so COM reaches this object only through
	/// _DMVBarcodeDeviceControlEvents; the method names and signatures here must match that
	/// interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxMVBarcodeDeviceControlEventMulticaster : MVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents
	{
        /// <summary>
        /// The control whose events are raised. It is fixed at construction, so one multicaster
        /// serves exactly one control.
        /// </summary>
        private AxMVBarcodeDeviceControl parent;

		public AxMVBarcodeDeviceControlEventMulticaster(AxMVBarcodeDeviceControl parent)
		{
            this.parent = parent;
		}

        /// <summary>
        /// The parent, not the multicaster, is passed as sender, so handlers see the control that
        /// raised the event.
        /// </summary>
        public virtual void TCP_Received_DM_Code(string code)
		{
			_DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent e = new _DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent(code);
			parent.RaiseOnTCP_Received_DM_Code(parent, e);
		}
        public virtual void TCP_Client_Connected()
		{
			// A fresh EventArgs is created for each callback; it carries no data.
			EventArgs e = new EventArgs();
			parent.RaiseOnTCP_Client_Connected(parent, e);
		}
        public virtual void TCP_Client_Disconnected()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnTCP_Client_Disconnected(parent, e);
		}
        public virtual void TCP_Received_Linear_Code(string code)
		{
			_DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent e = new _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent(code);
			parent.RaiseOnTCP_Received_Linear_Code(parent, e);
		}
        public virtual void COM_Client_Connected()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnCOM_Client_Connected(parent, e);
		}
        public virtual void COM_Client_Disconnected()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnCOM_Client_Disconnected(parent, e);
		}
        public virtual void COM_Received_DM_Code(string code)
		{
			_DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent e = new _DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent(code);
			parent.RaiseOnCOM_Received_DM_Code(parent, e);
		}
        public virtual void COM_Received_Linear_Code(string code)
		{
			_DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent e = new _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent(code);
			parent.RaiseOnCOM_Received_Linear_Code(parent, e);
		}
        public virtual void COM_Received_Device_Info()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnCOM_Received_Device_Info(parent, e);
		}
        /// <summary>
        /// The message argument is passed through unchanged, like the codes above.
        /// </summary>
        public virtual void COM_Received_Debug_Message(string message)
		{
            _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent e = new _DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent(message);
			parent.RaiseOnCOM_Received_Debug_Message(parent, e);
		}
        public virtual void COM_Received_Result_Message(string result)
		{
            _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent e = new _DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent(result);
			parent.RaiseOnCOM_Received_Result_Message(parent, e);
		}
        /// <summary>
        /// Nothing here reacts to a shutdown notice beyond raising the event; any response is left
        /// to the control's subscribers.
        /// </summary>
        public virtual void TCP_Received_Shutdown_Notification()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnTCP_Received_Shutdown_Notification(parent, e);
		}
        public virtual void COM_Received_DeviceReady_Notification()
		{
			EventArgs e = new EventArgs();
			parent.RaiseOnCOM_Received_DeviceReady_Notification(parent, e);
		}
    }
}
