Imports Xunit

''' <summary>The main window, with one reader linked to the stand-in.</summary>
Public Class FrmMainTests

    <Fact>
    Public Sub CodeLineAppearsInTheLog()
        ' Using creates the form before the reader connects, and disposes both when the test ends.
        Using form = ReaderLink.CreateForm(), reader As New ReaderLink()
            Dim log = ReaderLink.LogOf(form)
            ' Each Send writes one line: the event name, then its payload after a space.
            reader.Send("TCP_Received_DM_Code 0123456789")
            reader.Send("COM_Client_Disconnected")
            ' Events are raised on this thread, so the log fills only while PumpUntil pumps
            ' messages.
            ReaderLink.PumpUntil(Function() log.Items.Count = 2)
            ' Lines keep send order, and a COM event arriving over this link is logged like any
            ' other.
            Assert.Equal(New Object() {"TCP_Received_DM_Code: 0123456789", "COM_Client_Disconnected"}, log.Items.Cast(Of Object)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EachDeviceInfoShowsItsOwnSetupAndNoKey()
        Using form = ReaderLink.CreateForm(), reader As New ReaderLink()
            Dim log = ReaderLink.LogOf(form)
            ' The first message sets every logged field plus a WEP key, WPA passphrase and master
            ' key. The handler calls no getter for these, so none can reach the log.
            reader.Send("COM_Received_Device_Info IpAdress=192.0.2.10;SubnetMask=255.255.255.0;Gateway=192.0.2.1;DnsServer=192.0.2.53;" &
                        "ServerIp=192.0.2.100;ServerPort=5200;WlanSSID=Warehouse;WlanMode=0;WlanEncryption=3;WlanDHCP=True;DeviceMode=1;" &
                        "WlanWepKey=wep-secret;WlanWpaPassphrase=wpa-secret;WlanWpaPrimaryMasterKey=pmk-secret")
            ' Most fields are left out here, to show that none carry over from the first message.
            reader.Send("COM_Received_Device_Info IpAdress=192.0.2.20;WlanSSID=Office;WlanMode=1;WlanEncryption=0")
            ' Two device-info events at eleven lines each give 22.
            ReaderLink.PumpUntil(Function() log.Items.Count = 22)
            Assert.Equal(New Object() {
                "COM_Received_Device_Info",
                "  IP address: 192.0.2.10",
                "  Subnet mask: 255.255.255.0",
                "  Gateway: 192.0.2.1",
                "  DNS server: 192.0.2.53",
                "  Server: 192.0.2.100:5200",
                "  SSID: Warehouse",
                "  WLAN mode: Infrastructure",
                "  WLAN encryption: WPA2",
                "  DHCP: True",
                "  Device mode: 1",
                "COM_Received_Device_Info",
                "  IP address: 192.0.2.20",
                "  Subnet mask: ",
                "  Gateway: ",
                "  DNS server: ",
                "  Server: :0",
                "  SSID: Office",
                "  WLAN mode: Ad hoc",
                "  WLAN encryption: None",
                "  DHCP: False",
                "  Device mode: 0"}, log.Items.Cast(Of Object)().ToArray())
        End Using
    End Sub

End Class
