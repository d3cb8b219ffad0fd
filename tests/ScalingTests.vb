Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading.Tasks
Imports EvtaRex
Imports Xunit

Public Class ScalingTests
    ''' <summary>Shows the dialog as the example does, so that its Load runs.</summary>
    Private Shared Function Open() As Scaling
        Dim dialog As New Scaling()
        dialog.Show()
        Return dialog
    End Function

    ''' <summary>Lets fill set up the dialog, saves, and returns the dialog opened again.</summary>
    Private Shared Function SaveAndReopen(ByVal dialog As Scaling, ByVal fill As Action(Of Scaling)) As Scaling
        fill(dialog)
        dialog.btnSave.PerformClick()
        ' The save must close the dialog; reopening then shows whatever scale.txt now holds.
        Assert.True(dialog.IsDisposed)
        Return Open()
    End Function

    ''' <summary>Opens the dialog, lets fill set it up, clicks Test and closes it.</summary>
    Private Shared Sub ClickTest(ByVal fill As Action(Of Scaling))
        Dim dialog = Open()
        fill(dialog)
        dialog.btnTest.PerformClick()
        dialog.Close()
    End Sub

    Private Shared Sub ChooseSerial(ByVal d As Scaling)
        d.cmbScale.SelectedItem = "Serial"
        d.cmbBaudRate.SelectedItem = "115200"
        d.cmbDataBits.SelectedItem = "8"
        d.cmbStopBits.SelectedItem = "2"
        d.cmbParityBits.SelectedItem = "Even"
        d.cmbPort.SelectedItem = "COM2"
        d.txtKey.Text = "P"
    End Sub

    Private Shared Sub ChooseUsb(ByVal d As Scaling)
        d.cmbScale.SelectedItem = "USB"
        d.txtVid.Text = "0922"
        d.txtPid.Text = "8003"
    End Sub

    <Fact>
    Public Sub EachSavedScaleReplacesTheLastAndIsShownOnReopen()
        Using place As New Workplace()
            ' The serial choices are saved, and the reopened dialog must show all seven.
            Dim serial = SaveAndReopen(Open(), AddressOf ChooseSerial)
            Assert.Equal({"Serial", "115200", "8", "2", "Even", "COM2", "P"},
                         {serial.cmbScale.Text, serial.cmbBaudRate.Text, serial.cmbDataBits.Text, serial.cmbStopBits.Text,
                          serial.cmbParityBits.Text, serial.cmbPort.Text, serial.txtKey.Text})

            Dim network = SaveAndReopen(serial, Sub(d)
                                                    d.cmbScale.SelectedItem = "NetWork Scale"
                                                    d.txtIPaddress.Text = "127.0.0.1"
                                                    d.txtPort.Text = "5001"
                                                    d.txtNSkey.Text = "P"
                                                End Sub)
            Assert.Equal({"NetWork Scale", "127.0.0.1", "5001", "P"},
                         {network.cmbScale.Text, network.txtIPaddress.Text, network.txtPort.Text, network.txtNSkey.Text})

            Dim usb = SaveAndReopen(network, AddressOf ChooseUsb)
            Assert.Equal({"USB", "0922", "8003"}, {usb.cmbScale.Text, usb.txtVid.Text, usb.txtPid.Text})
            ' scale.txt ends up with exactly three lines (type, vendor id, product id), so nothing
            ' from the earlier serial or network saves is left in it.
            Assert.Equal({"USB", "0922", "8003"}, File.ReadAllLines(place.ShippingFile("scale.txt")))
            usb.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SaveRefusesUsbWithoutVendorIdAndKeepsTheSavedScale()
        Using place As New Workplace()
            Dim dialog = SaveAndReopen(Open(), AddressOf ChooseUsb)
            ' With the vendor id emptied, the save must be refused: one "Enter Vendor Id" box, the
            ' dialog still visible, and scale.txt still holding the earlier USB save.
            dialog.txtVid.Text = ""
            dialog.btnSave.PerformClick()
            Assert.Equal({"Enter Vendor Id"}, place.Messages)
            Assert.True(dialog.Visible)
            Assert.Equal({"USB", "0922", "8003"}, File.ReadAllLines(place.ShippingFile("scale.txt")))
            dialog.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Plugs a stand-in scale of product 8003 that sends report into a folder of its own (no
    ''' device when report is Nothing).
    ''' </summary>
    Private Shared Sub PlugIn(ByVal place As Workplace, ByVal vendor As String, ByVal report As Byte())
        ' The device folder is named after the vendor, so a later call for another vendor points
        ' USBHID_DEVICES at a folder without the earlier file.
        Dim devices = Path.Combine(place.Folder, vendor)
        Directory.CreateDirectory(devices)
        Environment.SetEnvironmentVariable("USBHID_DEVICES", devices)
        ' The file name vendor_8003 follows the VVVV_PPPP pattern that
        ' UsbHidPort.CheckDevicePresent looks for; with no file, the check raises
        ' OnSpecifiedDeviceRemoved.
        If report IsNot Nothing Then File.WriteAllBytes(Path.Combine(devices, vendor & "_8003"), report)
    End Sub

    ''' <summary>Clicks Test for a USB scale and returns the message boxes shown.</summary>
    Private Shared Function TestUsb(ByVal place As Workplace, ByVal vendor As String, ByVal report As Byte()) As String()
        PlugIn(place, vendor, report)
        place.Messages.Clear()
        ClickTest(Sub(d)
                      d.cmbScale.SelectedItem = "USB"
                      d.txtVid.Text = vendor
                      d.txtPid.Text = "8003"
                  End Sub)
        Return place.Messages.ToArray()
    End Function

    <Fact>
    Public Sub UsbTestShowsTheWeightByTheVendorsFormula()
        Using place As New Workplace()
            ' Only the fifth and sixth report bytes carry the reading; 44 and 1 give 0.66, and 200
            ' and 0 give 0.44 for vendor 0922.
            Assert.Equal({"Weight on the Scale is: 0.66"}, TestUsb(place, "0922", {0, 0, 0, 0, 44, 1}))
            Assert.Equal({"Weight on the Scale is: 0.44"}, TestUsb(place, "0922", {0, 0, 0, 0, 200, 0}))
            ' The same six bytes read 3 under vendor 1446, so the vendor id and not the report
            ' alone decides the weight.
            Assert.Equal({"Weight on the Scale is: 3"}, TestUsb(place, "1446", {0, 0, 0, 0, 44, 1}))
        End Using
    End Sub

    <Fact>
    Public Sub UsbTestWithNoDeviceLogsRemovedAndShowsNoWeight()
        Using place As New Workplace()
            ' With no device present, Test shows no box at all and only appends a " REMOVED" line
            ' to ECSLOG.txt.
            Assert.Empty(TestUsb(place, "0922", Nothing))
            Assert.Contains(" REMOVED", File.ReadAllText(place.ShippingFile("ECSLOG.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub UsbWeightIsReturnedToACallerWithATarget()
        Using place As New Workplace()
            PlugIn(place, "0922", {0, 0, 0, 0, 44, 1})
            Dim dialog As New Scaling()
            Const Request = "<WeightRequest><Pid>8003</Pid><Vid>0922</Vid></WeightRequest>"
            ' With a target given, the weight comes back as a string instead of a message box, as
            ' the empty Messages check below confirms.
            Assert.Equal("0.66", dialog.USBScallingWeightXML(Request, "target"))
            ' Place.Folder holds no 0922_8003 file, so the device now counts as removed and the
            ' call returns "0.0".
            Environment.SetEnvironmentVariable("USBHID_DEVICES", place.Folder)
            Assert.Equal("0.0", dialog.USBScallingWeightXML(Request, "target"))
            Assert.Empty(place.Messages)
        End Using
    End Sub

    Private Shared Function TestNetwork(ByVal place As Workplace, ByVal port As Integer) As String
        ClickTest(Sub(d)
                      d.cmbScale.SelectedItem = "NetWork Scale"
                      d.txtIPaddress.Text = "127.0.0.1"
                      ' The Integer port becomes the box text through implicit conversion.
                      d.txtPort.Text = port
                  End Sub)
        ' Trailing NUL characters are cut off so that only the reply's text is compared.
        Return place.Messages.Single().TrimEnd(ChrW(0))
    End Function

    <Fact>
    Public Sub NetworkTestShowsTheReplyToTheKey()
        Using place As New Workplace()
            ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint for
            ' the dialog.
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            ' The scale task accepts one connection and replies only if the first line received is
            ' "W", so the expected text appears only when the dialog sends that key as a line.
            Dim scale = Task.Run(Sub()
                                     Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                                         If New StreamReader(stream).ReadLine() = "W" Then
                                             Dim reply = Encoding.ASCII.GetBytes("12.34 lb")
                                             stream.Write(reply, 0, reply.Length)
                                         End If
                                     End Using
                                 End Sub)
            Assert.Equal("12.34 lb", TestNetwork(place, CType(listener.LocalEndpoint, IPEndPoint).Port))
            ' Wait rethrows any failure inside the scale task, and the listener is stopped only
            ' after that task has finished.
            scale.Wait()
            listener.Stop()
        End Using
    End Sub

    <Fact>
    Public Sub NetworkTestShowsTheExceptionOfARefusedConnection()
        Using place As New Workplace()
            ' The listener is started just to get a free port and then stopped, so connecting to
            ' that port is refused.
            Dim closed As New TcpListener(IPAddress.Loopback, 0)
            closed.Start()
            Dim port = CType(closed.LocalEndpoint, IPEndPoint).Port
            closed.Stop()
            Assert.StartsWith("Exception:", TestNetwork(place, port))
        End Using
    End Sub

    <Fact>
    Public Sub SerialTestWritesTheRequestIntoTheEcsFolder()
        Using place As New Workplace()
            ' Clicking Test for a serial scale writes the request file instead of opening a port
            ' in the dialog.
            ClickTest(AddressOf ChooseSerial)
            ' The prefix match ignores letter case, and Single requires exactly one request file.
            Dim request = File.ReadAllText(place.ShippingFiles("ecs\request\").Single())
            ' Each chosen setting must appear as its own element in the request XML, the same
            ' layout that ScaleProcessorTests feeds to Module1.Main.
            For Each field In {"<BaudRate>115200</BaudRate>", "<DataBits>8</DataBits>", "<StopBits>2</StopBits>",
                               "<Parity>Even</Parity>", "<ComPort>COM2</ComPort>", "<Key>P</Key>"}
                Assert.Contains(field, request)
            Next
        End Using
    End Sub
End Class
