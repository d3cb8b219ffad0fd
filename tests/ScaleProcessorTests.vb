Imports System.IO
Imports ScaleProcessor
Imports Xunit

Public Class ScaleProcessorTests
    <Fact>
    Public Sub RemoveCharsKeepsOnlyDigitsAndPoints()
        ' Spaces, letters and the minus sign are all dropped, so "-3.5" loses its sign.
        Assert.Equal("12.50", Module1.RemoveChars("  12.50 lb"))
        Assert.Equal("3.5", Module1.RemoveChars("-3.5"))
    End Sub

    <Fact>
    Public Sub MainShowsWhyThePortDidNotOpenAndWritesNoResponse()
        Using place As New Workplace()
            File.WriteAllText(place.ShippingFile("ecs\request\WEIGHT_REQUEST1.xml"),
                "<WeightRequest><BaudRate>9600</BaudRate><DataBits>8</DataBits><StopBits>1</StopBits>" &
                "<Parity>None</Parity><ComPort>COM9</ComPort><Key>W</Key></WeightRequest>")
            ' COM9 is assumed not to open on the test machine, so Main has to fail when it opens
            ' the port.
            Module1.Main({"WEIGHT_REQUEST1.xml"})
            ' Opening COM9 directly gives the exact message that Main is expected to show in its
            ' one box.
            Dim openError = Assert.ThrowsAny(Of Exception)(Sub() Call New IO.Ports.SerialPort("COM9").Open())
            Assert.Equal(openError.Message, place.Messages.Single())
            ' No response file may appear under ecs\response when the port fails.
            Assert.Empty(place.ShippingFiles("ecs\response\"))
        End Using
    End Sub
End Class
