Namespace VisionMate_ST

    ''' <summary>
    ''' Every handler below responds to one event of the device control by appending text to lstLog,
    ''' so the log is a running record in arrival order. None of them clears or trims it, and none
    ''' sends anything back to the device. Events come in two families by prefix, TCP_ and COM_, and
    ''' each has its own handlers even where the payload is alike.
    ''' </summary>
    Public Class frmMain

        ''' <summary>
        ''' The log line is the event name, a colon and the code text from e.code. The linear-code
        ''' handlers use the same shape, so only the prefix tells code type and link apart in the
        ''' log.
        ''' </summary>
        Private Sub AxMVBarcodeDeviceControl1_TCP_Received_DM_Code(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_TCP_Received_DM_CodeEvent) Handles AxMVBarcodeDeviceControl1.TCP_Received_DM_Code
            lstLog.Items.Add("TCP_Received_DM_Code: " & e.code)
        End Sub

        ''' <summary>
        ''' Connection events carry no payload, so only the event name is logged.
        ''' </summary>
        Private Sub AxMVBarcodeDeviceControl1_TCP_Client_Connected(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.TCP_Client_Connected
            lstLog.Items.Add("TCP_Client_Connected")
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_TCP_Client_Disconnected(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.TCP_Client_Disconnected
            lstLog.Items.Add("TCP_Client_Disconnected")
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_TCP_Received_Linear_Code(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_TCP_Received_Linear_CodeEvent) Handles AxMVBarcodeDeviceControl1.TCP_Received_Linear_Code
            lstLog.Items.Add("TCP_Received_Linear_Code: " & e.code)
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Client_Connected(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.COM_Client_Connected
            lstLog.Items.Add("COM_Client_Connected")
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Client_Disconnected(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.COM_Client_Disconnected
            lstLog.Items.Add("COM_Client_Disconnected")
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Received_DM_Code(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_COM_Received_DM_CodeEvent) Handles AxMVBarcodeDeviceControl1.COM_Received_DM_Code
            lstLog.Items.Add("COM_Received_DM_Code: " & e.code)
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Received_Linear_Code(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_COM_Received_Linear_CodeEvent) Handles AxMVBarcodeDeviceControl1.COM_Received_Linear_Code
            lstLog.Items.Add("COM_Received_Linear_Code: " & e.code)
        End Sub

        ''' <summary>
        ''' The event carries no setup data itself. The handler pulls each value from the control's
        ''' getters afterwards and writes a header and ten indented lines, eleven in all. The test
        ''' shows that values missing from a later message come back empty or zero, not kept from
        ''' the earlier one.
        ''' </summary>
        Private Sub AxMVBarcodeDeviceControl1_COM_Received_Device_Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.COM_Received_Device_Info
            With AxMVBarcodeDeviceControl1
                lstLog.Items.Add("COM_Received_Device_Info")
                lstLog.Items.Add("  IP address: " & .GetSetupIpAdress())
                lstLog.Items.Add("  Subnet mask: " & .GetSetupSubnetMask())
                lstLog.Items.Add("  Gateway: " & .GetSetupGateway())
                lstLog.Items.Add("  DNS server: " & .GetSetupDnsServer())
                ' IP and port are joined with a colon; with neither set the line reads "  Server:
                ' :0".
                lstLog.Items.Add("  Server: " & .GetSetupServerIp() & ":" & .GetSetupServerPort())
                lstLog.Items.Add("  SSID: " & .GetSetupWlanSSID())
                ' Mode and encryption are numeric codes, turned into text by the control's
                ' description lookups, while device mode on the last line is logged as the raw
                ' value.
                lstLog.Items.Add("  WLAN mode: " & .GetWlanModeDescription(.GetSetupWlanMode()))
                lstLog.Items.Add("  WLAN encryption: " & .GetWlanEncryptionDescription(.GetSetupWlanEncryption()))
                lstLog.Items.Add("  DHCP: " & .GetSetupWlanDHCP())
                lstLog.Items.Add("  Device mode: " & .GetSetupDeviceMode())
            End With
        End Sub

        ''' <summary>
        ''' Debug text comes in e.message, while the result handler below reads e.result.
        ''' </summary>
        Private Sub AxMVBarcodeDeviceControl1_COM_Received_Debug_Message(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_COM_Received_Debug_MessageEvent) Handles AxMVBarcodeDeviceControl1.COM_Received_Debug_Message
            lstLog.Items.Add("COM_Received_Debug_Message: " & e.message)
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Received_Result_Message(ByVal sender As Object, ByVal e As AxMVBarcodeDeviceControlLib._DMVBarcodeDeviceControlEvents_COM_Received_Result_MessageEvent) Handles AxMVBarcodeDeviceControl1.COM_Received_Result_Message
            lstLog.Items.Add("COM_Received_Result_Message: " & e.result)
        End Sub

        ''' <summary>
        ''' Shutdown is reported over TCP and device-ready over COM; each is logged by name only.
        ''' </summary>
        Private Sub AxMVBarcodeDeviceControl1_TCP_Received_Shutdown_Notification(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.TCP_Received_Shutdown_Notification
            lstLog.Items.Add("TCP_Received_Shutdown_Notification")
        End Sub

        Private Sub AxMVBarcodeDeviceControl1_COM_Received_DeviceReady_Notification(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxMVBarcodeDeviceControl1.COM_Received_DeviceReady_Notification
            lstLog.Items.Add("COM_Received_DeviceReady_Notification")
        End Sub

    End Class

End Namespace
