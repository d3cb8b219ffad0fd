''' <summary>
''' Plays the host program's part: shows the dialog named on the command line, and after the
''' printer dialog closes prints the printers it saved.
''' </summary>
Module Program
    <STAThread>
    Sub Main(ByVal args() As String)
        Select Case If(args.Length > 0, args(0), "")
            Case "printers"
                Dim dialog As New PrinterConfiguration()
                dialog.ShowDialog()
                Console.WriteLine("globalprinter: " & globalprinter)
                Console.WriteLine("laserprinter: " & laserprinter)
            Case "scale"
                Dim dialog As New Scaling()
                dialog.ShowDialog()
            Case Else
                Console.WriteLine("usage: Example.exe printers|scale")
        End Select
    End Sub
End Module
