' Weighing-scale settings form: the user picks a serial, USB or network scale, tests it, and saves
' its settings to C:\Shipping\scale.txt. cmbScale's index (1 serial, 2 USB, 3 network) decides
' both which group box is enabled and which test path runs. Load reads the file's first line to
' choose the type, then refills the fields in the same order Save wrote them. The serial test
' works through files: it writes a request XML to a request folder, starts an external processor
' with the file name, waits two seconds and reads a same-named file from a response folder. The
' USB test passes XML to USBScallingWeightXML; the network test sends the key over TCP and shows
' the reply.
Imports System.IO
Imports System.Threading
Imports System.Diagnostics
Imports System.Xml
Imports System.Net.Sockets
Imports System.Text

Public Class Scaling
    ''' <summary>
    ''' Holds the first line of scale.txt as read at load, or "" if that line was not reached; VB
    ''' treats a Nothing line as equal to "".
    ''' </summary>
    Public strScaleType As String = ""
    ''' <summary>
    ''' Each scale type has its own If block keyed on cmbScale.SelectedIndex, so index 0 runs no
    ''' test at all.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        '//---------------------------
        '// For Serial Port
        '//---------------------------
        If cmbScale.SelectedIndex = 1 Then
            Try
                Try
                    Dim StartInfo As ProcessStartInfo
                    Dim sXML As String
                    Dim sFileName As String
                    Dim sFilePath As String
                    ' The lists hold plain values; the key is typed, so it is escaped for XML.
                    sXML = "<WeightRequest>" & vbCrLf
                    sXML = sXML & "<BaudRate>" & cmbBaudRate.Text & "</BaudRate> " & vbCrLf
                    sXML = sXML & "<DataBits>" & cmbDataBits.Text & "</DataBits> " & vbCrLf
                    sXML = sXML & "<StopBits>" & cmbStopBits.Text & "</StopBits> " & vbCrLf
                    sXML = sXML & "<Parity>" & cmbParityBits.Text & "</Parity> " & vbCrLf
                    sXML = sXML & "<ComPort>" & cmbPort.Text & "</ComPort> " & vbCrLf
                    sXML = sXML & "<Key>" & System.Security.SecurityElement.Escape(txtKey.Text) & "</Key> " & vbCrLf
                    sXML = sXML & "</WeightRequest>"
                    ' Two digits each for hour, minute and second; a repeated name replaces the
                    ' earlier request.
                    sFileName = "WEIGHT_REQUEST" & Now.ToString("HHmmss") & ".xml"
                    sFilePath = "C:\Shipping\ecs\request\" & sFileName
                    Try
                        Dim file As System.IO.StreamWriter
                        ' False overwrites an existing file of the same name instead of appending.
                        file = New System.IO.StreamWriter(sFilePath, False)
                        file.WriteLine(sXML)
                        file.Close()
                        file.Dispose()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        ' Returning here keeps the processor from being started when no request
                        ' file was written.
                        Return
                    End Try

                    StartInfo = New ProcessStartInfo()
                    StartInfo.FileName = "scaleProcessor.exe"
                    StartInfo.Arguments = sFileName
                    StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    Process.Start(StartInfo)
                    ' Process.Start does not wait for the processor, so this fixed two-second
                    ' pause is the only wait; if the response file is not there by then, the
                    ' Exists check fails and nothing is shown.
                    Thread.Sleep(2000)
                    Try
                        Dim sXMLPath As String
                        Dim doc As XmlDocument
                        sXMLPath = "C:\Shipping\ecs\response\" & sFileName
                        Try
                            If System.IO.File.Exists(sXMLPath) Then
                                doc = New XmlDocument()
                                ' Clearing the resolver stops DTDs or external entities in the
                                ' response from being fetched during Load.
                                doc.XmlResolver = Nothing
                                doc.Load(sXMLPath)
                                ' Takes the first Weight element anywhere in the document; if
                                ' there is none, the index throws and the Catch below shows the
                                ' exception text.
                                MsgBox("Weight : " & doc.GetElementsByTagName("Weight")(0).InnerText, MsgBoxStyle.Information, "Scaling Weight Informatin")
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Catch ex As Exception

            End Try
        End If
        '//-----------
        '// For USB
        '//-----------
        If cmbScale.SelectedIndex = 2 Then
            Dim sXML As String
            sXML = "<WeightRequest>" & vbCrLf
            sXML = sXML & "<Pid>" & txtPid.Text & "</Pid>" & vbCrLf
            sXML = sXML & "<Vid>" & txtVid.Text & "</Vid>" & vbCrLf
            sXML = sXML & "</WeightRequest>"
            ' The weight this returns is not used or shown here.
            USBScallingWeightXML(sXML)
        End If
        '//-----------
        '// Network Scale
        '//-----------
        If cmbScale.SelectedIndex = 3 Then
            Try
                Using client As New TcpClient
                    Try
                        ' Val keeps leading digits, so "9100abc" gives 9100 and a blank port gives
                        ' 0. A failed connect is swallowed here, so GetStream then throws on the
                        ' unconnected client and the outer Catch reports it.
                        client.Connect(txtIPaddress.Text, CInt(Val(txtPort.Text)))
                    Catch ex As Exception

                    End Try
                    Dim stream As NetworkStream = client.GetStream()
                    ' The key is sent as one ASCII line ending in CR LF.
                    Dim request As Byte() = Encoding.ASCII.GetBytes(txtNSkey.Text & vbCrLf)
                    stream.Write(request, 0, request.Length)
                    stream.Flush()
                    ' A VB array bound is the last index, so this buffer holds 10025 bytes.
                    Dim Buffer As Byte() = New Byte(10024) {}
                    ' Read asks for at most the array's length. One Read may return only part of the reply.
                    stream.Read(Buffer, 0, Buffer.Length)
                    ' The whole buffer is decoded, so the zero bytes left after the reply come out
                    ' as trailing NUL characters.
                    Dim read As String = Encoding.ASCII.GetString(Buffer)
                    MsgBox(read)
                End Using
            Catch ex As Exception
                MsgBox("Exception:" & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' LoadXml sits outside the Try, so malformed XML throws to the caller. A missing Vid or Pid
    ''' makes SelectSingleNode return Nothing, and the read throws. That error and any from USBSCALE
    ''' are swallowed, so the function returns "0.0". tar defaults to "" and goes to USBSCALE
    ''' unchanged.
    ''' </summary>
    Public Function USBScallingWeightXML(ByVal sXml As String, Optional ByVal tar As String = "") As String
        Dim strWeight As String = "0.0"
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(sXml)
        Dim XMLVendorId As String
        Dim XMLProductId As String
        XMLVendorId = Nothing
        XMLProductId = Nothing
        Try
            XMLVendorId = doc.SelectSingleNode("/WeightRequest/Vid").InnerText
            XMLProductId = doc.SelectSingleNode("/WeightRequest/Pid").InnerText
            Dim usbDevice As New USBSCALE(XMLVendorId, XMLProductId, tar)
            If usbDevice.result IsNot Nothing Then strWeight = usbDevice.result
        Catch ex As Exception
        End Try
        ' "0.0" when USBSCALE computed no weight.
        Return strWeight
    End Function
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Try
                ' scale.txt is opened without emptying it, so a failed check keeps the saved scale;
                ' it is emptied only once the fields pass.
                Dim file1 As System.IO.StreamWriter
                file1 = New System.IO.StreamWriter(New IO.FileStream("C:\Shipping\scale.txt", IO.FileMode.OpenOrCreate))

                ' Save branches on the item text, while Load maps the same strings to indexes 2, 3
                ' and 1, so "USB", "NetWork Scale" and "Serial" must match the combo items
                ' exactly, including case.
                If cmbScale.Text = "USB" Then

                    If txtVid.Text = "" Then
                        file1.Close()
                        MsgBox("Enter Vendor Id")
                        Return
                    End If

                    If txtPid.Text = "" Then
                        file1.Close()
                        MsgBox("Enter Product Id")
                        Return
                    End If

                    ' Truncating first means that, if the old file was longer, none of its bytes
                    ' remain after the new, shorter contents.
                    file1.BaseStream.SetLength(0)
                    file1.WriteLine(cmbScale.Text)
                    file1.WriteLine(txtVid.Text)
                    ' The last value has no line break after it; ReadLine at load still returns it
                    ' as the final line.
                    file1.Write(txtPid.Text)
                    file1.Close()
                    file1.Dispose()
                    Me.Close()
                ElseIf cmbScale.Text = "NetWork Scale" Then

                    If txtIPaddress.Text = "" Then
                        file1.Close()
                        MsgBox("Enter IP Address.")
                        Return
                    End If

                    If txtPort.Text = "" Then
                        file1.Close()
                        MsgBox("Enter Port Address.")
                        Return
                    End If

                    If txtNSkey.Text = "" Then
                        file1.Close()
                        MsgBox("Enter Network Scale Key.")
                        Return
                    End If

                    file1.BaseStream.SetLength(0)
                    file1.WriteLine(cmbScale.Text)
                    file1.WriteLine(txtIPaddress.Text)
                    file1.WriteLine(txtPort.Text)
                    file1.Write(txtNSkey.Text)
                    file1.Close()
                    file1.Dispose()
                    Me.Close()

                ElseIf cmbScale.Text = "Serial" Then
                    ' Index 0 counts as "nothing chosen", the same default Scaling_Load sets.
                    If cmbPort.SelectedIndex = 0 Then
                        file1.Close()
                        MsgBox("Select COM Port")
                        Return
                    End If
                    If cmbBaudRate.SelectedIndex = 0 Then
                        file1.Close()
                        MsgBox("Select Baud Rate")
                        Return
                    End If
                    Try
                        ' Seven lines in this order: type, baud, data bits, stop bits, parity,
                        ' port, key. Scaling_Load reads them back in exactly this order.
                        file1.BaseStream.SetLength(0)
                        file1.WriteLine(cmbScale.Text)
                        file1.WriteLine(cmbBaudRate.Text)
                        file1.WriteLine(cmbDataBits.Text)
                        file1.WriteLine(cmbStopBits.Text)
                        file1.WriteLine(cmbParityBits.Text)
                        file1.WriteLine(cmbPort.Text)
                        file1.WriteLine(txtKey.Text)
                        file1.Close()
                        file1.Dispose()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        file1.Dispose()
                        Return
                    End Try
                    Me.Close()
                Else
                    ' Any other text, such as the index 0 entry, ends without touching the file's
                    ' contents.
                    file1.Close()
                    file1.Dispose()
                    MsgBox("Select Scaling Type")
                    Return
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Scaling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Defaults go in first. If scale.txt is missing, the StreamReader constructor throws
            ' to the outer Catch and the form keeps these values; the group-box disabling below is
            ' then skipped too.
            cmbScale.SelectedIndex = 0
            cmbPort.SelectedIndex = 0
            cmbParityBits.SelectedIndex = 0
            cmbBaudRate.SelectedIndex = 0
            cmbDataBits.SelectedIndex = 0
            cmbStopBits.SelectedIndex = 0
            strScaleType = ""
            Dim sreader As System.IO.StreamReader
            sreader = New System.IO.StreamReader("C:\Shipping\scale.txt")
            Try
                strScaleType = sreader.ReadLine()
                If strScaleType = "USB" Then
                    cmbScale.SelectedIndex = 2
                    ' The handler enables the USB group before its fields are filled.
                    cmbScale_SelectedIndexChanged(sender, e)
                    txtVid.Text = sreader.ReadLine()
                    txtPid.Text = sreader.ReadLine()
                ElseIf strScaleType = "NetWork Scale" Then
                    cmbScale.SelectedIndex = 3
                    txtIPaddress.Text = sreader.ReadLine()
                    txtPort.Text = sreader.ReadLine()
                    txtNSkey.Text = sreader.ReadLine()
                ElseIf strScaleType = "Serial" Then
                    ' All six serial lines are read before the handler runs and the combos are
                    ' set.
                    cmbScale.SelectedIndex = 1
                    Dim Parity As String, Baud As String, Stop1 As String, Data As String, ScaleKey As String, COMPort As String
                    Baud = sreader.ReadLine()
                    Data = sreader.ReadLine()
                    Stop1 = sreader.ReadLine()
                    Parity = sreader.ReadLine()
                    COMPort = sreader.ReadLine()
                    ScaleKey = sreader.ReadLine()
                    cmbScale_SelectedIndexChanged(sender, e)
                    ' These are matched as list items, so a saved value must equal an entry's text
                    ' to be selected.
                    cmbBaudRate.SelectedItem = Baud
                    cmbParityBits.SelectedItem = Parity
                    cmbDataBits.SelectedItem = Data
                    cmbStopBits.SelectedItem = Stop1
                    cmbPort.SelectedItem = COMPort
                    txtKey.Text = ScaleKey
                End If

            Catch ex As Exception

            End Try
            ' Reached even when reading the lines threw, since the inner Catch swallows that.
            sreader.Close()
            sreader.Dispose()
            ' GB_Network is not disabled here.
            If strScaleType = "" Then
                ' With no saved type, these groups stay disabled until the user picks a type in
                ' cmbScale.
                GB_Serial.Enabled = False
                GB_USB.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 falls through every branch and leaves the groups' enabled states as they were.
    ''' </summary>
    Private Sub cmbScale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScale.SelectedIndexChanged
        If cmbScale.SelectedIndex = 1 Then
            GB_USB.Enabled = False
            GB_Serial.Enabled = True
            GB_Network.Enabled = False
        ElseIf cmbScale.SelectedIndex = 2 Then
            GB_Serial.Enabled = False
            GB_USB.Enabled = True
            GB_Network.Enabled = False
        ElseIf cmbScale.SelectedIndex = 3 Then
            GB_Serial.Enabled = False
            GB_USB.Enabled = False
            GB_Network.Enabled = True
        End If
    End Sub
End Class
