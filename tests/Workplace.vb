Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A working folder of its own for one test, where each C:\Shipping\... path is one plain file
''' name, and a watcher that closes each message box the job opens and keeps its text.
''' </summary>
Public Class Workplace
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly previous As String = Environment.CurrentDirectory
    Private WithEvents watcher As New Timer With {.Interval = 50}

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        ' Windows takes both spellings of the laser file for one file; the link stands in for that.
        Process.Start("ln", "-s ""C:\Shipping\Printers\Laser.txt"" ""C:\shipping\Printers\Laser.txt""").WaitForExit()
        watcher.Start()
    End Sub

    ''' <summary>The plain file that C:\Shipping\name names, name spelled with backslashes.</summary>
    Public Function ShippingFile(ByVal name As String) As String
        Return Path.Combine(Folder, "C:\Shipping\" & name)
    End Function

    ''' <summary>The files whose C:\Shipping\... name starts with prefix, in any letter case.</summary>
    Public Function ShippingFiles(ByVal prefix As String) As String()
        Return Directory.GetFiles(Folder).Where(
            Function(f) Path.GetFileName(f).StartsWith("C:\Shipping\" & prefix, StringComparison.OrdinalIgnoreCase)).ToArray()
    End Function

    Private Sub watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watcher.Tick
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim text = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(text.GetValue(form))
                form.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        watcher.Dispose()
        Environment.CurrentDirectory = previous
        Directory.Delete(Folder, True)
    End Sub
End Class
