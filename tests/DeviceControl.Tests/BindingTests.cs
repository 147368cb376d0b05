/*
 * Checks the interop control's event plumbing: each test subscribes handlers, connects a Reader on
 * loopback, writes lines holding an event name and a payload, and pumps messages until a marker
 * event arrives, relying on lines being raised in the order written.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MVBarcodeDeviceControlLib;
using Xunit;

/// <summary>The interop binding's event plumbing, as a caller subscribes through _DMVBarcodeDeviceControlEvents_Event.</summary>
public class BindingTests
{
    [Fact]
    public void ReaderLineReachesEveryHandlerOfItsEventAndNoOther()
    {
        MVBarcodeDeviceControl control = Reader.CreateControl();
        List<string> heard = new List<string>();
        // The payload is the rest of the line after the event name, spaces included, so both
        // handlers must receive 01 ABC.
        control.TCP_Received_DM_Code += code => heard.Add("first " + code);
        control.TCP_Received_DM_Code += code => heard.Add("second " + code);
        control.COM_Received_DM_Code += code => heard.Add("serial " + code);
        control.TCP_Client_Connected += () => heard.Add("connected");
        using (Reader reader = new Reader())
        {
            // The unknown name must be skipped without stopping the later lines, and the serial
            // handler must stay silent.
            reader.Send("TCP_Received_DM_Code 01 ABC", "Unknown_Event x", "TCP_Client_Connected");
            Reader.PumpUntil(() => heard.Contains("connected"));
        }
        // Sorting makes the check independent of the order in which the two handlers of one event
        // run.
        Assert.Equal(new[] { "connected", "first 01 ABC", "second 01 ABC" }, heard.OrderBy(line => line));
    }

    [Fact]
    public void WithoutAContextCodesReachTheHandlerInTheOrderSent()
    {
        // With onThisThread false the context is cleared after the Forms one is set, so handlers
        // run on the reader's own thread rather than during pumping.
        MVBarcodeDeviceControl control = Reader.CreateControl(onThisThread: false);
        List<string> heard = new List<string>();
        // The lock is needed because this handler and the PumpUntil condition run on different
        // threads.
        control.TCP_Received_DM_Code += code => { lock (heard) heard.Add(code); };
        string[] codes = Enumerable.Range(1, 200).Select(number => number.ToString()).ToArray();
        using (Reader reader = new Reader())
        {
            reader.Send(codes.Select(code => "TCP_Received_DM_Code " + code).ToArray());
            Reader.PumpUntil(() => { lock (heard) return heard.Count == codes.Length; });
        }
        Assert.Equal(codes, heard);
    }

    [Fact]
    public void DelegateAddedTwiceIsCalledTwiceAndNeedsTwoRemovals()
    {
        MVBarcodeDeviceControl control = Reader.CreateControl();
        int calls = 0, rounds = 0;
        _DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEventHandler handler = code => calls++;
        control.TCP_Received_Linear_Code += handler;
        control.TCP_Received_Linear_Code += handler;
        control.COM_Client_Connected += () => rounds++;
        using (Reader reader = new Reader())
        {
            // Round 1 counts 2 calls with both entries; after one removal round 2 adds 1 for 3;
            // after the second removal round 3 adds nothing and stays at 3.
            int[] expected = { 2, 3, 3 };
            for (int round = 1; round <= expected.Length; round++)
            {
                // The connected line marks the end of each round, so the count is read only after
                // that round's code line was handled.
                reader.Send("TCP_Received_Linear_Code 4006381333931", "COM_Client_Connected");
                Reader.PumpUntil(() => rounds == round);
                Assert.Equal(expected[round - 1], calls);
                control.TCP_Received_Linear_Code -= handler;
            }
        }
    }

    [Fact]
    public void RemovingOneOfTwoHandlersLeavesTheOtherHearing()
    {
        MVBarcodeDeviceControl control = Reader.CreateControl();
        List<string> heard = new List<string>();
        _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler first = code => heard.Add("first " + code);
        _DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEventHandler second = code => heard.Add("second " + code);
        control.COM_Received_Linear_Code += first;
        control.COM_Received_Linear_Code += second;
        control.COM_Received_Result_Message += result => heard.Add(result);
        // The second handler is removed before any Reader connects, so it must never hear 42; the
        // result message serves as the marker.
        control.COM_Received_Linear_Code -= second;
        using (Reader reader = new Reader())
        {
            reader.Send("COM_Received_Linear_Code 42", "COM_Received_Result_Message done");
            Reader.PumpUntil(() => heard.Contains("done"));
        }
        Assert.Equal(new[] { "first 42", "done" }, heard);
    }

    [Fact]
    public void AfterDisposeNoHandlerHears()
    {
        MVBarcodeDeviceControl control = Reader.CreateControl();
        List<string> heard = new List<string>();
        control.TCP_Received_DM_Code += code => heard.Add(code);
        control.COM_Received_Debug_Message += message => heard.Add(message);
        ((IDisposable)control).Dispose();
        control.TCP_Client_Disconnected += () => heard.Add("added after");
        using (Reader reader = new Reader())
        {
            reader.Send("TCP_Received_DM_Code A", "COM_Received_Debug_Message B", "TCP_Client_Disconnected");
            // Any first entry ends the wait, so a heard A or B would fail the assertion.
            Reader.PumpUntil(() => heard.Count > 0);
        }
        Assert.Equal(new[] { "added after" }, heard);
    }
}
