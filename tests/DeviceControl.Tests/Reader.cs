using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using AxMVBarcodeDeviceControlLib;
using Microsoft.VisualBasic;
using MVBarcodeDeviceControlLib;
using Xunit;

// Windows Forms under Mono: one test at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Plays one barcode reader on the stand-in's device link, on this project's own port, and
/// pumps the test thread's messages, where the stand-in raises its events.
/// </summary>
internal sealed class Reader : IDisposable
{
    private const int Port = 5101;

    private readonly TcpClient client = new TcpClient();

    private readonly StreamReader input;

    private readonly StreamWriter output;

    public Reader()
    {
        this.client.Connect(IPAddress.Loopback, Port);
        this.client.ReceiveTimeout = 10000;
        this.input = new StreamReader(this.client.GetStream());
        this.output = new StreamWriter(this.client.GetStream()) { AutoFlush = true, NewLine = "\n" };
    }

    /// <summary>
    /// The device control as the example makes it: by ProgId, events on this thread, or, with no
    /// context on this thread as in a console program, on the reader's own thread.
    /// </summary>
    public static MVBarcodeDeviceControl CreateControl(bool onThisThread = true)
    {
        UseThisThread();
        if (!onThisThread)
        {
            SynchronizationContext.SetSynchronizationContext(null);
        }
        return (MVBarcodeDeviceControl)Interaction.CreateObject("MVBarcodeDeviceControl.Control.1");
    }

    public static AxMVBarcodeDeviceControl CreateWrapper()
    {
        UseThisThread();
        return new AxMVBarcodeDeviceControl();
    }

    private static void UseThisThread()
    {
        Environment.SetEnvironmentVariable("MVBARCODE_DEVICE_PORT", Port.ToString());
        SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
    }

    public static void PumpUntil(Func<bool> done)
    {
        DateTime end = DateTime.Now.AddSeconds(10);
        while (!done())
        {
            Assert.True(DateTime.Now < end, "timed out");
            Pump(TimeSpan.FromMilliseconds(10));
        }
    }

    public static void Pump(TimeSpan time)
    {
        DateTime end = DateTime.Now + time;
        do
        {
            Application.DoEvents();
            Thread.Sleep(5);
        }
        while (DateTime.Now < end);
    }

    public void Send(params string[] lines)
    {
        foreach (string line in lines)
        {
            this.output.WriteLine(line);
        }
    }

    public string ReadLine()
    {
        return this.input.ReadLine();
    }

    public void Dispose()
    {
        this.client.Close();
    }
}
