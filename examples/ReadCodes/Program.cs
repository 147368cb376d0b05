// Example of the interop library: creates the device control by its ProgId, subscribes to the
// code events through _DMVBarcodeDeviceControlEvents_Event and prints each code the readers send,
// until Enter is pressed.
using System;
using Microsoft.VisualBasic;
using MVBarcodeDeviceControlLib;

internal static class Program
{
    private static void Main()
    {
        MVBarcodeDeviceControl control = (MVBarcodeDeviceControl)Interaction.CreateObject("MVBarcodeDeviceControl.Control.1");
        control.TCP_Received_DM_Code += code => Console.WriteLine("TCP data matrix: " + code);
        control.TCP_Received_Linear_Code += code => Console.WriteLine("TCP linear: " + code);
        control.COM_Received_DM_Code += code => Console.WriteLine("Serial data matrix: " + code);
        control.COM_Received_Linear_Code += code => Console.WriteLine("Serial linear: " + code);
        Console.WriteLine("Waiting for codes; press Enter to stop.");
        Console.ReadLine();
        ((IDisposable)control).Dispose();
    }
}
