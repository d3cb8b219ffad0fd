Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A working folder of its own for one test, holding the C:/Shipping folders, and a watcher that
''' closes each message box the job opens and keeps its text.
''' </summary>
Public Class Workplace
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly previous As String = Environment.CurrentDirectory
    Private WithEvents watcher As New Timer With {.Interval = 50}

    Public Sub New()
        For Each shipping In {"C:/Shipping/Printers", "C:/Shipping/ecs/request", "C:/Shipping/ecs/response"}
            Directory.CreateDirectory(Path.Combine(Folder, shipping))
        Next
        Environment.CurrentDirectory = Folder
        watcher.Start()
    End Sub

    Public Function ShippingFile(ByVal name As String) As String
        Return Path.Combine(Folder, "C:/Shipping", name)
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
        ' Under MONO_IOMAP the folder that PrinterConfiguration_Load creates is named
        ' "C:\Shipping\Printers" to the letter, and Mono maps the name away when it deletes it.
        Process.Start("rm", "-rf " & Folder).WaitForExit()
    End Sub
End Class
