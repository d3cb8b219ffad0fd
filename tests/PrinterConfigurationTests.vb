Imports System.IO
Imports Microsoft.Win32
Imports EvtaRex
Imports Xunit

Public Class PrinterConfigurationTests
    <Fact>
    Public Sub SavedChoicesAreShownAgainAndSetTheGlobals()
        Using place As New Workplace()
            Dim dialog As New PrinterConfiguration()
            dialog.Show()
            dialog.CMB_Label.Text = "Zebra"
            dialog.cmb_laser.Text = "LaserJet"
            dialog.cmb_default.Text = "Office"
            dialog.btn_Save.PerformClick()

            Assert.Equal({"Successfully Saved"}, place.Messages)
            Assert.True(dialog.IsDisposed)
            Assert.Equal("Zebra", globalprinter)
            Assert.Equal("LaserJet", laserprinter)
            ' Load looks for Laser.txt with File.Exists, which MONO_IOMAP does not map, so the laser
            ' choice is checked in its file rather than on reopen.
            Assert.Equal("LaserJet" & Environment.NewLine, File.ReadAllText(place.ShippingFile("Printers/Laser.txt")))

            Dim reopened As New PrinterConfiguration()
            reopened.Show()
            Assert.Equal("Zebra", reopened.CMB_Label.Text)
            Assert.Equal("Office", reopened.cmb_default.Text)
            reopened.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyLabelPrinterLeavesNoFileAndReopensEmpty()
        Using place As New Workplace()
            Dim dialog As New PrinterConfiguration()
            dialog.Show()
            dialog.CMB_Label.Text = ""
            dialog.btn_Save.PerformClick()
            Assert.False(File.Exists(place.ShippingFile("Printers/LabelPrinter.txt")))

            Dim reopened As New PrinterConfiguration()
            reopened.Show()
            Assert.Equal("", reopened.CMB_Label.Text)
            reopened.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AdobePathComesFromTheRegistryWithoutAdobeTxt()
        Const AppPath = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe"
        Using place As New Workplace()
            Registry.SetValue("HKEY_LOCAL_MACHINE\" & AppPath, "", "/opt/acrobat/AcroRd32.exe")
            Try
                Dim dialog As New PrinterConfiguration()
                dialog.Show()
                Assert.Equal("/opt/acrobat/AcroRd32.exe", dialog.txtadobepath.Text)
                dialog.Close()
            Finally
                Registry.LocalMachine.DeleteSubKey(AppPath)
            End Try
        End Using
    End Sub
End Class
