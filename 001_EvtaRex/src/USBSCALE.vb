' Reads a weight from a USB HID scale and exposes it as text in result. The constructor parses the
' hex vendor and product IDs onto a UsbHidPort, wires its events and asks the port to check for
' the device. The reading arrives later in the data-received handler. That handler combines two
' report bytes, scales them by vendor and stores the weight in result, which stays Nothing until
' the event fires. Progress is appended to a fixed log file, and each log write swallows its own
' failures.
Imports System.IO
Imports UsbLibrary
Public Class USBSCALE
    ''' <summary>
    ''' Only compared with "" here, and in VB Nothing equals "", so leaving it unset also makes each
    ''' reading pop up in a message box.
    ''' </summary>
    Public filepath As String = Nothing
    Public result As String = Nothing
    Private WithEvents usb As UsbHidPort
    ''' <summary>
    ''' Kept as the raw text so the data handler can match "0922" exactly; "922" or other padding
    ''' takes the other scaling branch.
    ''' </summary>
    Private vendorid As String


    Public Sub New(ByVal VID As String, ByVal PID As String, ByVal tar As String)
        filepath = tar
        usb = New UsbHidPort
        vendorid = VID
        ' Listen for events
        AddHandler usb.OnDeviceArrived, AddressOf usb_OnDeviceArrived
        AddHandler usb.OnDeviceRemoved, AddressOf usb_OnDeviceRemoved
        AddHandler usb.OnSpecifiedDeviceArrived, AddressOf usb_OnSpecifiedDeviceArrived
        AddHandler usb.OnSpecifiedDeviceRemoved, AddressOf usb_OnSpecifiedDeviceRemoved
        AddHandler usb.OnDataRecieved, AddressOf usb_OnDataRecieved
        AddHandler usb.OnDataSend, AddressOf usb_OnDataSend

        ' Parsing sits outside any Try, so non-hex text makes the constructor throw after the
        ' handlers are attached; "0922" parses to 2338.
        usb.VendorId = Int32.Parse(VID, System.Globalization.NumberStyles.HexNumber)
        usb.ProductId = Int32.Parse(PID, System.Globalization.NumberStyles.HexNumber)
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "   ASSIGNED VID AND PID TO USB PORT")
            logWriter.Close()
        Catch ex As Exception

        End Try

        ' Comes after VendorId and ProductId are set so the check uses them.
        usb.CheckDevicePresent()
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  SEND Weight ECHO Request ")
            logWriter.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub usb_OnDeviceArrived(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub usb_OnDeviceRemoved(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub usb_OnSpecifiedDeviceArrived(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub usb_OnSpecifiedDeviceRemoved(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & " REMOVED")
            logWriter.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Treats report entries 4 and 5 as the low and high bytes of one 16-bit raw value, so the
    ''' report needs at least six entries. While this runs, result briefly holds each raw byte
    ''' before the weight.
    ''' </summary>
    Private Sub usb_OnDataRecieved(ByVal sender As Object, ByVal args As UsbLibrary.DataRecievedEventArgs)
        Dim byte1 As Double
        Dim byte2 As Double
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  DATA RECEIVED EVENT STARTED ")
            logWriter.Close()
        Catch ex As Exception

        End Try

        byte1 = args.data(4)
        result = args.data(4)
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  Byte1 " & byte1)
            logWriter.Close()
        Catch ex As Exception

        End Try

        byte2 = args.data(5)
        result = args.data(5)
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  Byte2 " & byte2)
            logWriter.Close()
        Catch ex As Exception

        End Try

        Dim totalweight As String = Nothing
        Try
            ' For this vendor the raw value is multiplied by 0.00220462262 and rounded to two
            ' places, e.g. bytes 44 and 1 give 300, then "0.66".
            If vendorid = "0922" Then
                Try
                    ' The Double is compared with "0" by VB's implicit conversion. When the high
                    ' byte is zero, the low byte alone is scaled the same way, e.g. 200 gives 0.44.
                    If byte2 = "0" Then
                        totalweight = FormatNumber(byte1 * 0.00220462262, 2)

                    Else
                        ' totalweight is a String, so the sum becomes text here and CDbl turns it
                        ' back into a number on the next line.
                        totalweight = byte1 + byte2 * 256

                        totalweight = FormatNumber(CDbl(totalweight) * 0.00220462262, 2)
                    End If

                Catch ex As Exception
                    totalweight = byte1 + byte2 * 256

                    totalweight = FormatNumber(CDbl(totalweight) * 0.00220462262, 2)
                End Try
            Else


                ' Other vendors read in hundredths without FormatNumber, e.g. bytes 208 and 7 give
                ' 2000, stored as "20".
                totalweight = (byte1 + byte2 * 256) * 0.01

            End If
            Try
                If filepath = "" Then
                    MsgBox("Weight on the Scale is: " & totalweight)
                End If
            Catch ex As Exception

            End Try
            ' If anything above throws, the outer Catch skips this line, and result keeps the raw
            ' high byte set earlier.
            result = totalweight
            Try
                Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
                logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  Total Weight " & totalweight)
                logWriter.Close()
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub usb_OnDataSend(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim logWriter As New StreamWriter("C:\Shipping\ECSLOG.txt", True)
            logWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  DATA SEND TO USB")
            logWriter.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
