/*
 * Checks the Windows Forms wrapper against Reader connections: its events carry the payload in
 * e.code, its command methods write their own names as lines to the connected Reader, disposing it
 * stops its events, and a wrapper whose AttachInterfaces does nothing throws from its methods.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using AxMVBarcodeDeviceControlLib;
using Xunit;

/// <summary>The Windows Forms wrapper, hearing the stand-in's readers through its multicaster.</summary>
public class WrapperTests
{
    [Fact]
    public void CodeLineRaisesTheMatchingWrapperEventForTcpAndSerial()
    {
        using (AxMVBarcodeDeviceControl wrapper = Reader.CreateWrapper())
        using (Reader reader = new Reader())
        {
            List<string> heard = new List<string>();
            wrapper.TCP_Received_DM_Code += (sender, e) => heard.Add("TCP DM " + e.code);
            wrapper.TCP_Received_Linear_Code += (sender, e) => heard.Add("TCP linear " + e.code);
            wrapper.COM_Received_DM_Code += (sender, e) => heard.Add("COM DM " + e.code);
            wrapper.COM_Received_Linear_Code += (sender, e) => heard.Add("COM linear " + e.code);
            wrapper.COM_Received_DeviceReady_Notification += (sender, e) => heard.Add("ready");
            // The device-ready line goes last as the marker; the assertion also checks that each
            // line raised only its matching event, in the order sent.
            reader.Send("TCP_Received_Linear_Code 4006381333931", "COM_Received_DM_Code 01-ABC", "COM_Received_DeviceReady_Notification");
            Reader.PumpUntil(() => heard.Contains("ready"));
            Assert.Equal(new[] { "TCP linear 4006381333931", "COM DM 01-ABC", "ready" }, heard);
        }
    }

    [Fact]
    public void CommandReachesTheLinkedReaderAndWithoutOneReturnsItsError()
    {
        using (AxMVBarcodeDeviceControl wrapper = Reader.CreateWrapper())
        {
            // With no Reader connected the device count reaches 0, and RequestIPStats then returns
            // 1, the same value GetLastError reports.
            Reader.PumpUntil(() => wrapper.GetNumDevices() == 0);
            Assert.Equal(1, wrapper.RequestIPStats());
            Assert.Equal(1, wrapper.GetLastError());
            using (Reader reader = new Reader())
            {
                // The new connection is picked up asynchronously, so the test pumps until the
                // wrapper counts the Reader.
                Reader.PumpUntil(() => wrapper.GetNumDevices() == 1);
                Assert.Equal(0, wrapper.RequestIPStats());
                Assert.Equal(0, wrapper.GetLastError());
                wrapper.Factory_Default();
                // Each command arrives as a line holding its method name, in call order.
                Assert.Equal("RequestIPStats", reader.ReadLine());
                Assert.Equal("Factory_Default", reader.ReadLine());
            }
        }
    }

    [Fact]
    public void DisposedWrapperRaisesNoEvent()
    {
        AxMVBarcodeDeviceControl wrapper = Reader.CreateWrapper();
        int events = 0;
        wrapper.TCP_Received_DM_Code += (sender, e) => events++;
        wrapper.TCP_Client_Connected += (sender, e) => events++;
        using (Reader reader = new Reader())
        {
            reader.Send("TCP_Client_Connected");
            Reader.PumpUntil(() => events == 1);
            wrapper.Dispose();
            reader.Send("TCP_Received_DM_Code A", "TCP_Client_Connected");
            // Nothing marks the absence of events, so the test pumps for a fixed second before
            // counting.
            Reader.Pump(TimeSpan.FromSeconds(1));
        }
        Assert.Equal(1, events);
    }

    private sealed class WithoutDeviceControl : AxMVBarcodeDeviceControl
    {
        /// <summary>
        /// Leaving this empty means the wrapper never obtains the control's interface, so its
        /// methods throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
        }
    }

    [Fact]
    public void WithoutDeviceControlTheWrapperStillOpensAndItsMethodsThrow()
    {
        using (WithoutDeviceControl wrapper = new WithoutDeviceControl())
        {
            string description = "";
            // Constructing and disposing must still succeed; only the method calls throw.
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => wrapper.GetDeviceInfo(0, ref description));
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => wrapper.WLAN_Restart());
        }
    }
}
