' Stand-in for the outside UsbLibrary HID component, which no package registry serves. It plays
' the USB bus and the scale: a plugged-in device is a file named VVVV_PPPP (VendorId and
' ProductId as four upper-case hex digits) in the folder that the environment variable
' USBHID_DEVICES names, and the file's bytes are the input report that the device sends.
Imports System.IO

Public Class DataRecievedEventArgs
    Inherits EventArgs
    Public data As Byte()

    Public Sub New(ByVal data As Byte())
        Me.data = data
    End Sub
End Class

Public Delegate Sub DataRecievedEventHandler(ByVal sender As Object, ByVal args As DataRecievedEventArgs)

Public Class UsbHidPort
    Public Property VendorId As Integer
    Public Property ProductId As Integer

    Public Event OnDeviceArrived As EventHandler
    Public Event OnDeviceRemoved As EventHandler
    Public Event OnSpecifiedDeviceArrived As EventHandler
    Public Event OnSpecifiedDeviceRemoved As EventHandler
    Public Event OnDataRecieved As DataRecievedEventHandler
    Public Event OnDataSend As EventHandler

    ''' <summary>
    ''' Looks for the device with VendorId and ProductId; when it is plugged in, raises
    ''' OnSpecifiedDeviceArrived and then OnDataRecieved with its report, else OnSpecifiedDeviceRemoved.
    ''' </summary>
    Public Sub CheckDevicePresent()
        Dim folder As String = Environment.GetEnvironmentVariable("USBHID_DEVICES")
        Dim device As String = Path.Combine(If(folder, ""), VendorId.ToString("X4") & "_" & ProductId.ToString("X4"))
        If folder <> "" AndAlso File.Exists(device) Then
            RaiseEvent OnSpecifiedDeviceArrived(Me, EventArgs.Empty)
            RaiseEvent OnDataRecieved(Me, New DataRecievedEventArgs(File.ReadAllBytes(device)))
        Else
            RaiseEvent OnSpecifiedDeviceRemoved(Me, EventArgs.Empty)
        End If
    End Sub
End Class
