' Reads a weight request XML named by the first command-line argument, sets up and opens the
' serial port from it, sends a request code, then sleeps two seconds while the DataReceived
' handler takes the reply. The handler appends each received piece to finalresponse and keeps only
' its digits and dots. After each non-empty piece it rewrites a response XML file of the same
' name. It closes the port once the reply ends in a line break with at least three cleaned
' characters, or when a piece carries nothing to use. Main ends right after the sleep.
Imports System.IO.Ports
Imports System.Threading

Module Module1
    ''' <summary>
    ''' Shared by the request code and the handler, so whichever closes it ends the exchange for
    ''' both.
    ''' </summary>
    Public WithEvents ComPort As New SerialPort
    Public respmsg As String = ""
    ''' <summary>
    ''' Collects raw pieces across DataReceived events, so a reply split over several events is
    ''' joined before cleaning.
    ''' </summary>
    Dim finalresponse As String = ""
    ''' <summary>
    ''' Names both the request file that is read and the response file that is written.
    ''' </summary>
    Dim filename As String

    Sub Main(ByVal args() As String)
        ' With no argument this throws before any file or port is touched.
        filename = args(0)
        ScalingWeightXML()
    End Sub

    Public Function ScalingWeightXML()
        Try
            respmsg = ""
            finalresponse = ""
            Dim doc As New System.Xml.XmlDocument
            doc.Load("C:\Shipping\ecs\request\" + filename)
            Try
                ' A missing element or non-numeric text throws here, and the Catch below shows the
                ' message; the Enum.Parse calls accept either member names or numeric text.
                ComPort.BaudRate = Integer.Parse(doc.SelectSingleNode("/WeightRequest/BaudRate").InnerText)
                ComPort.DataBits = Integer.Parse(doc.SelectSingleNode("/WeightRequest/DataBits").InnerText)
                ComPort.StopBits = DirectCast([Enum].Parse(GetType(StopBits), doc.SelectSingleNode("/WeightRequest/StopBits").InnerText), StopBits)
                ComPort.Parity = DirectCast([Enum].Parse(GetType(Parity), doc.SelectSingleNode("/WeightRequest/Parity").InnerText), Parity)
                ComPort.PortName = doc.SelectSingleNode("/WeightRequest/ComPort").InnerText

                Try
                    ' Errors are ignored so that the Open below always starts from a closed port.
                    ComPort.Close()
                Catch ex As Exception

                End Try

                ' An open error reaches the Catch below, which shows it.
                If Not ComPort.IsOpen Then
                    ComPort.Open()
                End If
                Try
                    Dim objWriter As New System.IO.StreamWriter("C:\Shipping\ECSLOG.txt", True)
                    objWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & "  COMPORT OPEN ")
                    objWriter.Close()
                Catch ex As Exception

                End Try
                respmsg = ""

                ' Attached after opening and before writing, so the scale's answer to the request
                ' is caught.
                AddHandler ComPort.DataReceived, AddressOf port_DataReceived
                Dim requestcode As String = "W"

                Try
                    ' With no Key element, item (0) is Nothing and InnerText throws, so the
                    ' default "W" is kept.
                    requestcode = doc.GetElementsByTagName("Key")(0).InnerText
                Catch ex As Exception
                End Try
                ComPort.Write(requestcode + Environment.NewLine)

                ' The reply must arrive in this window, because nothing runs after Main returns.
                Thread.Sleep(2000)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Always returns an empty string; the result goes to the response file instead.
        Return ""
    End Function

    ''' <summary>
    ''' Walks the string one character at a time and keeps digits and dots, e.g. " 12.50 lb" + CrLf
    ''' gives "12.50"; every dot is kept, so "1.2.3" stays as it is.
    ''' </summary>
    Function RemoveChars(ByVal Str2clean As String) As String
        Dim i As Long
        Dim length As Long = Len(Str2clean)
        Dim keepstring As String = ""
        For i = 1 To length
            Dim curchar As String = Mid(Str2clean, i, 1)
            If Char.IsDigit(curchar) Or curchar = "." Then
                keepstring = keepstring + curchar
            End If
        Next
        RemoveChars = keepstring
    End Function

    Private Sub port_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        If Not ComPort.IsOpen Then
            ComPort.Open()
        End If
        Try
            ' Returns whatever is buffered now, which can be only part of the reply.
            respmsg = ComPort.ReadExisting()
            Try
                Dim objWriter As New System.IO.StreamWriter("C:\Shipping\ECSLOG.txt", True)
                objWriter.WriteLine(Now.Hour & ":" & Now.Minute & ":" & Now.Second & " Original Message is :  " & respmsg)
                objWriter.Close()
            Catch ex As Exception
            End Try

            ' At 2400 baud only an empty piece closes the port, so whitespace pieces are joined;
            ' other rates close on whitespace-only pieces.
            If ComPort.BaudRate = 2400 Then
                If respmsg <> "" Then
                    finalresponse = finalresponse + respmsg
                    respmsg = finalresponse
                    Console.WriteLine("Trim Response Message is : " + respmsg)
                    respmsg = RemoveChars(respmsg)
                    Console.WriteLine("After Trim Response Message is : " + respmsg)
                    ' The port stays open for more data until the reply ends with a line break and
                    ' the cleaned weight has at least three characters. A response file is still
                    ' written for each partial value.
                    If respmsg.Length > 2 And finalresponse.TrimEnd(ControlChars.Cr, ControlChars.Lf) <> finalresponse Then
                        ComPort.Close()
                    End If
                    Try
                        Dim xmlstring As String = ""
                        xmlstring = xmlstring + "<WeightResponse>" & vbNewLine
                        xmlstring = xmlstring + "<Weight>"
                        xmlstring = xmlstring + respmsg
                        xmlstring = xmlstring + "</Weight>" & vbNewLine
                        xmlstring = xmlstring + "</WeightResponse>"

                        ' FileMode.Create overwrites the file, so the last write holds every piece
                        ' received so far.
                        Dim fs As New System.IO.FileStream("c:\shipping\ecs\response\" + filename, IO.FileMode.Create, IO.FileAccess.Write)
                        Dim sw As New System.IO.StreamWriter(fs)

                        sw.WriteLine(xmlstring)
                        sw.Close()
                    Catch ex As Exception
                    End Try
                Else
                    ' An empty read ends the exchange with no response file written.
                    If ComPort.IsOpen Then
                        ComPort.Close()
                    End If
                End If
            Else
                ' A piece that is only whitespace closes the port and writes no response file.
                ' Other pieces are joined as at 2400 baud.
                If Trim(respmsg) <> "" Then
                    finalresponse = finalresponse + respmsg
                    respmsg = RemoveChars(finalresponse)
                    ' Same end rule as at 2400 baud: a trailing Cr or Lf and more than two cleaned
                    ' characters.
                    If respmsg.Length > 2 And finalresponse.TrimEnd(ControlChars.Cr, ControlChars.Lf) <> finalresponse Then
                        ComPort.Close()
                    End If
                    Try
                        Dim xmlstring As String = ""
                        xmlstring = xmlstring + "<WeightResponse>" & vbNewLine
                        xmlstring = xmlstring + "<Weight>"
                        xmlstring = xmlstring + respmsg
                        xmlstring = xmlstring + "</Weight>" & vbNewLine
                        xmlstring = xmlstring + "</WeightResponse>"

                        Dim fs As New System.IO.FileStream("c:\shipping\ecs\response\" + filename, IO.FileMode.Create, IO.FileAccess.Write)
                        Dim sw As New System.IO.StreamWriter(fs)

                        sw.WriteLine(xmlstring)
                        sw.Close()

                    Catch ex As Exception
                    End Try
                Else
                    If ComPort.IsOpen Then
                        ComPort.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any read or processing error closes the port, and the response file keeps whatever
            ' was last written.
            ComPort.Close()
        End Try
    End Sub

End Module
