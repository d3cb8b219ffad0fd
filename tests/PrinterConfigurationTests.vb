Imports System.IO
Imports Microsoft.Win32
Imports EvtaRex
Imports Xunit

Public Class PrinterConfigurationTests
    ''' <summary>
    ''' Sets the label, laser and default printers and the Adobe path, saves, checks the globals and
    ''' returns the dialog opened again, showing the choices.
    ''' </summary>
    Private Shared Function SaveAndReopen(ByVal place As Workplace, ByVal dialog As PrinterConfiguration,
                                          ByVal ParamArray choices() As String) As PrinterConfiguration
        ' The four choices go in a fixed order: label printer, laser printer, default printer,
        ' then the Adobe Reader path.
        dialog.CMB_Label.Text = choices(0)
        dialog.cmb_laser.Text = choices(1)
        dialog.cmb_default.Text = choices(2)
        dialog.txtadobepath.Text = choices(3)
        ' Earlier boxes are cleared so that the next assertion sees only what this one save shows.
        place.Messages.Clear()
        dialog.btn_Save.PerformClick()
        Assert.Equal({"Successfully Saved"}, place.Messages)
        ' A successful save disposes the dialog, so the dialog that was passed in can't be used
        ' after this call.
        Assert.True(dialog.IsDisposed)
        ' Only the label and laser choices reach the Globals fields; the default printer and the
        ' Adobe path are checked only through the reopened dialog.
        Assert.Equal({choices(0), choices(1)}, {globalprinter, laserprinter})

        ' A new instance has to show all four values, so they must come back from what the save
        ' stored and not from the closed form.
        Dim reopened As New PrinterConfiguration()
        reopened.Show()
        Assert.Equal(choices, {reopened.CMB_Label.Text, reopened.cmb_laser.Text, reopened.cmb_default.Text, reopened.txtadobepath.Text})
        Return reopened
    End Function

    <Fact>
    Public Sub SavedChoicesAreShownAgainAndASecondSaveReplacesThem()
        Using place As New Workplace()
            Dim dialog As New PrinterConfiguration()
            dialog.Show()
            dialog = SaveAndReopen(place, dialog, "Zebra", "LaserJet", "Office", "/opt/first/AcroRd32.exe")
            ' Every value differs from the first save, so the reopened dialog passes only if the
            ' second save replaced all four.
            dialog = SaveAndReopen(place, dialog, "Eltron", "Brother", "Front desk", "/opt/second/AcroRd32.exe")
            dialog.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyLabelPrinterLeavesNoFileAndReopensEmpty()
        Using place As New Workplace()
            Dim dialog As New PrinterConfiguration()
            dialog.Show()
            dialog.CMB_Label.Text = ""
            dialog.btn_Save.PerformClick()
            ' An empty label printer makes the save skip LabelPrinter.txt, and the reopened combo
            ' box then stays empty.
            Assert.False(File.Exists(place.ShippingFile("Printers\LabelPrinter.txt")))

            Dim reopened As New PrinterConfiguration()
            reopened.Show()
            Assert.Equal("", reopened.CMB_Label.Text)
            reopened.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AFailedWriteIsShownAndTheDialogStaysOpen()
        Using place As New Workplace()
            ' A folder in place of DefaultPrinter.txt makes that write fail, so the single box
            ' shown must be an error and the dialog must not be disposed.
            Directory.CreateDirectory(place.ShippingFile("Printers\DefaultPrinter.txt"))
            Dim dialog As New PrinterConfiguration()
            dialog.Show()
            dialog.btn_Save.PerformClick()
            Assert.NotEqual("Successfully Saved", place.Messages.Single())
            Assert.False(dialog.IsDisposed)
            dialog.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AdobePathComesFromTheRegistryOnlyUntilAPathIsSaved()
        Const AppPath = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe"
        Using place As New Workplace()
            ' The default value of the App Paths key fills the Adobe path box on a first opening.
            Registry.SetValue("HKEY_LOCAL_MACHINE\" & AppPath, "", "/opt/acrobat/AcroRd32.exe")
            Try
                Dim dialog As New PrinterConfiguration()
                dialog.Show()
                Assert.Equal("/opt/acrobat/AcroRd32.exe", dialog.txtadobepath.Text)
                ' The registry key is still set when the dialog is reopened here, yet it must show
                ' the saved path, so a saved path takes precedence over the registry.
                SaveAndReopen(place, dialog, "Zebra", "LaserJet", "Office", "/opt/mine/AcroRd32.exe").Close()
            Finally
                ' Deleted in Finally so that a failed assertion doesn't leave the key behind for
                ' later tests.
                Registry.LocalMachine.DeleteSubKey(AppPath)
            End Try
        End Using
    End Sub
End Class
