''' <summary>
''' The printers that PrinterConfiguration saved last, for the host program to read.
''' </summary>
Public Module Globals
    Public globalprinter As String
    Public laserprinter As String
End Module
