' Loads and saves printer and Adobe Reader settings as small text files under
' C:\Shipping\Printers. On load the form makes sure that folder exists. It then fills the Adobe
' path from Adobe.txt, or else from the App Paths registry entry for AcroRd32.exe, lists the
' installed printers in three combo boxes, and lets each saved file override the matching
' selection. Saving deletes and rewrites each file from the form fields, assigns globalprinter and
' laserprinter, and closes the form only if no write failed. FindFile and FindFile1 wrap
' SearchTreeForFile from imagehlp, which searches a directory tree for a file name.
Imports System.IO

Public Class PrinterConfiguration
#Region "API"
    Public gsexe As String = ""
    Public Const MAX_PATH = 260 '//Maximum length of path 

    ''' <summary>
    ''' The function writes the found path into lpOutputName, so callers must pass a string that is
    ''' already padded to a fixed length to serve as the output buffer.
    ''' </summary>
    Public Declare Function SearchTreeForFile Lib "IMAGEHLP.DLL" (ByVal lpRootPath As String, ByVal lpInputName As String, ByVal lpOutputName As String) As Long
    ''' <summary>
    ''' Returns drive roots such as "C:\"; the load handler uses the result only to drive its loops.
    ''' </summary>
    Function ListAllDrives() As String()
        'Declare variable to hold the entire list of 
        'drive names.
        Dim sDrives As String()
        'Use the static method to return an array of all
        'normalized drive names for this 
        'environment.
        sDrives = Directory.GetLogicalDrives()
        Return sDrives
    End Function

    ''' <summary>
    ''' Returns the path the search found, Nothing when the search reports no match, or "" when the
    ''' call throws, so callers must treat both Nothing and "" as not found.
    ''' </summary>
    Function FindFile1(ByVal RootPath As String, ByRef FileName As String) As String

        Dim lPathLen As Long
        Dim lReturn As Long
        Dim sFilePathName As String
        Dim sReturn As String

        Try

            ' A buffer of 520 spaces, twice MAX_PATH, that the API overwrites with a
            ' null-terminated path.
            sFilePathName = Space(520)
            lReturn = SearchTreeForFile(RootPath, FileName, sFilePathName)

            If lReturn Then

                ' InStr is 1-based and returns 0 when no null is present, so a terminator at
                ' position 30 marks a 29-character path.
                lPathLen = InStr(sFilePathName, Chr(0)) 'setup your function to loop through the file 
                If Not lPathLen Then sFilePathName = sFilePathName.Substring(0, lPathLen - 1) 'and make sure each file is truely a file ie. they can't be named chr(0)
                sReturn = sFilePathName
            Else
                sReturn = Nothing
            End If

        Catch exp As Exception
            sReturn = ""
        End Try
        Return sReturn

    End Function
#End Region

    ''' <summary>
    ''' Order matters here: the combo boxes are filled and the system default is applied before the
    ''' saved files are read, so each saved name wins over the default.
    ''' </summary>
    Private Sub PrinterConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim path As String
        Dim path1 As String = ""
        Try
            ' Creating the folder first gives later reads and the save handler a target, and any
            ' failure is ignored.
            If Not Directory.Exists("C:\Shipping\Printers") Then
                Directory.CreateDirectory("C:\Shipping\Printers")
            End If
        Catch ex As Exception

        End Try
        Try
            ' A saved Adobe.txt takes priority, and only its first line is used.
            If File.Exists("C:\Shipping\Printers\Adobe.txt") Then
                Using myreader As New StreamReader("C:\Shipping\Printers\Adobe.txt")
                    txtadobepath.Text = myreader.ReadLine
                    path1 = txtadobepath.Text
                End Using
            Else
                Try
                    ' If the key is absent GetValue returns Nothing, which VB string comparison
                    ' treats as equal to "", so the text box is left unchanged.
                    path = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe", "", "")
                    Dim dr As String()
                    dr = ListAllDrives()
                    ' The loop body does not use strDrive; on the first pass it copies the
                    ' registry path and exits if that path is non-empty.
                    For Each strDrive As String In dr
                        path1 = path
                        If path1 <> "" Then
                            txtadobepath.Text = path1
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

        Try
            ' Covers an Adobe.txt whose first line is empty, or an empty file whose ReadLine gave
            ' Nothing, by falling back to the registry path.
            If File.Exists("C:\Shipping\Printers\Adobe.txt") And path1 = "" Then
                path = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe", "", "")
                Dim dr As String()
                dr = ListAllDrives()
                For Each strDrive As String In dr
                    path1 = path
                    If path1 <> "" Then
                        txtadobepath.Text = path1
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Try
            ' Here path1 holds the saved path, which is kept; no registry value is read.
            If File.Exists("C:\Shipping\Printers\Adobe.txt") And path1 <> "" Then
                Dim dr As String()
                dr = ListAllDrives()
                For Each strDrive As String In dr
                    If path1 <> "" Then
                        txtadobepath.Text = path1
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        Try
            Dim strPrinter As String
            ' The same printer list goes into all three combo boxes, so each role can be any
            ' installed printer.
            For Each strPrinter In Drawing.Printing.PrinterSettings.InstalledPrinters
                cmb_default.Items.Add(strPrinter)
                CMB_Label.Items.Add(strPrinter)
                cmb_laser.Items.Add(strPrinter)

            Next strPrinter
        Catch ex As Exception

        End Try

        Try
            Dim printn As Drawing.Printing.PrinterSettings
            ' A new PrinterSettings starts on the system default printer, which stays selected if
            ' DefaultPrinter.txt cannot be read.
            printn = New Drawing.Printing.PrinterSettings()
            cmb_default.Text = printn.PrinterName
        Catch ex As Exception

        End Try
        Try
            ' If the file is missing, the exception is swallowed and the system default from the
            ' previous step remains selected.
            Dim myreader As New StreamReader("C:\Shipping\Printers\DefaultPrinter.txt", True)
            cmb_default.Text = myreader.ReadLine
            myreader.Close()
            myreader.Dispose()
        Catch ex As Exception

        End Try
        Try
            Dim myreader As New StreamReader("C:\Shipping\Printers\LabelPrinter.txt", True)
            CMB_Label.Text = myreader.ReadLine
            myreader.Close()
            myreader.Dispose()
        Catch ex As Exception
            ' Clearing here means an empty label selection, which the save handler stores as no
            ' file, reloads as empty.
            CMB_Label.Text = ""
        End Try

        Try
            If File.Exists("C:\shipping\Printers\Laser.txt") Then
                Using myreader As New StreamReader("C:\shipping\Printers\Laser.txt")
                    cmb_laser.Text = myreader.ReadLine
                End Using
            End If
        Catch ex As Exception

        End Try

        Try
            Dim myreader As New StreamReader("C:\Shipping\Printers\ADOBEPDF.txt", True)
            txtpdfclose.Text = myreader.ReadLine
            myreader.Close()
            myreader.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same steps and return convention as FindFile1.
    ''' </summary>
    Function FindFile(ByVal RootPath As String, ByRef FileName As String) As String

        Dim lPathLen As Long
        Dim lReturn As Long
        Dim sFilePathName As String
        Dim sReturn As String

        Try

            sFilePathName = Space(520)
            lReturn = SearchTreeForFile(RootPath, FileName, sFilePathName)

            If lReturn Then

                lPathLen = InStr(sFilePathName, Chr(0)) 'setup your function to loop through the file 
                If Not lPathLen Then sFilePathName = sFilePathName.Substring(0, lPathLen - 1) 'and make sure each file is truely a file ie. they can't be named chr(0)
                sReturn = sFilePathName
            Else
                sReturn = Nothing
            End If

        Catch exp As Exception
            sReturn = ""
        End Try
        Return sReturn
    End Function

    ''' <summary>
    ''' Each file is deleted and then opened in append mode, so it ends up holding only the current
    ''' value.
    ''' </summary>
    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        Dim saveError As String = ""
        Try
            If File.Exists("C:\Shipping\Printers\DefaultPrinter.txt") Then
                File.Delete("C:\Shipping\Printers\DefaultPrinter.txt")

            End If
            Try
                Dim writer As New StreamWriter("C:\Shipping\Printers\DefaultPrinter.txt", True)
                ' Write adds no newline, so ReadLine on the next load returns exactly the printer
                ' name.
                writer.Write(cmb_default.Text)
                writer.Close()
                writer.Dispose()
            Catch ex As Exception
                saveError = ex.Message
            End Try
        Catch ex As Exception
            saveError = ex.Message
        End Try

        Try
            If File.Exists("C:\Shipping\Printers\printsettings.txt") Then
                File.Delete("C:\Shipping\Printers\printsettings.txt")
            End If
            Try
                ' Four lines in order: x, y, width, height, with no newline after the last.
                Dim writer As New StreamWriter("C:\Shipping\Printers\printsettings.txt", True)
                writer.WriteLine(txtx.Text)
                writer.WriteLine(txty.Text)
                writer.WriteLine(txtwidth.Text)
                writer.Write(txtheight.Text)
                writer.Close()
                writer.Dispose()
            Catch ex As Exception
                saveError = ex.Message
            End Try
        Catch ex As Exception
            saveError = ex.Message
        End Try

        Try
            If File.Exists("C:\Shipping\Printers\LabelPrinter.txt") Then
                File.Delete("C:\Shipping\Printers\LabelPrinter.txt")

            End If
            ' With no label printer chosen the file stays deleted, so the next load fails to read
            ' it and clears the combo box.
            If CMB_Label.Text <> "" Then
                Try
                    Dim writer As New StreamWriter("C:\Shipping\Printers\LabelPrinter.txt", True)
                    writer.Write(CMB_Label.Text)
                    writer.Close()
                    writer.Dispose()
                    ' The shared label printer changes only after its file was written without
                    ' error.
                    globalprinter = CMB_Label.Text
                Catch ex As Exception
                    saveError = ex.Message
                End Try
            End If
        Catch ex As Exception
            saveError = ex.Message
        End Try

        Try
            If File.Exists("C:\Shipping\Printers\Adobe.txt") Then
                File.Delete("C:\Shipping\Printers\Adobe.txt")
            End If
            ' Written even when empty; the next load then sees an empty path1 and falls back to
            ' the registry.
            Using writer As New StreamWriter("C:\Shipping\Printers\Adobe.txt", True)
                writer.Write(txtadobepath.Text)
            End Using

        Catch ex As Exception
            saveError = ex.Message
        End Try

        Try
            If File.Exists("C:\shipping\Printers\Laser.txt") Then
                File.Delete("C:\Shipping\Printers\Laser.txt")
            End If
            If cmb_laser.Text <> "" Then
                Using writer As New StreamWriter("C:\Shipping\Printers\Laser.txt", True)
                    ' WriteLine adds a newline, which ReadLine strips again on load.
                    writer.WriteLine(cmb_laser.Text)
                    laserprinter = cmb_laser.Text
                End Using
            End If
        Catch ex As Exception
            saveError = ex.Message
        End Try

        ' Each block above keeps the last error, which is shown instead, and the form stays open.
        If saveError <> "" Then
            MsgBox(saveError)
            Return
        End If
        MsgBox("Successfully Saved")
        ' Reached only when every block finished without recording an error.
        Me.Close()

    End Sub

    Private Sub txtadobepath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtadobepath.TextChanged

    End Sub
End Class
